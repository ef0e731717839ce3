/*
 * Declares the COM interop types the program uses to create and call the risk-model classes of a
 * COM library. Each class appears as three types: a hidden dual interface _X listing members with
 * their DispIds, an empty interface X that shares _X's IID and names XClass as its CoClass, and
 * XClass, whose extern members the runtime forwards to the COM object. Writing new X() in C#
 * therefore creates XClass through its CLSID and returns it typed as X. Every parameter declared
 * here is [In, Out] by reference, so the COM side can overwrite the caller's variables. Many
 * methods take a DAO.Database together with an HTML report directory and file name.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace FSERAv5
{
    // Classes of the library that the program creates but no other file declares: each with its
    // class interface _X (the members the program calls), its coclass interface X and XClass.

    [ComImport, Guid("06F78F9B-F5EF-42B1-9DC9-0111308D92C7"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _HumanHealthModel
    {
        /// <summary>
        /// The parameters from alMediaId through alToxicologicalIndexes appear in the same order
        /// and with the same types in CalculatePRGs, so a caller can pass the same variables to
        /// both methods.
        /// </summary>
        [DispId(0x60030000)]
        void SelfDocument([In, Out] ref bool abDocumentFlag1, [In, Out] ref bool abDocumentFlag2, [In, Out] ref bool abDocumentFlag3, [In, Out] ref bool abDocumentFlag4, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asDocumentationDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asDocumentationFileName, [In, Out] ref int alMediaId, [In, Out] ref int alScenarioId, [In, Out] ref int alRadId, [In, Out] ref int alCarcId, [In, Out] ref int alPathwayId, [In, Out] ref Array alComponentPathways, [In, Out] ref Array alToxicologicalIndexes, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asSourceDirectory);
        /// <summary>
        /// Because adPRGs is passed by reference, the callee may hand back a different array in the
        /// caller's variable. Callers read the variable after the call rather than keeping an
        /// earlier reference to the array.
        /// </summary>
        [DispId(0x60030001)]
        void CalculatePRGs([In, Out] ref int alMediaId, [In, Out] ref int alScenarioId, [In, Out] ref int alRadId, [In, Out] ref int alCarcId, [In, Out] ref int alPathwayId, [In, Out] ref Array alComponentPathways, [In, Out] ref Array alToxicologicalIndexes, [In, Out] ref double adTargetRisk, [In, Out] ref double adTargetIndex, [In, Out] ref Array adPRGs);
    }

    /// <summary>
    /// TypeLibType(4160) is FDual (64) plus FDispatchable (4096). Unlike _HumanHealthModel, it
    /// carries neither FHidden nor FNonExtensible. The IID matches _HumanHealthModel, so a cast
    /// between the two reaches the same COM interface.
    /// </summary>
    [ComImport, CoClass(typeof(HumanHealthModelClass)), Guid("06F78F9B-F5EF-42B1-9DC9-0111308D92C7"), TypeLibType(4160)]
    public interface HumanHealthModel : _HumanHealthModel
    {
    }

    /// <summary>
    /// This Guid is the CLSID used when the class is created. If the COM server is not registered,
    /// construction throws a COMException. With ClassInterfaceType.None, no class interface is
    /// generated, so members are reached only through the implemented interfaces.
    /// </summary>
    [Guid("E8DE285C-7E49-4441-B771-290BF2D3D609")]
    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class HumanHealthModelClass : _HumanHealthModel, HumanHealthModel
    {
        /// <summary>
        /// The DispId must equal the one on _HumanHealthModel.SelfDocument so that calls through
        /// the class and through the interface reach the same COM member. InternalCall with extern
        /// means the runtime, not C#, supplies the body.
        /// </summary>
        [DispId(0x60030000), MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void SelfDocument([In, Out] ref bool abDocumentFlag1, [In, Out] ref bool abDocumentFlag2, [In, Out] ref bool abDocumentFlag3, [In, Out] ref bool abDocumentFlag4, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asDocumentationDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asDocumentationFileName, [In, Out] ref int alMediaId, [In, Out] ref int alScenarioId, [In, Out] ref int alRadId, [In, Out] ref int alCarcId, [In, Out] ref int alPathwayId, [In, Out] ref Array alComponentPathways, [In, Out] ref Array alToxicologicalIndexes, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asSourceDirectory);
        /// <summary>
        /// Declared with the same parameter list as the interface member. Any change to the
        /// interface's parameter order or types has to be made here too, or the call no longer
        /// matches.
        /// </summary>
        [DispId(0x60030001), MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void CalculatePRGs([In, Out] ref int alMediaId, [In, Out] ref int alScenarioId, [In, Out] ref int alRadId, [In, Out] ref int alCarcId, [In, Out] ref int alPathwayId, [In, Out] ref Array alComponentPathways, [In, Out] ref Array alToxicologicalIndexes, [In, Out] ref double adTargetRisk, [In, Out] ref double adTargetIndex, [In, Out] ref Array adPRGs);
    }

    /// <summary>
    /// DispIds restart at 0x60030000 in every interface of this file. Dispatch is resolved per
    /// object, so the same id on different interfaces does not clash.
    /// </summary>
    [ComImport, Guid("9063AEC7-018B-4A04-BDF6-691EFFD69C0C"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _HumanHealth
    {
        /// <summary>
        /// Passes the database by reference as a COM interface pointer, and the two report strings
        /// as BSTRs. The callee can therefore replace any of the four in the caller's variables.
        /// </summary>
        [DispId(0x60030000)]
        void SetHumanHealthExposureParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbSADAFile, [In, Out] ref int alMediaId, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
        /// <summary>
        /// Same shape as SetHumanHealthExposureParameters, except that a contaminant name string
        /// takes the place of the integer media id.
        /// </summary>
        [DispId(0x60030001)]
        void SetHumanHealthContaminantParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbSADAFile, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asContaminantName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
        /// <summary>
        /// Shares its exact signature with SetHumanHealthContaminantParameters. Only the DispId
        /// (0x60030002) tells the two calls apart.
        /// </summary>
        [DispId(0x60030002)]
        void SetHumanHealthContaminantToxicity([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbSADAFile, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asContaminantName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
    }

    /// <summary>
    /// Exists so that new HumanHealth() compiles into the creation of HumanHealthClass.
    /// </summary>
    [ComImport, CoClass(typeof(HumanHealthClass)), Guid("9063AEC7-018B-4A04-BDF6-691EFFD69C0C"), TypeLibType(4160)]
    public interface HumanHealth : _HumanHealth
    {
    }

    /// <summary>
    /// A separate CLSID from HumanHealthModelClass, so the two are distinct COM objects with no
    /// shared state on the .NET side.
    /// </summary>
    [Guid("53933971-C108-4F53-A733-A9A68024D95F")]
    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class HumanHealthClass : _HumanHealth, HumanHealth
    {
        /// <summary>
        /// The three DispIds in this class must match those of _HumanHealth one for one.
        /// </summary>
        [DispId(0x60030000), MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void SetHumanHealthExposureParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbSADAFile, [In, Out] ref int alMediaId, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
        [DispId(0x60030001), MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void SetHumanHealthContaminantParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbSADAFile, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asContaminantName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void SetHumanHealthContaminantToxicity([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbSADAFile, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asContaminantName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
    }

    /// <summary>
    /// Every member takes the DAO.Database first, by reference.
    /// </summary>
    [ComImport, Guid("EE1AC2A7-F370-44F6-A05B-89FBD6A1D2DA"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _EcologicalRiskSetup
    {
        /// <summary>
        /// Takes only the database, so anything it checks has to come from that database.
        /// </summary>
        [DispId(0x60030000)]
        void CheckEcoVersion([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbSADAFile);
        /// <summary>
        /// The flag is passed by reference, so a literal cannot be supplied; a bool variable is
        /// needed.
        /// </summary>
        [DispId(0x60030001)]
        void DeleteEcoSetup([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbSADAFile, [In, Out] ref bool abDeleteAll);
        /// <summary>
        /// All six arguments are references. abRematchSuccessful and the two strings after it carry
        /// whatever the callee leaves in them once the call returns.
        /// </summary>
        [DispId(0x60030002)]
        void SingleContaminantRematch([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbSADAFile, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asContaminantName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asCasNumber, [In, Out] ref bool abRematchSuccessful, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asCurrentContaminantName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asNewCasNumber);
    }

    /// <summary>
    /// Lets new EcologicalRiskSetup() create EcologicalRiskSetupClass.
    /// </summary>
    [ComImport, CoClass(typeof(EcologicalRiskSetupClass)), Guid("EE1AC2A7-F370-44F6-A05B-89FBD6A1D2DA"), TypeLibType(4160)]
    public interface EcologicalRiskSetup : _EcologicalRiskSetup
    {
    }

    /// <summary>
    /// Its member order and DispIds follow _EcologicalRiskSetup exactly.
    /// </summary>
    [Guid("482B54D9-9F6B-4E02-8AC3-B8BECF614025")]
    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class EcologicalRiskSetupClass : _EcologicalRiskSetup, EcologicalRiskSetup
    {
        /// <summary>
        /// DispId 0x60030000 must stay aligned with CheckEcoVersion on the interface.
        /// </summary>
        [DispId(0x60030000), MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void CheckEcoVersion([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbSADAFile);
        [DispId(0x60030001), MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void DeleteEcoSetup([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbSADAFile, [In, Out] ref bool abDeleteAll);
        /// <summary>
        /// Same six reference parameters as the interface member, in the same order.
        /// </summary>
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void SingleContaminantRematch([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbSADAFile, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asContaminantName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asCasNumber, [In, Out] ref bool abRematchSuccessful, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asCurrentContaminantName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asNewCasNumber);
    }

    /// <summary>
    /// Two members, numbered 0x60030000 and 0x60030001 in declaration order.
    /// </summary>
    [ComImport, Guid("551CA9F9-C2E4-43CD-9E56-87B6420BEB00"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _EcoRisk
    {
        /// <summary>
        /// Takes a contaminant name as well as the database and report strings.
        /// </summary>
        [DispId(0x60030000)]
        void SetTerrestrialContaminantParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbSADAFile, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asContaminantName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
        /// <summary>
        /// Has no contaminant argument, unlike SetTerrestrialContaminantParameters.
        /// </summary>
        [DispId(0x60030001)]
        void SetTerrestrialExposureParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbSADAFile, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
    }

    /// <summary>
    /// Lets new EcoRisk() create EcoRiskClass.
    /// </summary>
    [ComImport, CoClass(typeof(EcoRiskClass)), Guid("551CA9F9-C2E4-43CD-9E56-87B6420BEB00"), TypeLibType(4160)]
    public interface EcoRisk : _EcoRisk
    {
    }

    /// <summary>
    /// CLSID of the object that new EcoRisk() creates.
    /// </summary>
    [Guid("2A05B802-0113-468D-8DED-52BCD21126D2")]
    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class EcoRiskClass : _EcoRisk, EcoRisk
    {
        [DispId(0x60030000), MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void SetTerrestrialContaminantParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbSADAFile, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asContaminantName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
        [DispId(0x60030001), MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void SetTerrestrialExposureParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbSADAFile, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
    }

    // Declared by the program (a variable that is never assigned); no member is called.
    [ComImport, Guid("69C3AD20-FD8F-4530-930E-B7A102E6B253"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _EcoBackgroundScreening
    {
    }

    /// <summary>
    /// Because the interface has no members, an instance can be created and held but nothing on it
    /// can be called through these types.
    /// </summary>
    [ComImport, CoClass(typeof(EcoBackgroundScreeningClass)), Guid("69C3AD20-FD8F-4530-930E-B7A102E6B253"), TypeLibType(4160)]
    public interface EcoBackgroundScreening : _EcoBackgroundScreening
    {
    }

    /// <summary>
    /// Has no members to forward; creating it still requires the CLSID to be registered.
    /// </summary>
    [Guid("7F3F971C-7FBB-4EF9-8239-9B6DDEAC4178")]
    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class EcoBackgroundScreeningClass : _EcoBackgroundScreening, EcoBackgroundScreening
    {
    }

    // The classes of _CustomScreen and _DeleteAnalysis.
    [Guid("3012BD52-0308-429C-8FC0-33B0B06422DC")]
    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class CustomScreenClass : _CustomScreen, CustomScreen
    {
        /// <summary>
        /// The setter and getter share DispId 1745027076 (0x68030004). COM tells them apart by
        /// invoke kind, put versus get. SpecialName marks both methods as property accessors.
        /// </summary>
        [DispId(1745027076), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public extern virtual void set_CASNumberFieldIndex([In, Out] ref int p0);
        [DispId(1745027076), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public extern virtual int get_CASNumberFieldIndex();
        /// <summary>
        /// Shares DispId 1745027075 (0x68030003) with get_CustomValuesRecordSet. The recordset
        /// crosses as a COM interface pointer.
        /// </summary>
        [DispId(1745027075), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public extern virtual void set_CustomValuesRecordSet([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Recordset p0);
        [DispId(1745027075), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        [return: MarshalAs(UnmanagedType.Interface)]
        public extern virtual DAO.Recordset get_CustomValuesRecordSet();
        /// <summary>
        /// Property at 0x68030002. Its setter takes the new value by reference, like the other
        /// setters here.
        /// </summary>
        [DispId(1745027074), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public extern virtual void set_NamesFieldIndex([In, Out] ref int p0);
        [DispId(1745027074), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public extern virtual int get_NamesFieldIndex();
        /// <summary>
        /// An indexed property: alIndex selects the slot and p1 is the value. For example,
        /// set_CustomIndexes(ref i, ref v) stores v at index i, and get_CustomIndexes(ref i) reads
        /// it back.
        /// </summary>
        [DispId(1745027072), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public extern virtual void set_CustomIndexes([In, Out] ref int alIndex, [In, Out] ref int p1);
        /// <summary>
        /// Takes the same index as set_CustomIndexes and returns the stored int.
        /// </summary>
        [DispId(1745027072), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public extern virtual int get_CustomIndexes([In, Out] ref int alIndex);
        /// <summary>
        /// DispId 1610809349 is 0x60030005, which lies in the method range rather than the
        /// 0x6803xxxx range used by this class's properties.
        /// </summary>
        [DispId(1610809349), MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void ShowScreeningResults([In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
    }

    /// <summary>
    /// Declares a single forwarded member.
    /// </summary>
    [Guid("3180DA77-FA39-411F-9CE8-664094D00BB9")]
    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class DeleteAnalysisClass : _DeleteAnalysis, DeleteAnalysis
    {
        /// <summary>
        /// DispId 1610809344 is 0x60030000. All three arguments are references, so abOK holds
        /// whatever value the callee leaves in it.
        /// </summary>
        [DispId(1610809344), MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void Delete([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbDataBase, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asAnalysisName, [In, Out] ref bool abOK);
    }

    // The carcinogen choice compared with the risk parameters' CarcId (1 = carcinogenic risk).
    public enum CarcinogenOptions
    {
        /// <summary>
        /// The only member. Any other CarcId value, such as 0 or 2, has no name here, so a
        /// comparison against this member is false for it.
        /// </summary>
        AssessCarcinogenici_e_rd_R_AsTheRespons = 1
    }
}
