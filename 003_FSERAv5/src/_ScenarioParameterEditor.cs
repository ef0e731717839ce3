/*
 * Declares the managed view of a COM interface that holds eight DAO Recordsets of scenario
 * parameters and opens a scenario editor. Each Recordset is a property exposed as a getter
 * followed by a setter sharing one DispId, and the DispIds step down by one from
 * FoodIngestionParameters to ResidentialParameters. The editor call takes an HTML report directory
 * and a report name as BSTRs. Recordsets pass as COM interface pointers, so caller and COM object
 * refer to the same Recordset objects. The interface is dual by default, so declaration order
 * fixes the vtable slots.
 */
namespace FSERAv5 {
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    
    
    /// <summary>
    /// Casting a COM object to this type succeeds only if the object answers to this Guid.
    /// </summary>
    [GuidAttribute("B53942FC-EE82-464D-AEE9-C087BFB382E4")]
    [ComImportAttribute()]
    [TypeLibTypeAttribute(((short)(4304)))]
    public interface _ScenarioParameterEditor {
            
        /// <summary>
        /// The getter returns a DAO Recordset interface pointer, and the runtime wraps it for
        /// managed use. Changes made through that reference reach the same Recordset the COM object
        /// holds.
        /// </summary>
        [DispIdAttribute(1745027079)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        DAO.Recordset get_FoodIngestionParameters();

        /// <summary>
        /// The setter takes the Recordset by ref, so the COM side may swap in a different object
        /// and the caller's variable then points to it.
        /// </summary>
        [DispIdAttribute(1745027079)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_FoodIngestionParameters([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref DAO.Recordset p0);

        [DispIdAttribute(1745027078)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        DAO.Recordset get_AgriculturalFarmingParameters();

        [DispIdAttribute(1745027078)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_AgriculturalFarmingParameters([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref DAO.Recordset p0);

        [DispIdAttribute(1745027077)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        DAO.Recordset get_ResidentialFarmingParameters();

        [DispIdAttribute(1745027077)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_ResidentialFarmingParameters([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref DAO.Recordset p0);

        /// <summary>
        /// AgriculturalParameters is a separate property from AgriculturalFarmingParameters, with
        /// its own DispId. Setting one does not go through the other's accessors.
        /// </summary>
        [DispIdAttribute(1745027076)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        DAO.Recordset get_AgriculturalParameters();

        [DispIdAttribute(1745027076)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_AgriculturalParameters([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref DAO.Recordset p0);

        [DispIdAttribute(1745027075)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        DAO.Recordset get_ExcavationParameters();

        [DispIdAttribute(1745027075)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_ExcavationParameters([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref DAO.Recordset p0);

        [DispIdAttribute(1745027074)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        DAO.Recordset get_RecreationalParameters();

        [DispIdAttribute(1745027074)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_RecreationalParameters([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref DAO.Recordset p0);

        [DispIdAttribute(1745027073)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        DAO.Recordset get_IndustrialParameters();

        [DispIdAttribute(1745027073)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_IndustrialParameters([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref DAO.Recordset p0);

        /// <summary>
        /// ResidentialParameters has the lowest DispId of the eight. A new property needs its own
        /// unused DispId and must be added without moving existing members.
        /// </summary>
        [DispIdAttribute(1745027072)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        DAO.Recordset get_ResidentialParameters();

        [DispIdAttribute(1745027072)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_ResidentialParameters([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref DAO.Recordset p0);

        /// <summary>
        /// Both strings are ref BSTRs, so the COM side can overwrite the caller's directory and
        /// name. The call returns nothing else.
        /// </summary>
        [DispIdAttribute(1610809353)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ShowScenarioEditor([MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string asHTMLReportDirectory, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string asHTMLReportName);
    }
}
