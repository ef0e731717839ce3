/*
 * Declares managed wrappers for COM classes, so .NET code can create these components and call
 * them. Each class is marked ComImport with a Guid, so constructing it with new asks COM to create
 * the object registered under that class id. Every extern member is dispatched by the runtime to
 * the COM object rather than run in managed code. Data crosses the boundary as DAO Database and
 * Recordset interface pointers, BSTR strings, ints, doubles, bools and arrays, and every parameter
 * is passed by reference, so the COM side can write back into the caller's variables. Properties
 * appear as get_/set_ accessors that share one dispatch id per property, some taking an int index
 * first. Two of the classes also expose event source interfaces.
 */
namespace FSERAv5
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using DAO;

    /// <summary>
    /// ComSourceInterfaces names the outgoing event interface as a null-separated string ending in
    /// a double null. Together with implementing __MARSSIMScreen_Event, this lets managed handlers
    /// subscribe to events the COM object raises. ClassInterfaceType.None means no extra class
    /// interface is generated, so calls go through the listed interfaces.
    /// </summary>
    [Guid("7134E4DB-90C2-4CC0-8924-F06095EC3BE9"), ComImport, ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate), ComSourceInterfaces("FSERAv5.__MARSSIMScreen\0\0")]
    public class MARSSIMScreenClass : _MARSSIMScreen, MARSSIMScreen, __MARSSIMScreen_Event
    {
        /// <summary>
        /// Indexed property accessor: alIndex selects the element and the getter returns the int
        /// stored there. The matching setter takes the same index followed by the new value p1.
        /// Nothing on the managed side checks alIndex before the call is dispatched.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030009), SpecialName]
        public virtual extern int get_ModifiedReports([In, Out] ref int alIndex);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030009)]
        public virtual extern void set_ModifiedReports([In, Out] ref int alIndex, [In, Out] ref int p1);
        /// <summary>
        /// Plain int property: the getter returns the value and the setter receives it by
        /// reference, both under the same dispatch id, which is how a late-bound caller reaches
        /// either one with a different invoke kind.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030008)]
        public virtual extern int get_NumberOfModifiedReports();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030008)]
        public virtual extern void set_NumberOfModifiedReports([In, Out] ref int p0);
        /// <summary>
        /// Declaring the setter before the getter has no effect, because the accessors are matched
        /// by dispatch id and name, not by order.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030007)]
        public virtual extern void set_CASNumberFieldIndex([In, Out] ref int p0);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030007), SpecialName]
        public virtual extern int get_CASNumberFieldIndex();
        /// <summary>
        /// The recordset is marshalled as a COM interface pointer, so the COM object gets a
        /// reference to the caller's DAO recordset, not a copy of its rows. Because the argument is
        /// by reference, the callee can also replace the caller's variable.
        /// </summary>
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030006)]
        public virtual extern void set_CustomValuesRecordSet([In, Out, MarshalAs(UnmanagedType.Interface)] ref Recordset p0);
        /// <summary>
        /// The return attribute marshals the result as an interface pointer, which the runtime
        /// wraps so managed code can use it as a DAO Recordset.
        /// </summary>
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030006)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Recordset get_CustomValuesRecordSet();
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030005)]
        public virtual extern void set_NamesFieldIndex([In, Out] ref int p0);
        [DispId(0x68030005), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_NamesFieldIndex();
        /// <summary>
        /// Setter order is index first, value second. The getter below takes only the index and
        /// returns the value.
        /// </summary>
        [SpecialName, DispId(0x68030003), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_CustomIndexes([In, Out] ref int alIndex, [In, Out] ref int p1);
        [SpecialName, DispId(0x68030003), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_CustomIndexes([In, Out] ref int alIndex);
        /// <summary>
        /// Takes no arguments and returns nothing, so anything it acts on must already be held by
        /// the COM object when it is called.
        /// </summary>
        [DispId(0x6003000a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ShowScreeningResults();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030002), SpecialName]
        public virtual extern int get_ReportId();
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030002)]
        public virtual extern void set_ReportId([In, Out] ref int p0);
        /// <summary>
        /// Only setters are declared for ReportNames and FullReportPaths in this class. Managed
        /// callers can write these indexed strings through it but cannot read them back. Each value
        /// is marshalled as a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030001)]
        public virtual extern void set_ReportNames([In, Out] ref int alIndex, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string p1);
        /// <summary>
        /// Same shape as set_ReportNames: an index, then a BSTR value that the callee may rewrite
        /// in the caller's variable.
        /// </summary>
        [DispId(0x68030000), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        public virtual extern void set_FullReportPaths([In, Out] ref int alIndex, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string p1);
    }

    /// <summary>
    /// Has no ComSourceInterfaces attribute, so unlike the screen class it exposes no events.
    /// </summary>
    [Guid("B2B0F324-11EE-484A-A47B-78B8D08BD633"), ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class MARSSIMSetupAnalysisClass : _MARSSIMSetupAnalysis, MARSSIMSetupAnalysis
    {
        /// <summary>
        /// Takes a DAO Database as an interface pointer, plus a table name, field and column
        /// indexes, an analysis name and the caller-supplied abIncludeNameinSetup array. abOK is by
        /// reference, so its value after the call is whatever the COM object left in it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030000)]
        public virtual extern void SetupAMARSSIMAnalysis([In, Out, MarshalAs(UnmanagedType.Interface)] ref Database adbDataBase, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asTableOfOriginalNames, [In, Out] ref int alNameFieldIndex, [In, Out] ref int alCasNumberFieldIndex, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asCustomAnalysisName, [In, Out] ref int alExternalNamesColumn, [In, Out] ref int alExternalCasColumn, [Out, In] ref Array abIncludeNameinSetup, [In, Out] ref bool abOK);
        /// <summary>
        /// Takes ten by-reference arguments: eight arrays, one int count and one bool. Any of them
        /// may be rewritten by the COM object, so read alOfficialMatchupResults,
        /// alNumberOfOfficialMatches and abMatchUpComplete only after the call returns. Writing
        /// [Out, In] instead of [In, Out] changes nothing, since attribute order is irrelevant.
        /// </summary>
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void MatchUpContaminantSets([In, Out] ref Array asNamesOfContaminantsToBeMatched, [In, Out] ref Array asCasNumbersOfContaminantsToBeMatched, [In, Out] ref Array asNamesOfMatchUpChoices, [In, Out] ref Array asCasNumbersOfMatchUpChoices, [In, Out] ref Array alSmartMatchResults, [Out, In] ref Array alSmartMatchIndexRecommendations, [Out, In] ref Array abOfficiallyMatched, [Out, In] ref int alNumberOfOfficialMatches, [In, Out] ref Array alOfficialMatchupResults, [In, Out] ref bool abMatchUpComplete);
    }

    /// <summary>
    /// Exposes a single method and no properties or events.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("4D40B1B0-ECD2-4F19-B2A1-2FE2F4174A29"), ComImport, ClassInterface(ClassInterfaceType.None)]
    public class MARSSIMSingleCustomValueClass : _MARSSIMSingleCustomValue, MARSSIMSingleCustomValue
    {
        /// <summary>
        /// alSelectedField, adSelectedValue, asFieldNameReturnedOnly and abOK are all by reference,
        /// so they can carry values set by the COM object back to the caller. adSelectedValue
        /// crosses as a double and asFieldNameReturnedOnly as a BSTR.
        /// </summary>
        [DispId(0x60030000), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void GetCustomCriteria([In, Out, MarshalAs(UnmanagedType.Interface)] ref Database adaoSADAFile, [In, Out] ref int alAnalysisIndex, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asAnalysisType, [In, Out] ref int alNamesFieldIndex, [In, Out] ref int alCasNumbersFieldIndex, [In, Out] ref int alSelectedField, [In, Out] ref double adSelectedValue, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asFieldNameReturnedOnly, [In, Out] ref bool abOK);
    }

    /// <summary>
    /// Like MARSSIMScreenClass, it declares an event source through ComSourceInterfaces and
    /// implements its event interface for subscription.
    /// </summary>
    [ComSourceInterfaces("FSERAv5.__MARSSIMViewValues\0\0"), Guid("782B7A9E-143C-453B-8A8E-1F11F5E8D2D4"), ComImport, ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class MARSSIMViewValuesClass : _MARSSIMViewValues, MARSSIMViewValues, __MARSSIMViewValues_Event
    {
        /// <summary>
        /// Same indexed ModifiedReports shape as in MARSSIMScreenClass, but under different
        /// dispatch ids: 0x6803000b here against 0x68030009 there. A late-bound caller therefore
        /// cannot reuse ids across the two classes.
        /// </summary>
        [DispId(0x6803000b), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_ModifiedReports([In, Out] ref int alIndex);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x6803000b)]
        public virtual extern void set_ModifiedReports([In, Out] ref int alIndex, [In, Out] ref int p1);
        /// <summary>
        /// The NumberOfModifiedReports ids also differ from the screen class, 0x6803000a here
        /// against 0x68030008 there.
        /// </summary>
        [SpecialName, DispId(0x6803000a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_NumberOfModifiedReports();
        [DispId(0x6803000a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        public virtual extern void set_NumberOfModifiedReports([In, Out] ref int p0);
        /// <summary>
        /// Write-only indexed string from this class: no get_ReportNames is declared, so names set
        /// here cannot be read back through it.
        /// </summary>
        [SpecialName, DispId(0x68030008), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_ReportNames([In, Out] ref int alIndex, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string p1);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030007)]
        public virtual extern int get_ReportId();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030007)]
        public virtual extern void set_ReportId([In, Out] ref int p0);
        /// <summary>
        /// Plain int property with getter and by-reference setter under one dispatch id.
        /// </summary>
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030006)]
        public virtual extern int get_NumberOfFixedRows();
        [SpecialName, DispId(0x68030006), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_NumberOfFixedRows([In, Out] ref int p0);
        /// <summary>
        /// FieldsToBeFixed and FieldsToSuppress are write-only from this class. Each setter takes
        /// an index and an int value, and no getter is declared for either.
        /// </summary>
        [DispId(0x68030003), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_FieldsToBeFixed([In, Out] ref int alIndex, [In, Out] ref int p1);
        [SpecialName, DispId(0x68030002), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_FieldsToSuppress([In, Out] ref int alIndex, [In, Out] ref int p1);
        /// <summary>
        /// Takes no arguments, so it works only from state already set on the COM object, for
        /// example through the setters above.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000c)]
        public virtual extern void ViewCustomValuesInASpreadSheet();
    }

    /// <summary>
    /// Eight Recordset-valued properties follow, each a get/set pair sharing one dispatch id, plus
    /// one method.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FCanCreate), ComImport, ClassInterface(ClassInterfaceType.None), Guid("9C437BB0-8AB9-47C8-A7E7-A7F55D94DE40")]
    public class ScenarioParameterEditorClass : _ScenarioParameterEditor, ScenarioParameterEditor
    {
        /// <summary>
        /// Each getter returns a DAO Recordset as an interface pointer and each setter takes one by
        /// reference. The COM object and the caller therefore work with the same recordset object
        /// rather than copies.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030007)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Recordset get_FoodIngestionParameters();
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030007)]
        public virtual extern void set_FoodIngestionParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref Recordset p0);
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030006)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Recordset get_AgriculturalFarmingParameters();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030006), SpecialName]
        public virtual extern void set_AgriculturalFarmingParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref Recordset p0);
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030005)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Recordset get_ResidentialFarmingParameters();
        [SpecialName, DispId(0x68030005), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_ResidentialFarmingParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref Recordset p0);
        [SpecialName, DispId(0x68030004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Recordset get_AgriculturalParameters();
        [DispId(0x68030004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        public virtual extern void set_AgriculturalParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref Recordset p0);
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030003)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Recordset get_ExcavationParameters();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030003)]
        public virtual extern void set_ExcavationParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref Recordset p0);
        [DispId(0x68030002), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Recordset get_RecreationalParameters();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(0x68030002)]
        public virtual extern void set_RecreationalParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref Recordset p0);
        [SpecialName, DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Recordset get_IndustrialParameters();
        [SpecialName, DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_IndustrialParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref Recordset p0);
        [DispId(0x68030000), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Recordset get_ResidentialParameters();
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030000)]
        public virtual extern void set_ResidentialParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref Recordset p0);
        /// <summary>
        /// Both strings are BSTRs passed by reference, so their values after the call may differ
        /// from what was passed in.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030009)]
        public virtual extern void ShowScenarioEditor([In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
    }

    /// <summary>
    /// Mirrors MARSSIMSetupAnalysisClass: two methods with the same parameter lists and the same
    /// dispatch ids, under a different class id. A late-bound caller can therefore invoke either
    /// class with the same ids.
    /// </summary>
    [Guid("FF805CD8-EB28-4D8E-9271-E6D7F2804EF6"), ClassInterface(ClassInterfaceType.None), ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class SetupCustomAnalysisClass : _SetupCustomAnalysis, SetupCustomAnalysis
    {
        /// <summary>
        /// Same parameters as SetupAMARSSIMAnalysis, including the by-reference abOK flag and the
        /// abIncludeNameinSetup array.
        /// </summary>
        [DispId(0x60030000), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetupACustomAnalysis([In, Out, MarshalAs(UnmanagedType.Interface)] ref Database adbDataBase, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asTableOfOriginalNames, [In, Out] ref int alNameFieldIndex, [In, Out] ref int alCasNumberFieldIndex, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asCustomAnalysisName, [In, Out] ref int alExternalNamesColumn, [In, Out] ref int alExternalCasColumn, [In, Out] ref Array abIncludeNameinSetup, [In, Out] ref bool abOK);
        /// <summary>
        /// Identical in shape to MatchUpContaminantSets on the MARSSIM setup class. All eight
        /// arrays, the match count and the completion flag can be rewritten by the COM object.
        /// </summary>
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void MatchUpContaminantSets([In, Out] ref Array asNamesOfContaminantsToBeMatched, [In, Out] ref Array asCasNumbersOfContaminantsToBeMatched, [In, Out] ref Array asNamesOfMatchUpChoices, [In, Out] ref Array asCasNumbersOfMatchUpChoices, [In, Out] ref Array alSmartMatchResults, [In, Out] ref Array alSmartMatchIndexRecommendations, [Out, In] ref Array abOfficiallyMatched, [Out, In] ref int alNumberOfOfficialMatches, [In, Out] ref Array alOfficialMatchupResults, [In, Out] ref bool abMatchUpComplete);
    }
}
