/*
 * Declares a COM interface with two calls: one sets up an analysis against a DAO database, and one
 * matches one set of names and CAS numbers against another. The setup call takes a database, a
 * table name, field and column indexes, a name and a per-name array, and reports success through
 * abOK. The matching call takes parallel name and CAS-number arrays plus result arrays, and
 * reports a match count and a completion flag through ref arguments.
 */
namespace FSERAv5 {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    
    
    [GuidAttribute("66BA3973-E411-4496-9B71-8D7F6E8833A4")]
    [ComImportAttribute()]
    [TypeLibTypeAttribute(((short)(4304)))]
    public interface _MARSSIMSetupAnalysis {
            
        /// <summary>
        /// Every argument is by ref, so results come back by overwriting the caller's variables.
        /// abOK is the success output, and the caller reads it after the call returns.
        /// </summary>
        [DispIdAttribute(1610809344)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SetupAMARSSIMAnalysis([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref DAO.Database adbDataBase, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string asTableOfOriginalNames, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alNameFieldIndex, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alCasNumberFieldIndex, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string asCustomAnalysisName, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alExternalNamesColumn, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alExternalCasColumn, [In] [Out] ref System.Array abIncludeNameinSetup, [In] [Out] ref bool abOK);

        /// <summary>
        /// The System.Array arguments declare no element type, so the COM side decides what they
        /// hold. Any of them may be replaced on return. alNumberOfOfficialMatches and
        /// abMatchUpComplete are the scalar outputs, passed back through their ref variables.
        /// </summary>
        [DispIdAttribute(1610809346)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void MatchUpContaminantSets([In] [Out] ref System.Array asNamesOfContaminantsToBeMatched, [In] [Out] ref System.Array asCasNumbersOfContaminantsToBeMatched, [In] [Out] ref System.Array asNamesOfMatchUpChoices, [In] [Out] ref System.Array asCasNumbersOfMatchUpChoices, [In] [Out] ref System.Array alSmartMatchResults, [In] [Out] ref System.Array alSmartMatchIndexRecommendations, [In] [Out] ref System.Array abOfficiallyMatched, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alNumberOfOfficialMatches, [In] [Out] ref System.Array alOfficialMatchupResults, [In] [Out] ref bool abMatchUpComplete);
    }
}
