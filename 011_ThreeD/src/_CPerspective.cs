namespace ThreeD
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using ThreeD;
    using VBOpenGL;

    /// <summary>
    /// No members are declared here, so no perspective members can be called through this
    /// interface.
    /// </summary>
    [ComImport, Guid("17355A83-A5C8-4B2D-A391-A06708F8BD2A"), TypeLibType((short) 0x10d0)]
    public interface _CPerspective
    {
        [DispId(0x68030100)]
        double FieldofView { get; set; }
        [DispId(0x68030101)]
        double Aspect { get; set; }
        [DispId(0x68030102)]
        double ZNear { get; set; }
        [DispId(0x68030103)]
        double ZFar { get; set; }
    }
}
