namespace ThreeD
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Only one member, implicitly 0, so a default value already selects it.
    /// </summary>
    [Guid("C880E73E-5083-4C58-B2D2-5AC4EC9D61B3")]
    public enum MAPFILE_TYPE
    {
        MAPFILE_TYPE_DXF
    }

}
