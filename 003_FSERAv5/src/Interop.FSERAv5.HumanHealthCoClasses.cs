/*
 * Declares managed wrappers for three COM classes from the FSERAv5 type library, so .NET code can
 * create them and drive them: risk setup, scenario choices and a human health table. Each public
 * interface carries a CoClass attribute, so writing new on the interface builds the matching
 * class, whose extern members the runtime forwards to the COM object. Properties appear as
 * get_/set_ method pairs that share one DispId, and indexed ones take the index before the value.
 * Strings cross as BSTRs, and one table property exchanges a DAO Database object.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace FSERAv5
{
    /// <summary>
    /// Dual, dispatchable interface that adds no members to _HumanHealthRiskSetup; its CoClass
    /// attribute makes new HumanHealthRiskSetup() in C# return a HumanHealthRiskSetupClass
    /// instance.
    /// </summary>
    [ComImport, CoClass(typeof(HumanHealthRiskSetupClass)), Guid("1F11D654-AEF1-4C8E-9D28-23F6C6E4B358"), TypeLibType(4160)]
    public interface HumanHealthRiskSetup : _HumanHealthRiskSetup
    {
    }
    /// <summary>
    /// Same pattern: new HumanHealthScenarioChoices() yields a HumanHealthScenarioChoicesClass, and
    /// all members come from _HumanHealthScenarioChoices.
    /// </summary>
    [ComImport, CoClass(typeof(HumanHealthScenarioChoicesClass)), Guid("8473C967-6E5C-41E4-A26E-737135F7624B"), TypeLibType(4160)]
    public interface HumanHealthScenarioChoices : _HumanHealthScenarioChoices
    {
    }
    /// <summary>
    /// Same pattern for the table; its attributes are listed in a different order, which has no
    /// effect.
    /// </summary>
    [ComImport, Guid("842965EA-CD5C-4593-9B5D-82C1A14EE5DB"), CoClass(typeof(HumanHealthTableClass)), TypeLibType(4160)]
    public interface HumanHealthTable : _HumanHealthTable
    {
    }

    /// <summary>
    /// Empty interface flagged hidden, which HumanHealthTableClass implements; since it declares no
    /// members, it exposes no event methods to managed code.
    /// </summary>
    [ComImport, TypeLibType(0x10), Guid("104BB6D2-E7A5-4622-9728-3FE1097F0748")]
    public interface __HumanHealthTable_Event
    {
    }

    /// <summary>
    /// Creatable class with no generated class interface, so callers reach its members through the
    /// interfaces it implements. ComConversionLoss records that some type information in the
    /// library could not be expressed in this metadata.
    /// </summary>
    [ComImport, ComConversionLoss, Guid("BE33FBAE-3160-453C-9248-5AFC8CEF5A52"), TypeLibType((short)2), ClassInterface((short)0)]
    public class HumanHealthScenarioChoicesClass : _HumanHealthScenarioChoices, HumanHealthScenarioChoices
    {
        /// <summary>
        /// Indexed property: the getter takes only the index, and the setter takes the index and
        /// then the value. Both share DispId 1745027080, so late-bound callers see one property.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027080)]
        public virtual extern int get_ComponentPathways(ref int alIndex);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027080)]
        public virtual extern void set_ComponentPathways(ref int alIndex, ref int p1);
        /// <summary>
        /// Plain method, not an accessor: it takes no arguments and returns nothing, so its work
        /// happens inside the COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809354)]
        public virtual extern void ShowScenarioChoices();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027077)]
        public virtual extern int get_PathwayChoice();
        /// <summary>
        /// Scalar setters take the value by ref to match a by-reference COM signature, so the
        /// caller must pass a variable, e.g. int v = 2; set_PathwayChoice(ref v).
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027077)]
        public virtual extern void set_PathwayChoice(ref int p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027076)]
        public virtual extern int get_ScenarioChoice();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027076)]
        public virtual extern void set_ScenarioChoice(ref int p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027075)]
        public virtual extern int get_CarcinogenicChoice();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027075)]
        public virtual extern void set_CarcinogenicChoice(ref int p0);
        /// <summary>
        /// Here the setter comes before the getter; the pair is matched by the shared DispId
        /// 1745027074, not by the order of declaration.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027074)]
        public virtual extern void set_MediaChoice(ref int p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027074)]
        public virtual extern int get_MediaChoice();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027073)]
        public virtual extern void set_AgeChoice(ref int p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027073)]
        public virtual extern int get_AgeChoice();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027072)]
        public virtual extern void set_AnatypeChoice(ref int p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027072)]
        public virtual extern int get_AnatypeChoice();
    }

    /// <summary>
    /// Creatable class for risk setup, declared like the scenario-choices class. It holds string
    /// lists, database names and a flag, plus one method.
    /// </summary>
    [ComImport, ClassInterface((short)0), ComConversionLoss, Guid("D8FC5840-286C-4F85-A67F-9A078276E30A"), TypeLibType((short)2)]
    public class HumanHealthRiskSetupClass : _HumanHealthRiskSetup, HumanHealthRiskSetup
    {
        /// <summary>
        /// The BSTR result becomes a managed string. The setter below sends a string back the same
        /// way, through a ref argument.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027086)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_InstallationPath();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027086)]
        public virtual extern void set_InstallationPath([MarshalAs(UnmanagedType.BStr)] ref string p0);
        /// <summary>
        /// Only getters are declared for ResultantContaminantNames and ResultantCasNumbers, so
        /// managed code can read these indexed lists through this class but cannot assign them.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027081)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_ResultantContaminantNames(ref int alIndex);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027080)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_ResultantCasNumbers(ref int alIndex);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027078)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_ScenarioDatabaseName();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027078)]
        public virtual extern void set_ScenarioDatabaseName([MarshalAs(UnmanagedType.BStr)] ref string p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027077)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_ChemicalDatabaseName();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027077)]
        public virtual extern void set_ChemicalDatabaseName([MarshalAs(UnmanagedType.BStr)] ref string p0);
        /// <summary>
        /// With no MarshalAs, the bool crosses in the default COM form, VARIANT_BOOL.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027075)]
        public virtual extern bool get_RiskHasBeenPreviouslySetup();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027075)]
        public virtual extern void set_RiskHasBeenPreviouslySetup(ref bool p0);
        /// <summary>
        /// Getter only, returning an int for each index; no setter exists for it here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027074)]
        public virtual extern int get_SubsetRecordsetPointers(ref int alIndex);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027073)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_SetOfCasNumbers(ref int alIndex);
        /// <summary>
        /// Indexed string setter: the index comes first, then the BSTR value, both by ref; the
        /// getter above uses the same DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027073)]
        public virtual extern void set_SetOfCasNumbers(ref int alIndex, [MarshalAs(UnmanagedType.BStr)] ref string p1);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027072)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_SetOfContaminantNames(ref int alIndex);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027072)]
        public virtual extern void set_SetOfContaminantNames(ref int alIndex, [MarshalAs(UnmanagedType.BStr)] ref string p1);
        /// <summary>
        /// Takes no arguments and returns nothing; any outcome shows up only through the properties
        /// above.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809359)]
        public virtual extern void ShowRiskWizard();
    }

    /// <summary>
    /// ComSourceInterfaces names the outgoing event interface as a string ending in two nulls,
    /// which ends that attribute's list. The class also implements the empty
    /// __HumanHealthTable_Event.
    /// </summary>
    [ComImport, ClassInterface((short)0), ComSourceInterfaces("FSERAv5.__HumanHealthTable\0\0"), Guid("72EF3554-54B1-4604-AAAE-E4765AE512CE"), TypeLibType((short)2)]
    public class HumanHealthTableClass : _HumanHealthTable, HumanHealthTable, __HumanHealthTable_Event
    {
        /// <summary>
        /// Scalar int property. ModifiedReports below is a separate indexed property, and nothing
        /// declared here ties its valid indexes to this count.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027088)]
        public virtual extern int get_NumberOfModifiedReports();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027088)]
        public virtual extern void set_NumberOfModifiedReports(ref int p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027087)]
        public virtual extern int get_ModifiedReports(ref int alIndex);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027087)]
        public virtual extern void set_ModifiedReports(ref int alIndex, ref int p1);
        /// <summary>
        /// Results, Models, ScenarioParameters and ToxicologicalParameters are each plain int
        /// properties with a getter and a setter taking the value by ref.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027085)]
        public virtual extern int get_Results();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027085)]
        public virtual extern void set_Results(ref int p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027084)]
        public virtual extern int get_Models();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027084)]
        public virtual extern void set_Models(ref int p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027083)]
        public virtual extern int get_ScenarioParameters();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027083)]
        public virtual extern void set_ScenarioParameters(ref int p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027082)]
        public virtual extern int get_ToxicologicalParameters();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027082)]
        public virtual extern void set_ToxicologicalParameters(ref int p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027081)]
        public virtual extern int get_CurrentAutoReportID();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027081)]
        public virtual extern void set_CurrentAutoReportID(ref int p0);
        /// <summary>
        /// Write-only indexed properties follow: AutoDocumentationReportNames, FullReportPath,
        /// RepresentativeConcentrations and ToxicologicalIndex have setters only, so their values
        /// cannot be read back through this class.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027080)]
        public virtual extern void set_AutoDocumentationReportNames(ref int alIndex, [MarshalAs(UnmanagedType.BStr)] ref string p1);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027079)]
        public virtual extern void set_FullReportPath(ref int alIndex, [MarshalAs(UnmanagedType.BStr)] ref string p1);
        /// <summary>
        /// The DAO Database crosses as a COM interface pointer and is returned as a DAO.Database
        /// object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027078)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern DAO.Database get_ScenarioDatabase();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027078)]
        public virtual extern void set_ScenarioDatabase([MarshalAs(UnmanagedType.Interface)] ref DAO.Database p0);
        /// <summary>
        /// The value is a double passed by ref after the int index, so both must be variables.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027076)]
        public virtual extern void set_RepresentativeConcentrations(ref int alIndex, ref double p1);
        /// <summary>
        /// ShowTabularPRGs, ShowTabularRisk and ShowTabularScreen share one signature of three
        /// by-ref BSTRs: a source equation directory, a report directory and a report name.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809362)]
        public virtual extern void ShowTabularPRGs([MarshalAs(UnmanagedType.BStr)] ref string asHTMLSourceEquationDirectory, [MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809363)]
        public virtual extern void ShowTabularRisk([MarshalAs(UnmanagedType.BStr)] ref string asHTMLSourceEquationDirectory, [MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809364)]
        public virtual extern void ShowTabularScreen([MarshalAs(UnmanagedType.BStr)] ref string asHTMLSourceEquationDirectory, [MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
        /// <summary>
        /// The setter keys on alContaminantIndex rather than alIndex; like the other indexed
        /// setters, the key comes before the value p1.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1745027072)]
        public virtual extern void set_ToxicologicalIndex(ref int alContaminantIndex, ref int p1);
    }
}
