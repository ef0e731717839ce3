/*
 * Declares a COM interface with the same GetCustomCriteria signature and DispId as the MARSSIM
 * single-value interface, but under its own Guid, so the two types cannot stand in for each other.
 */
namespace FSERAv5 {
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    
    
    [GuidAttribute("1FE8D798-0DD3-420E-8191-8CF971878D04")]
    [ComImportAttribute()]
    [TypeLibTypeAttribute(((short)(4304)))]
    public interface _SingleCustomValue {
            
        /// <summary>
        /// Outputs come back through ref arguments: alSelectedField, adSelectedValue as a double,
        /// asFieldNameReturnedOnly as a BSTR, and abOK, which marshals both ways by default.
        /// </summary>
        [DispIdAttribute(1610809344)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetCustomCriteria([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref DAO.Database adaoSADAFile, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alAnalysisIndex, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string asAnalysisType, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alNamesFieldIndex, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alCasNumbersFieldIndex, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alSelectedField, [MarshalAs(UnmanagedType.R8)] [In] [Out] ref double adSelectedValue, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string asFieldNameReturnedOnly, ref bool abOK);
    }
}
