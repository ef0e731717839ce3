/*
 * Point range choices, numbered implicitly from 0 (ANY) to 3 (BETWEEN).
 */
namespace ThreeD
{
    using System.Runtime.InteropServices;

    [Guid("5D125860-CB25-407F-A503-C5C603615499")]
    public enum POINT_RANGE
    {
        POINT_RANGE_ANY,
        POINT_RANGE_AT_LEAST,
        POINT_RANGE_AT_MOST,
        POINT_RANGE_BETWEEN
    }

}
