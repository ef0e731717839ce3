/*
 * Declares managed views of COM interfaces so .NET code can drive three components and receive
 * their notifications. _ToxicologicalEditor and _ViewCustomValues are dual interfaces. Their
 * properties appear as get_/set_ method pairs, and their Show/View methods take a report directory
 * and a file name. Every member is marked InternalCall and has no managed body, so each call goes
 * to the COM object. The three double-underscore interfaces are IDispatch-only event sources that
 * raise SADAHTMLReportWasUpdated with a report id, and each has a delegate type with the same ref
 * int signature for handlers.
 */
namespace FSERAv5
{
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport tells the runtime this interface is defined by the COM server under this GUID.
    /// Changing the GUID, or reordering members of a dual interface, breaks binding for callers
    /// that use the vtable.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("16052F91-A185-4B45-A6F3-EBB95C202072")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _ToxicologicalEditor
    {
        /// <summary>
        /// Getter of an indexed property: alIndex selects the entry whose int value is returned.
        /// Getter and setter carry the same DispId, which is how COM pairs the two halves of one
        /// property.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027074)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int get_ToxicologicalIndexesToShow(ref int alIndex);
        
        /// <summary>
        /// Setter for the same indexed property: alIndex picks the slot and p1 is the value stored.
        /// Both are passed by reference to match ByRef parameters on the COM side, so the callee
        /// may write back to either.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027074)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_ToxicologicalIndexesToShow(ref int alIndex, ref int p1);
        
        /// <summary>
        /// Returns the DAO Recordset held by the component, marshaled as a COM interface pointer
        /// rather than as a variant.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        DAO.Recordset get_IndexedToxicologicalRecordSet();
        
        /// <summary>
        /// Put half of the recordset property. Because the parameter is ref, the callee may replace
        /// the caller's reference.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_IndexedToxicologicalRecordSet([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Recordset p0);
        
        /// <summary>
        /// Indexed string property: the BStr returned by COM is converted to a managed string by
        /// the marshaler.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string get_FieldsToSuppress(ref int alIndex);
        
        /// <summary>
        /// Stores string p1 at alIndex. Since p1 is a ref BStr, a value changed by the callee is
        /// copied back into the caller's variable.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_FieldsToSuppress(ref int alIndex, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string p1);
        
        /// <summary>
        /// Opens the editor. The report's directory and file name are passed as two separate BStr
        /// values.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ShowTheToxicologicalEditor([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName);
    }
    
    /// <summary>
    /// ComConversionLoss marks that some part of the COM type information could not be expressed
    /// exactly in this managed declaration.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("20CB28F1-DCE8-4CAD-B502-C851ADE22BA5")]
    [System.Runtime.InteropServices.ComConversionLossAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _ViewCustomValues
    {
        /// <summary>
        /// Getter for the number of fixed rows. It shares its DispId with the setter below.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027076)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int get_NumberOfFixedRows();
        
        [System.Runtime.InteropServices.DispIdAttribute(1745027076)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_NumberOfFixedRows(ref int p0);
        
        /// <summary>
        /// This interface declares only a put accessor for this indexed property. Unlike the
        /// editor's string-valued FieldsToSuppress, its value is an int.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_FieldsToSuppress(ref int alIndex, ref int p1);
        
        /// <summary>
        /// Shows the custom values as a spreadsheet, given the HTML report directory and name as
        /// separate strings.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ViewCustomValuesInASpreadSheet([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName);
    }
    
    /// <summary>
    /// Event source interface. InterfaceIsIDispatch means handlers are reached only through
    /// IDispatch::Invoke by DispId, so DispId 1 must stay attached to SADAHTMLReportWasUpdated.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("5CD91194-D5F6-42F7-A122-D9822D7D2609")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface __HumanHealthTable
    {
        /// <summary>
        /// PreserveSig keeps the declared signature, so no failure HRESULT is turned into an
        /// exception. alReportId identifies the report that changed.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SADAHTMLReportWasUpdated(ref int alReportId);
    }
    
    /// <summary>
    /// Managed handler type for the event above. ComVisible(false) keeps it out of the COM view,
    /// and its ref int parameter mirrors the source method so a handler receives the report id by
    /// reference.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __HumanHealthTable_SADAHTMLReportWasUpdatedEventHandler(ref int alReportId);
    
    /// <summary>
    /// Has the same single-event shape as __HumanHealthTable but its own GUID, so each component's
    /// event is subscribed to separately.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("ED294474-08D3-40EC-AE57-62AA7A813A23")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface __MARSSIMScreen
    {
        /// <summary>
        /// Dispatched by DispId 1 with the id of the updated report.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SADAHTMLReportWasUpdated(ref int alReportId);
    }
    
    /// <summary>
    /// Handler type matching the __MARSSIMScreen event, excluded from the COM view like the other
    /// delegates.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __MARSSIMScreen_SADAHTMLReportWasUpdatedEventHandler(ref int alReportId);
    
    /// <summary>
    /// A third event source with the same event member. Only its GUID distinguishes it from the
    /// other two.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("B9D41E7B-33ED-4372-A92A-7E2B6FF23906")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface __MARSSIMViewValues
    {
        /// <summary>
        /// Carries the updated report's id by reference, dispatched by DispId 1 like its
        /// counterparts.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SADAHTMLReportWasUpdated(ref int alReportId);
    }
    
    /// <summary>
    /// Handler type for the __MARSSIMViewValues event, with the same ref int signature as the
    /// source method.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __MARSSIMViewValues_SADAHTMLReportWasUpdatedEventHandler(ref int alReportId);
}
