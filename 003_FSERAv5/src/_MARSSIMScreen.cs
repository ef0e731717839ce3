/*
 * Declares the managed view of a COM interface whose object holds screening state and shows
 * screening results. That state covers an indexed list of modified reports and its count, two
 * field indexes, a DAO Recordset of custom values, a report id, and indexed report names and full
 * paths. Each COM property appears as a get_/set_ method pair sharing one DispId, and an indexed
 * property takes its index as the first ref argument. Every call goes through the runtime to the
 * COM object, and the managed side keeps no state of its own. With no InterfaceType attribute the
 * interface is treated as dual, so declaration order fixes the vtable slots and must not be
 * changed.
 */
namespace FSERAv5 {
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    
    
    /// <summary>
    /// The Guid must match the interface identifier the COM object answers to; casting the object
    /// to this type throws InvalidCastException otherwise.
    /// </summary>
    [GuidAttribute("2142D32F-434D-4928-99DF-18B94290B96E")]
    [ComImportAttribute()]
    [ComConversionLossAttribute()]
    [TypeLibTypeAttribute(((short)(4304)))]
    public interface _MARSSIMScreen {
            
        /// <summary>
        /// InternalCall marks the method as having no managed body, so the runtime forwards the
        /// call to the COM object. This reads element alIndex of ModifiedReports as a 32-bit
        /// integer. Because alIndex is ref with In and Out, the caller must pass a variable, and
        /// any change the COM side makes to it is copied back.
        /// </summary>
        [DispIdAttribute(1745027081)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int get_ModifiedReports([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alIndex);

        /// <summary>
        /// Setter for ModifiedReports, with the same DispId as the getter. The index comes first
        /// and the new value p1 second, and both are by ref, so literals cannot be passed directly.
        /// For example, with int i = 2 and int v = 7, set_ModifiedReports(ref i, ref v) stores 7 at
        /// index 2.
        /// </summary>
        [DispIdAttribute(1745027081)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_ModifiedReports([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alIndex, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int p1);

        /// <summary>
        /// NumberOfModifiedReports is a separate scalar property from the ModifiedReports list.
        /// Reading one through this interface says nothing about the other.
        /// </summary>
        [DispIdAttribute(1745027080)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int get_NumberOfModifiedReports();

        [DispIdAttribute(1745027080)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_NumberOfModifiedReports([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int p0);

        /// <summary>
        /// For CASNumberFieldIndex the setter comes before the getter, unlike the pairs above.
        /// Vtable slots follow declaration order, so this order has to stay as written.
        /// </summary>
        [DispIdAttribute(1745027079)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_CASNumberFieldIndex([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int p0);

        [DispIdAttribute(1745027079)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int get_CASNumberFieldIndex();

        /// <summary>
        /// Passes a DAO Recordset to the COM object as an interface pointer. Because it is ref, the
        /// COM side can replace the caller's reference.
        /// </summary>
        [DispIdAttribute(1745027078)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_CustomValuesRecordSet([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref DAO.Recordset p0);

        [DispIdAttribute(1745027078)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        DAO.Recordset get_CustomValuesRecordSet();

        [DispIdAttribute(1745027077)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_NamesFieldIndex([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int p0);

        [DispIdAttribute(1745027077)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int get_NamesFieldIndex();

        [DispIdAttribute(1745027075)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_CustomIndexes([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alIndex, [MarshalAs(UnmanagedType.I4)] [In] [Out] ref int p1);

        [DispIdAttribute(1745027075)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int get_CustomIndexes([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alIndex);

        /// <summary>
        /// Takes no arguments and returns nothing, so any input it uses must already be held by the
        /// COM object.
        /// </summary>
        [DispIdAttribute(1610809354)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ShowScreeningResults();

        [DispIdAttribute(1745027074)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int get_ReportId();

        [DispIdAttribute(1745027074)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_ReportId([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int p0);

        /// <summary>
        /// ReportNames and FullReportPaths have only setters here, so their values cannot be read
        /// back through this interface. Each string crosses as a BSTR and is stored at position
        /// alIndex.
        /// </summary>
        [DispIdAttribute(1745027073)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_ReportNames([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alIndex, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string p1);

        [DispIdAttribute(1745027072)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_FullReportPaths([MarshalAs(UnmanagedType.I4)] [In] [Out] ref int alIndex, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string p1);
    }
}
