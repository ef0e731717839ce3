/*
 * Declares a COM interface with one call, GetCustomCriteria. It takes a DAO database, an analysis
 * index and type, and name and CAS-number field indexes. It passes back a selected field index, a
 * double value, a field name and an OK flag through ref arguments.
 */
namespace FSERAv5 {
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    
    
    [GuidAttribute("6B56F888-0B27-401F-8255-6873D1AE9673")]
    [ComImportAttribute()]
    [TypeLibTypeAttribute(((short)(4304)))]
    public interface _MARSSIMSingleCustomValue {
            
        /// <summary>
        /// abOK is ref without In or Out attributes, and a by-ref parameter still marshals both
        /// ways by default. adSelectedValue crosses as an 8-byte double (R8), and the strings cross
        /// as BSTRs.
        /// </summary>
        [DispIdAttribute(1610809344)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetCustomCriteria([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref DAO.Database adaoSADAFile, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alAnalysisIndex, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string asAnalysisType, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alNamesFieldIndex, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alCasNumbersFieldIndex, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alSelectedField, [MarshalAs(UnmanagedType.R8)] [In] [Out] ref double adSelectedValue, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string asFieldNameReturnedOnly, ref bool abOK);
    }
}
