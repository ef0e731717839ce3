/*
 * Legend styles. Numbering starts at 1, so the default value 0 is unnamed.
 */
namespace ThreeD
{
    using System.Runtime.InteropServices;

    [Guid("365BD3DC-F707-4055-A8D1-8B3A9394F775")]
    public enum LegendStyle
    {
        LS_CONTINUOUS = 1,
        LS_CATEGORICAL = 2
    }

}
