/*
 * Declares managed views of COM classes and dual interfaces so .NET code can drive a toxicological
 * editor, a custom-values spreadsheet view, a screening screen and an analysis delete routine.
 * Every method is extern with InternalCall and has no managed body; the runtime forwards each call
 * to the COM object. DAO recordsets and databases cross as interface pointers and strings as
 * BSTRs. A get_X and set_X pair with the same DispId forms one dispatch property, and a leading
 * alIndex argument makes that property indexed.
 */
namespace FSERAv5
{
    /// <summary>
    /// ComImport with this Guid makes `new ToxicologicalEditorClass()` ask COM for an instance of
    /// that CLSID, so it throws a COMException if the component is not registered.
    /// ClassInterfaceType.None means callers reach the members only through the implemented
    /// interfaces.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.GuidAttribute("5F788EAD-8B85-4E95-A004-31BBD7DDB83A")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    public class ToxicologicalEditorClass : _ToxicologicalEditor, ToxicologicalEditor
    {

        /// <summary>
        /// Reads one element of an indexed property, with alIndex selecting the element. Because
        /// alIndex is a ref In/Out argument, the caller must pass an assigned variable rather than
        /// a literal, and the COM side may change that variable.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027074)]
        public extern virtual int get_ToxicologicalIndexesToShow([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int alIndex);

        /// <summary>
        /// Shares the getter's DispId, so late-bound callers see one indexed property. alIndex
        /// picks the slot and p1 carries the new value, and both are passed by reference in both
        /// directions.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027074)]
        public extern virtual void set_ToxicologicalIndexesToShow([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int alIndex, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int p1);

        /// <summary>
        /// Returns the recordset as a runtime-callable wrapper around the COM interface pointer, or
        /// null if the COM side returns a null pointer.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public extern virtual DAO.Recordset get_IndexedToxicologicalRecordSet();

        /// <summary>
        /// Passes the recordset by reference in both directions, so after the call the caller's
        /// variable may refer to a different recordset object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        public extern virtual void set_IndexedToxicologicalRecordSet([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Recordset p0);

        /// <summary>
        /// Converts the BSTR result to a managed string, and a null BSTR comes back as null. For
        /// example, `int i = 2; var s = get_FieldsToSuppress(ref i);` reads element 2.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public extern virtual string get_FieldsToSuppress([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int alIndex);

        /// <summary>
        /// Writes the string-valued element of FieldsToSuppress at alIndex. Any change the COM side
        /// makes to either argument is copied back into the caller's variables.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        public extern virtual void set_FieldsToSuppress([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int alIndex, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string p1);

        /// <summary>
        /// Both report arguments are marshaled as BSTRs in each direction, so a null string is
        /// passed as a null BSTR and edited values return to the caller.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        public extern virtual void ShowTheToxicologicalEditor([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName);
    }

    /// <summary>
    /// ComConversionLoss marks that some type library information could not be expressed in these
    /// managed signatures. Creation works as for the editor class, through the CLSID in the Guid.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.GuidAttribute("3038E483-C62B-4205-88D3-4396810DB158")]
    [System.Runtime.InteropServices.ComConversionLossAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class ViewCustomValuesClass : _ViewCustomValues, ViewCustomValues
    {

        /// <summary>
        /// Returns the row count directly as an int, unlike the indexed getters that also take an
        /// index argument.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027076)]
        public extern virtual int get_NumberOfFixedRows();

        /// <summary>
        /// Value passed by reference, so an assigned int variable is required.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027076)]
        public extern virtual void set_NumberOfFixedRows([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int p0);

        /// <summary>
        /// In this class FieldsToSuppress is indexed by alIndex and takes an int value, whereas the
        /// editor class takes a string. Code moved between the two classes must therefore change
        /// the argument type.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        public extern virtual void set_FieldsToSuppress([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int alIndex, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int p1);

        /// <summary>
        /// Takes the same directory and name pair as the editor's show method, each passed as an
        /// In/Out BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        public extern virtual void ViewCustomValuesInASpreadSheet([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName);
    }

    /// <summary>
    /// A ComImport interface with no InterfaceType attribute is treated as dual. Its declared
    /// method order fixes the vtable slots after IDispatch, so reordering members, including
    /// swapping a set/get pair, sends early-bound calls to the wrong COM method.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.GuidAttribute("8266883C-627F-495B-975B-2325215AF04C")]
    [System.Runtime.InteropServices.ComConversionLossAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _CustomScreen
    {
        /// <summary>
        /// Declared before its getter, and this order must stay as it is to match the vtable.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027076)]
        void set_CASNumberFieldIndex([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int p0);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027076)]
        int get_CASNumberFieldIndex();

        /// <summary>
        /// Hands a recordset interface pointer to the COM object, and the caller's reference may be
        /// replaced on return.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027075)]
        void set_CustomValuesRecordSet([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Recordset p0);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027075)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        DAO.Recordset get_CustomValuesRecordSet();

        /// <summary>
        /// Int-valued property with the same by-reference setter pattern as CASNumberFieldIndex.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027074)]
        void set_NamesFieldIndex([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int p0);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027074)]
        int get_NamesFieldIndex();

        /// <summary>
        /// Indexed int property: alIndex selects the element and p1 is the value written.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        void set_CustomIndexes([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int alIndex, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int p1);

        /// <summary>
        /// Returns the int stored at alIndex, and the index variable itself may come back changed.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        int get_CustomIndexes([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int alIndex);

        /// <summary>
        /// Uses the same BSTR In/Out pair for report directory and report name as the other show
        /// and view methods.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        void ShowScreeningResults([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName);
    }

    /// <summary>
    /// A dual interface with a single method, which therefore occupies the first vtable slot after
    /// IDispatch.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.GuidAttribute("FD2CC748-5C76-434D-97C0-A69122B97A30")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _DeleteAnalysis
    {
        
        /// <summary>
        /// All three arguments are passed by reference in both directions. C# requires abOK to be
        /// assigned before the call, and whatever value the COM side writes into it can be read
        /// afterwards. The database and the analysis name may also be replaced on return.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809344)]
        void Delete([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Database adbDataBase, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asAnalysisName, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref bool abOK);
    }
}
