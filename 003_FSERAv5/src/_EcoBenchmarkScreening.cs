/*
 * Declares a COM interface that managed code uses to call an external component, which is matched
 * to its type library entry by the GUID. None of the logic is in managed code: each member is
 * marked InternalCall, so the runtime forwards the call to the COM object behind the interface.
 * Properties appear as get_/set_ method pairs that share one DispId. Every parameter is passed by
 * reference in both directions, so after a call the caller's variables, strings and arrays may
 * hold values written by the component.
 */
namespace FSERAv5
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The GUID has to equal the interface identifier the component registers, or casting a COM
    /// object to this interface fails. Without an InterfaceType attribute a ComImport interface is
    /// treated as dual, so calls go through vtable slots taken from declaration order; reordering,
    /// inserting or removing members shifts every later slot.
    /// </summary>
    [ComImport, TypeLibType((short) 0x10d0), ComConversionLoss, Guid("7A8CDA72-3700-4AFB-8518-1470B22A17A1")]
    public interface _EcoBenchmarkScreening
    {
        /// <summary>
        /// Each getter and setter for one property share a DispId, which is how late-bound callers
        /// see them as a single property. The setter takes its value by reference, so the variable
        /// passed in may be changed by the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0010)]
        void set_Detects([In, Out] ref Array p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0010)]
        Array get_Detects();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c000f)]
        void set_n([In, Out] ref Array p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c000f)]
        Array get_n();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c000e)]
        void set_Means([In, Out] ref Array p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c000e)]
        Array get_Means();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c000d)]
        void set_UCL95s([In, Out] ref Array p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c000d)]
        Array get_UCL95s();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c000c)]
        void set_MaxDetects([In, Out] ref Array p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c000c)]
        Array get_MaxDetects();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c000a)]
        void set_Variances([In, Out] ref Array p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c000a)]
        Array get_Variances();

        /// <summary>
        /// The return value is marshaled as a BSTR and turned into a managed string on the way
        /// back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0009)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_InstallationPath();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0009)]
        void set_InstallationPath([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);

        /// <summary>
        /// Integer properties travel as 32-bit values; the allowed range is set by the component,
        /// not by this declaration.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0008)]
        int get_WaterType();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0008)]
        void set_WaterType([In, Out] ref int p0);

        /// <summary>
        /// Double properties pass a plain 64-bit floating value by reference, so nothing here
        /// checks or converts units.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0007)]
        double get_Hardness();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0007)]
        void set_Hardness([In, Out] ref double p0);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0006)]
        double get_pH();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0006)]
        void set_pH([In, Out] ref double p0);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0005)]
        double get_OrganicCarbonSediment();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0005)]
        void set_OrganicCarbonSediment([In, Out] ref double p0);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0004)]
        double get_OrganicCarbonSoil();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0004)]
        void set_OrganicCarbonSoil([In, Out] ref double p0);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0002)]
        Array get_Concentrations();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0002)]
        void set_Concentrations([In, Out] ref Array p0);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0001)]
        Array get_SelectedAnalytes();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0001)]
        void set_SelectedAnalytes([In, Out] ref Array p0);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0000)]
        int get_MediaType();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x681c0000)]
        void set_MediaType([In, Out] ref int p0);

        /// <summary>
        /// The method DispIds rise by one in declaration order, while the property accessors above
        /// use a separate block of ids. A new member needs an id that matches the type library.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030011)]
        void BrowseBenchmarkTables([In, Out] ref int alMediaType, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030012)]
        void BrowseBenchmarkHistograms([In, Out] ref int alMediaType, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
        /// <summary>
        /// The benchmark value and both arrays are passed by reference, so the component can fill
        /// or replace the output array and can also change the input value and concentrations.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030013)]
        void RetrieveBenchmarkRatios([In, Out] ref double adBenchmarkValue, [In, Out] ref Array adConcentrations, [In, Out] ref Array adBenchmarkRatios);
        /// <summary>
        /// This signature matches the ratio method above except for the third array. It is passed
        /// by reference in the same way, so the caller should not assume its element type or length
        /// stays the same across the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030014)]
        void RetrieveBenchmarkScreens([In, Out] ref double adBenchmarkValue, [In, Out] ref Array adConcentrations, [In, Out] ref Array abBenchmarkScreens);
        /// <summary>
        /// The DAO Database is marshaled as a COM interface pointer, and because it is passed by
        /// reference the component can replace the caller's reference. The bool at the end is
        /// written back to the caller's variable when the call returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030015)]
        void RetrieveBenchmarkType([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbDataBase, [In, Out] ref int alMediaType, [In, Out] ref Array asBenchmarkType, [In, Out] ref bool abRetrieveCanceled);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030016)]
        void RetrieveBenchmarkValue([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbDataBase, [In, Out] ref int alMediaType, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asAnalyteName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asBenchmarkType, [In, Out] ref double adBenchmarkValue, [In, Out] ref bool abBenchmarkExists, [In, Out] ref bool abBenchmarkChanged, [In, Out] ref bool abRetrieveCanceled);
        /// <summary>
        /// Several bool parameters in a row are told apart only by position, so arguments have to
        /// follow this exact order. A swap still compiles but passes each flag to the wrong slot.
        /// The flag order here also differs from RetrieveBenchmarkValue.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030017)]
        void SADARetrieveBenchmarkValue([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbDataBase, [In, Out] ref int alMediaType, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asAnalyteName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asBenchmarkType, [In, Out] ref double adBenchmarkValue, [In, Out] ref bool abRetrieveCanceled, [In, Out] ref bool abBenchmarkExists, [In, Out] ref bool abQueryForBenchmarkType, [In, Out] ref bool abShowMessages);
        /// <summary>
        /// This list repeats SADARetrieveBenchmarkValue's leading parameters but drops the trailing
        /// show-messages flag. It puts the two arrays before the final bool, so positional calls
        /// cannot be copied between the two methods.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030018)]
        void SADARetrieveBenchmarkRatios([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbDataBase, [In, Out] ref int alMediaType, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asAnalyteName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asBenchmarkType, [In, Out] ref double adBenchmarkValue, [In, Out] ref bool abRetrieveCanceled, [In, Out] ref bool abBenchmarkExists, [In, Out] ref Array adConcentrations, [In, Out] ref Array adBenchmarkRatios, [In, Out] ref bool abQueryForBenchmarkType);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030019)]
        void SADARetrieveBenchmarkScreens([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbDataBase, [In, Out] ref int alMediaType, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asAnalyteName, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asBenchmarkType, [In, Out] ref double adBenchmarkValue, [In, Out] ref bool abRetrieveCanceled, [In, Out] ref bool abBenchmarkExists, [In, Out] ref Array adConcentrations, [In, Out] ref Array abBenchmarkScreens, [In, Out] ref bool abQueryForBenchmarkType);
        /// <summary>
        /// The database reference and both strings may all be overwritten by the component, so
        /// callers that reuse these variables afterward should read them again.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003001a)]
        void SetPhysicalParameters([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbDataBase, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
        /// <summary>
        /// The analyte parameter is an array, not a single string, so its element layout must match
        /// what the component reads.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003001b)]
        void ShowBenchmarkHistogram([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbDataBase, [In, Out] ref int alMediaType, [In, Out] ref Array asAnalyte, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
        /// <summary>
        /// The three Show methods that follow share this signature, taking the media value, seven
        /// arrays, the database and two strings in one fixed order. Because several arrays share
        /// the same static type, mixing them up compiles but passes the wrong data.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003001c)]
        void ShowBenchmarkRatios([In, Out] ref int alMediaType, [In, Out] ref Array asSelectedAnalytes, [In, Out] ref Array adConcentrations, [In, Out] ref Array alContaminantRecordFirstPositions, [In, Out] ref Array asContaminants, [In, Out] ref Array adDataValues, [In, Out] ref Array alDetectFlags, [In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbDataBase, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003001d)]
        void ShowBenchmarkScreens([In, Out] ref int alMediaType, [In, Out] ref Array asSelectedAnalytes, [In, Out] ref Array adConcentrations, [In, Out] ref Array alContaminantRecordFirstPositions, [In, Out] ref Array asContaminants, [In, Out] ref Array adDataValues, [In, Out] ref Array alDetectFlags, [In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbDataBase, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
        /// <summary>
        /// This declaration is the last member in the interface, so a new member added after it
        /// takes the next vtable slot without moving any existing one.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003001e)]
        void ShowBenchmarkValues([In, Out] ref int alMediaType, [In, Out] ref Array asSelectedAnalytes, [In, Out] ref Array adConcentrations, [In, Out] ref Array alContaminantRecordFirstPositions, [In, Out] ref Array asContaminants, [In, Out] ref Array adDataValues, [In, Out] ref Array alDetectFlags, [In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Database adbDataBase, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportDirectory, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asHTMLReportName);
    }
}
