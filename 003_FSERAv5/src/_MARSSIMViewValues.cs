/*
 * Declares the managed view of a COM interface that shows custom values in a spreadsheet. Before
 * that call, it is given a list of modified reports and its count, a report id, a fixed-row count,
 * and indexed report names, fields to fix and fields to suppress. Each COM property is a get_/set_
 * pair on one DispId, and indexed properties take the index first. The interface is dual by
 * default, so member order fixes the vtable slots.
 */
namespace FSERAv5 {
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    
    
    [GuidAttribute("23D48F05-28AD-4137-AA6F-640A5E45E6E8")]
    [ComImportAttribute()]
    [TypeLibTypeAttribute(((short)(4304)))]
    [ComConversionLossAttribute()]
    public interface _MARSSIMViewValues {
            
        /// <summary>
        /// These ModifiedReports members have the same shape as the screen interface's but
        /// different DispIds and a different Guid. A reference typed as one interface cannot be
        /// used as the other.
        /// </summary>
        [DispIdAttribute(1745027083)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int get_ModifiedReports([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alIndex);

        [DispIdAttribute(1745027083)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_ModifiedReports([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alIndex, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int p1);

        [DispIdAttribute(1745027082)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int get_NumberOfModifiedReports();

        [DispIdAttribute(1745027082)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_NumberOfModifiedReports([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int p0);

        /// <summary>
        /// ReportNames is write-only here. alIndex picks the slot and p1 is the BSTR stored there.
        /// </summary>
        [DispIdAttribute(1745027080)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_ReportNames([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alIndex, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string p1);

        [DispIdAttribute(1745027079)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int get_ReportId();

        [DispIdAttribute(1745027079)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_ReportId([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int p0);

        /// <summary>
        /// NumberOfFixedRows is a readable and writable 32-bit integer. Its getter and setter share
        /// one DispId and sit next to each other in vtable order.
        /// </summary>
        [DispIdAttribute(1745027078)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int get_NumberOfFixedRows();

        [DispIdAttribute(1745027078)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_NumberOfFixedRows([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int p0);

        /// <summary>
        /// FieldsToBeFixed and FieldsToSuppress are write-only indexed integer properties. For
        /// example, alIndex = 0 and p1 = 3 put 3 in the first slot.
        /// </summary>
        [DispIdAttribute(1745027075)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_FieldsToBeFixed([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alIndex, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int p1);

        [DispIdAttribute(1745027074)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_FieldsToSuppress([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alIndex, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int p1);

        /// <summary>
        /// Takes no arguments, so the spreadsheet is built only from state the COM object already
        /// holds.
        /// </summary>
        [DispIdAttribute(1610809356)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ViewCustomValuesInASpreadSheet();
    }
}
