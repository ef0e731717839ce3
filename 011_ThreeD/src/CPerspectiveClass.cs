/*
 * Declares the managed wrapper for a creatable COM perspective object. Constructing it starts the
 * COM object identified by the Guid. Every extern member is forwarded by the runtime to that
 * object, so all behaviour lives on the COM side. Field of view, aspect and the near and far
 * planes are read and written as plain doubles. Persistence goes through saveProperties and
 * loadProperties with a CViewSaver.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ThreeD
{
    [ComImport, ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("ThreeD.__CPerspective\0\0")]
    [Guid("24E70E12-CB74-46BB-9694-8A27D468C1CD")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class CPerspectiveClass : _CPerspective, CPerspective, __CPerspective_Event, _ISerializable
    {
        /// <summary>
        /// Raised by the COM object through the __CPerspective source interface named above;
        /// subscribing makes the runtime hook up a connection point before any handler can run.
        /// </summary>
        public virtual extern event __CPerspective_ValuesChangedEventHandler ValuesChanged;

        // Methods
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void saveProperties([MarshalAs(UnmanagedType.Interface), In, Out] ref CViewSaver CViewSaver);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void loadProperties([MarshalAs(UnmanagedType.Interface), In, Out] ref CViewSaver CViewSaver);

        // Properties
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string  get_extraPrefixForNextSaveLoad();
        /// <summary>
        /// The prefix travels by ref as a BSTR, so the COM side may overwrite the caller's string
        /// variable on return.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_extraPrefixForNextSaveLoad([MarshalAs(UnmanagedType.BStr), In, Out] ref string p0);

        /// <summary>
        /// Each DispId here serves both get and set of its property, as COM property get/put pairs
        /// share one id.
        /// </summary>
        [DispId(0x68030100)]
        public virtual extern double FieldofView { get; set; }

        [DispId(0x68030101)]
        public virtual extern double Aspect { get; set; }

        [DispId(0x68030102)]
        public virtual extern double ZNear { get; set; }

        [DispId(0x68030103)]
        public virtual extern double ZFar { get; set; }
    }
}
