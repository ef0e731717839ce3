namespace ThreeD
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// This class carries the status logger's class ID; the IStatusLogger interface carries the
    /// identifier of _IStatusLogger, the interface the class implements.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    [Guid("272E242B-EB89-4D73-B681-4D2CF0D05B96")]
    public class IStatusLoggerClass : IStatusLogger, _IStatusLogger
    {
        /// <summary>
        /// The message is passed by ref, so the COM side may rewrite the caller's string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x60030000)]
        public virtual extern void updateStatusText([In, MarshalAs(UnmanagedType.BStr), Out] ref string msg);
        /// <summary>
        /// Returns the BStr as a managed string; ownership of the native copy passes to the
        /// marshaller.
        /// </summary>
        [DispId(0x60030001)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getStatusText();
    }
}
