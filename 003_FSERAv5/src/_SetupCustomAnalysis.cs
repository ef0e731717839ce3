/*
 * Declares a COM interface with the same two calls, argument lists and DispIds as the MARSSIM
 * setup interface, but under its own Guid. A COM object has to answer to this Guid for a cast to
 * succeed, so the two types cannot stand in for each other. The setup call reports through abOK,
 * and the matching call reports through its result arrays, alNumberOfOfficialMatches and
 * abMatchUpComplete.
 */
namespace FSERAv5 {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    
    
    [GuidAttribute("123CF38A-6A23-4F98-BBA6-0C50B60965F8")]
    [ComImportAttribute()]
    [TypeLibTypeAttribute(((short)(4304)))]
    public interface _SetupCustomAnalysis {
            
        /// <summary>
        /// All arguments are by ref, so the database reference, the strings, the indexes and the
        /// abIncludeNameinSetup array can each be replaced on return. abOK carries the outcome.
        /// </summary>
        [DispIdAttribute(1610809344)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SetupACustomAnalysis([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref DAO.Database adbDataBase, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string asTableOfOriginalNames, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alNameFieldIndex, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alCasNumberFieldIndex, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string asCustomAnalysisName, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alExternalNamesColumn, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alExternalCasColumn, [In] [Out] ref System.Array abIncludeNameinSetup, [In] [Out] ref bool abOK);

        /// <summary>
        /// The ten arguments follow the same order as the MARSSIM variant, and the order cannot
        /// change without breaking the COM call. The arrays carry no declared element type.
        /// </summary>
        [DispIdAttribute(1610809346)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void MatchUpContaminantSets([In] [Out] ref System.Array asNamesOfContaminantsToBeMatched, [In] [Out] ref System.Array asCasNumbersOfContaminantsToBeMatched, [In] [Out] ref System.Array asNamesOfMatchUpChoices, [In] [Out] ref System.Array asCasNumbersOfMatchUpChoices, [In] [Out] ref System.Array alSmartMatchResults, [In] [Out] ref System.Array alSmartMatchIndexRecommendations, [In] [Out] ref System.Array abOfficiallyMatched, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alNumberOfOfficialMatches, [In] [Out] ref System.Array alOfficialMatchupResults, [In] [Out] ref bool abMatchUpComplete);
    }
}
