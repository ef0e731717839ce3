/*
 * Declares three COM interfaces through which managed code reaches objects that live outside the
 * runtime, so every member here is a signature only and each call is forwarded to the COM object
 * that implements it. Properties appear as get_/set_ method pairs that share one DispId, so each
 * pair is the two halves of one property. Indexed properties take the index as their first
 * argument. Every argument is passed by reference with [In, Out], so callers must pass assignable
 * variables whose values may come back changed. Strings cross as BSTRs, and one property carries a
 * DAO Database interface.
 */
namespace FSERAv5
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using DAO;

    /// <summary>
    /// The Guid is the identity used when an object is cast to this interface, so changing it makes
    /// that cast fail. With no InterfaceType given, the interface is treated as dual, and the
    /// declaration order of the members fixes their vtable slots. Reordering, inserting or removing
    /// a member therefore shifts later calls onto the wrong slot.
    /// </summary>
    [ComImport, TypeLibType((short) 4304), Guid("1DE46D5F-A76D-46E4-90F0-DE1FE0D09987"), ComConversionLoss]
    public interface _HumanHealthTable
    {
        /// <summary>
        /// The getter returns the value directly, while the setter takes it as a ref argument.
        /// Callers must store a new value in a local int before passing it.
        /// </summary>
        [DispId(0x68030010), MethodImpl(MethodImplOptions.InternalCall)]
        int get_NumberOfModifiedReports();
        [DispId(0x68030010), MethodImpl(MethodImplOptions.InternalCall)]
        void set_NumberOfModifiedReports([In, Out] ref int p0);
        /// <summary>
        /// An indexed property: the same alIndex goes to both accessors, and the setter's second
        /// argument carries the value to store at that index.
        /// </summary>
        [DispId(0x6803000f), MethodImpl(MethodImplOptions.InternalCall)]
        int get_ModifiedReports([In, Out] ref int alIndex);
        [DispId(0x6803000f), MethodImpl(MethodImplOptions.InternalCall)]
        void set_ModifiedReports([In, Out] ref int alIndex, [In, Out] ref int p1);
        [DispId(0x6803000d), MethodImpl(MethodImplOptions.InternalCall)]
        int get_Results();
        [DispId(0x6803000d), MethodImpl(MethodImplOptions.InternalCall)]
        void set_Results([In, Out] ref int p0);
        [DispId(0x6803000c), MethodImpl(MethodImplOptions.InternalCall)]
        int get_Models();
        [DispId(0x6803000c), MethodImpl(MethodImplOptions.InternalCall)]
        void set_Models([In, Out] ref int p0);
        [DispId(0x6803000b), MethodImpl(MethodImplOptions.InternalCall)]
        int get_ScenarioParameters();
        [DispId(0x6803000b), MethodImpl(MethodImplOptions.InternalCall)]
        void set_ScenarioParameters([In, Out] ref int p0);
        [DispId(0x6803000a), MethodImpl(MethodImplOptions.InternalCall)]
        int get_ToxicologicalParameters();
        [DispId(0x6803000a), MethodImpl(MethodImplOptions.InternalCall)]
        void set_ToxicologicalParameters([In, Out] ref int p0);
        [DispId(0x68030009), MethodImpl(MethodImplOptions.InternalCall)]
        int get_CurrentAutoReportID();
        [DispId(0x68030009), MethodImpl(MethodImplOptions.InternalCall)]
        void set_CurrentAutoReportID([In, Out] ref int p0);
        /// <summary>
        /// Only a setter is declared for this indexed string property, so managed code can write
        /// entries here but has no way to read them back through this interface.
        /// </summary>
        [DispId(0x68030008), MethodImpl(MethodImplOptions.InternalCall)]
        void set_AutoDocumentationReportNames([In, Out] ref int alIndex, [MarshalAs(UnmanagedType.BStr), In, Out] ref string p1);
        [DispId(0x68030007), MethodImpl(MethodImplOptions.InternalCall)]
        void set_FullReportPath([In, Out] ref int alIndex, [MarshalAs(UnmanagedType.BStr), In, Out] ref string p1);
        /// <summary>
        /// The getter hands back the object as a DAO Database interface pointer rather than a copy
        /// of any data.
        /// </summary>
        [DispId(0x68030006), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Database get_ScenarioDatabase();
        /// <summary>
        /// The Database variable is passed by reference with [In, Out], so the caller's variable
        /// may point to a different object after the call.
        /// </summary>
        [DispId(0x68030006), MethodImpl(MethodImplOptions.InternalCall)]
        void set_ScenarioDatabase([MarshalAs(UnmanagedType.Interface), In, Out] ref Database p0);
        /// <summary>
        /// Write-only indexed property whose values are doubles. As with the other indexed members,
        /// the index comes first and the value second.
        /// </summary>
        [DispId(0x68030004), MethodImpl(MethodImplOptions.InternalCall)]
        void set_RepresentativeConcentrations([In, Out] ref int alIndex, [In, Out] ref double p1);
        /// <summary>
        /// Each of the three Show methods takes three BSTR strings by reference. Literals cannot be
        /// passed, so callers need string variables.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030012)]
        void ShowTabularPRGs([MarshalAs(UnmanagedType.BStr), In, Out] ref string asHTMLSourceEquationDirectory, [MarshalAs(UnmanagedType.BStr), In, Out] ref string asHTMLReportDirectory, [MarshalAs(UnmanagedType.BStr), In, Out] ref string asHTMLReportName);
        [DispId(0x60030013), MethodImpl(MethodImplOptions.InternalCall)]
        void ShowTabularRisk([MarshalAs(UnmanagedType.BStr), In, Out] ref string asHTMLSourceEquationDirectory, [MarshalAs(UnmanagedType.BStr), In, Out] ref string asHTMLReportDirectory, [MarshalAs(UnmanagedType.BStr), In, Out] ref string asHTMLReportName);
        [DispId(0x60030014), MethodImpl(MethodImplOptions.InternalCall)]
        void ShowTabularScreen([MarshalAs(UnmanagedType.BStr), In, Out] ref string asHTMLSourceEquationDirectory, [MarshalAs(UnmanagedType.BStr), In, Out] ref string asHTMLReportDirectory, [MarshalAs(UnmanagedType.BStr), In, Out] ref string asHTMLReportName);
        /// <summary>
        /// Write-only indexed property. Its index parameter is named for a contaminant, unlike the
        /// alIndex used by the other indexed members.
        /// </summary>
        [DispId(0x68030000), MethodImpl(MethodImplOptions.InternalCall)]
        void set_ToxicologicalIndex([In, Out] ref int alContaminantIndex, [In, Out] ref int p1);
    }

    /// <summary>
    /// A second interface with its own Guid and the same dual, order-sensitive layout. Apart from
    /// ComponentPathways, every property here is a plain int with no index.
    /// </summary>
    [ComImport, TypeLibType((short) 4304), Guid("D5151E10-9863-4498-ADF3-19CDC802DD4A"), ComConversionLoss]
    public interface _HumanHealthScenarioChoices
    {
        /// <summary>
        /// The only indexed property in this interface. The setter takes the index and then the
        /// value, both as ref ints.
        /// </summary>
        [DispId(0x68030008), MethodImpl(MethodImplOptions.InternalCall)]
        int get_ComponentPathways([In, Out] ref int alIndex);
        [DispId(0x68030008), MethodImpl(MethodImplOptions.InternalCall)]
        void set_ComponentPathways([In, Out] ref int alIndex, [In, Out] ref int p1);
        /// <summary>
        /// Takes no arguments and returns nothing, so any effect is visible only through the
        /// object's other members afterwards.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000a)]
        void ShowScenarioChoices();
        [DispId(0x68030005), MethodImpl(MethodImplOptions.InternalCall)]
        int get_PathwayChoice();
        [DispId(0x68030005), MethodImpl(MethodImplOptions.InternalCall)]
        void set_PathwayChoice([In, Out] ref int p0);
        [DispId(0x68030004), MethodImpl(MethodImplOptions.InternalCall)]
        int get_ScenarioChoice();
        [DispId(0x68030004), MethodImpl(MethodImplOptions.InternalCall)]
        void set_ScenarioChoice([In, Out] ref int p0);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030003)]
        int get_CarcinogenicChoice();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030003)]
        void set_CarcinogenicChoice([In, Out] ref int p0);
        /// <summary>
        /// Here the setter is declared before the getter, unlike the earlier pairs. The order must
        /// stay as written because it fixes the vtable slots.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030002)]
        void set_MediaChoice([In, Out] ref int p0);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030002)]
        int get_MediaChoice();
        [DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall)]
        void set_AgeChoice([In, Out] ref int p0);
        [DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall)]
        int get_AgeChoice();
        [DispId(0x68030000), MethodImpl(MethodImplOptions.InternalCall)]
        void set_AnatypeChoice([In, Out] ref int p0);
        [DispId(0x68030000), MethodImpl(MethodImplOptions.InternalCall)]
        int get_AnatypeChoice();
    }

    /// <summary>
    /// A third interface that holds mostly string properties marshalled as BSTRs, plus one bool and
    /// one indexed int.
    /// </summary>
    [ComImport, TypeLibType((short) 4304), ComConversionLoss, Guid("BC8E24EA-E694-4F4F-879B-376595462225")]
    public interface _HumanHealthRiskSetup
    {
        /// <summary>
        /// A BSTR return is converted to a managed string by the marshaller. Setters still take
        /// their string by reference.
        /// </summary>
        [DispId(0x6803000e), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_InstallationPath();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000e)]
        void set_InstallationPath([MarshalAs(UnmanagedType.BStr), In, Out] ref string p0);
        /// <summary>
        /// Read-only indexed string property. No setter is declared, so values can only be read.
        /// </summary>
        [DispId(0x68030009), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ResultantContaminantNames([In, Out] ref int alIndex);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030008)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ResultantCasNumbers([In, Out] ref int alIndex);
        [DispId(0x68030006), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ScenarioDatabaseName();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030006)]
        void set_ScenarioDatabaseName([MarshalAs(UnmanagedType.BStr), In, Out] ref string p0);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030005)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ChemicalDatabaseName();
        [DispId(0x68030005), MethodImpl(MethodImplOptions.InternalCall)]
        void set_ChemicalDatabaseName([MarshalAs(UnmanagedType.BStr), In, Out] ref string p0);
        /// <summary>
        /// The bool crosses the boundary with the default marshalling for a bool in a COM
        /// signature, both as a return value and as the setter's ref argument.
        /// </summary>
        [DispId(0x68030003), MethodImpl(MethodImplOptions.InternalCall)]
        bool get_RiskHasBeenPreviouslySetup();
        [DispId(0x68030003), MethodImpl(MethodImplOptions.InternalCall)]
        void set_RiskHasBeenPreviouslySetup([In, Out] ref bool p0);
        /// <summary>
        /// Read-only indexed int property. No setter is declared for it.
        /// </summary>
        [DispId(0x68030002), MethodImpl(MethodImplOptions.InternalCall)]
        int get_SubsetRecordsetPointers([In, Out] ref int alIndex);
        [DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_SetOfCasNumbers([In, Out] ref int alIndex);
        [DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall)]
        void set_SetOfCasNumbers([In, Out] ref int alIndex, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string p1);
        [DispId(0x68030000), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_SetOfContaminantNames([In, Out] ref int alIndex);
        [DispId(0x68030000), MethodImpl(MethodImplOptions.InternalCall)]
        void set_SetOfContaminantNames([In, Out] ref int alIndex, [MarshalAs(UnmanagedType.BStr), In, Out] ref string p1);
        /// <summary>
        /// Like ShowScenarioChoices, it takes no arguments and returns nothing.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000f)]
        void ShowRiskWizard();
    }
}
