/*
 * Declares the COM types for a saved view. _CViewSaver is the dual interface that carries the
 * methods. CViewSaver is the type code names, and its CoClass attribute makes new CViewSaver()
 * create a CViewSaverClass, whose extern methods the runtime routes to the COM object. The class
 * repeats each method with the same DispId as the interface, so both routes reach the same member,
 * and a change to one list has to be made in the other too.
 */
namespace ThreeD
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// A saved view: named string values with a comment and the time it was saved, written to and
    /// read from a view file or a list of lines (the form kept in the views table).
    /// </summary>
    [ComImport]
    [Guid("15A26BB5-3991-43B5-A131-51C1DAA03FFC")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _CViewSaver
    {
        /// <summary>
        /// Key and value are marshalled as BSTRs in both directions, so the callee can write back
        /// through either ref argument.
        /// </summary>
        [DispId(1610809344)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void saveStringValue([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strKey, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string strValue);

        /// <summary>
        /// Returns a BSTR converted to a .NET string; the key and the default both go by reference,
        /// like every string parameter here.
        /// </summary>
        [DispId(1610809345)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getStringValue([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strKey, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string strDefault);

        [DispId(1610809346)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getComment();

        [DispId(1610809347)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string whenSaved();

        [DispId(1610809348)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void saveToFile([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strFilePath);

        /// <summary>
        /// The path goes by reference, so the caller must pass a string variable rather than a
        /// literal.
        /// </summary>
        [DispId(1610809349)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void loadFromFile([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strFilePath);

        [DispId(1610809350)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string saveToString();

        /// <summary>
        /// astrLines is marshalled as a SAFEARRAY in both directions. No element type is declared,
        /// so any System.Array can be passed.
        /// </summary>
        [DispId(1610809351)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void loadFromStrings([In, Out] ref Array astrLines);
    }

    /// <summary>
    /// Carries the same GUID as _CViewSaver, so a cast to either asks the COM object for the same
    /// interface. It adds no members.
    /// </summary>
    [ComImport, Guid("15A26BB5-3991-43B5-A131-51C1DAA03FFC"), CoClass(typeof(CViewSaverClass))]
    public interface CViewSaver : _CViewSaver
    {
    }

    /// <summary>
    /// ClassInterfaceType.None gives it no generated class interface of its own, and FCanCreate
    /// marks it creatable, which new CViewSaver() relies on.
    /// </summary>
    [ComImport]
    [Guid("057A0F02-701E-4B81-906C-010B2D01CE35")]
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class CViewSaverClass : _CViewSaver, CViewSaver
    {
        [DispId(1610809344)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void saveStringValue([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strKey, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string strValue);

        [DispId(1610809345)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getStringValue([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strKey, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string strDefault);

        [DispId(1610809346)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getComment();

        [DispId(1610809347)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string whenSaved();

        [DispId(1610809348)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void saveToFile([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strFilePath);

        [DispId(1610809349)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void loadFromFile([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strFilePath);

        [DispId(1610809350)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string saveToString();

        [DispId(1610809351)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void loadFromStrings([In, Out] ref Array astrLines);
    }
}
