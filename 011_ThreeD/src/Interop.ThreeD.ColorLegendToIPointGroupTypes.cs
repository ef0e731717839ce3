namespace ThreeD {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    ///   This coclass represents a color legend.
    /// </summary>
    [ComImport()]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("426186E6-5D2C-4856-9047-514261E32C03")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class ColorLegendClass : _ColorLegend, ColorLegend {
        
        /// <param name="adTheValueYouArePlotting">
        /// <para>A [in/out] double.</para>
        /// </param>
        /// <param name="adTheMinimumLegendValue">
        /// <para>A [in/out] double.</para>
        /// </param>
        /// <param name="adTheMaximumLegendValue">
        /// <para>A [in/out] double.</para>
        /// </param>
        /// <returns>
        /// <para>An int.</para>
        /// </returns>
        [DispId(1610809357)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int InterpretColorLegend([In, Out] ref double adTheValueYouArePlotting, [In, Out] ref double adTheMinimumLegendValue, [In, Out] ref double adTheMaximumLegendValue) ;
        
        /// <summary>
        /// <para>builds the color map used to display data for the current map. this function
        /// should be called after min and max have been set.</para>
        /// </summary>
        [DispId(1610809358)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void BuildTheColorPalette() ;
        
        /// <summary>
        /// <para>array of colors. four (4) doubles per color since it represents the R(red),
        /// G(green),B(blue) values and Opacity. you need to make a copy of the array since
        /// this function will return a new array each time it is called.</para>
        /// </summary>
        /// <param name="alIndex">
        /// <para>A [in] int.</para>
        /// </param>
        /// <param name="p1">
        /// <para>A [in] double.</para>
        /// </param>
        [DispId(1745027076)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_CategoryColor([In] int alIndex, [In] double p1) ;
        
        /// <summary>
        /// <para>array of colors. four (4) doubles per color since it represents the R(red),
        /// G(green),B(blue) values and Opacity. you need to make a copy of the array since
        /// this function will return a new array each time it is called.</para>
        /// </summary>
        /// <param name="alIndex">
        /// <para>A [in] int.</para>
        /// </param>
        /// <returns>
        /// <para>A double.</para>
        /// </returns>
        [DispId(1745027076)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double get_CategoryColor([In] int alIndex) ;
        
        /// <summary>
        /// <para>returns the color palette for the specified color.  note that some colors
        /// are made up from other colors and this will return the color made up from other
        /// colors. most users will only want the 400 category color.  this function uses
        /// a zero relative array.</para>
        /// </summary>
        /// <param name="alIndex">
        /// <para>A [in] int.</para>
        /// </param>
        /// <returns>
        /// <para>A double.</para>
        /// </returns>
        [DispId(1745027074)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double get_ColorPalette([In] int alIndex) ;
        
        /// <summary>
        /// <para>set coloringby to default</para>
        /// </summary>
        [DispId(1610809366)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void setToDefault() ;
    }
    
    /// <summary>
    /// The GUID ties this enum to its type-library definition; changing it breaks the match with
    /// the component.
    /// </summary>
    [Guid("0DA31854-848C-4AEA-8BE3-C93F8D8F2D60")]
    public enum DIMENSIONS : int {
        /// <summary>
        /// Numbering starts at 1 and there is no zero member, so default(DIMENSIONS), which is 0,
        /// is not a named axis. Code that reads an unset field should treat 0 as "no axis".
        /// </summary>
        DIMENSIONS_X = 1,
        /// <summary>
        /// Y is 2; values are compared as ints across the interop boundary, so they must not be
        /// renumbered.
        /// </summary>
        DIMENSIONS_Y = 2,
        /// <summary>
        /// Z is 3, the last axis.
        /// </summary>
        DIMENSIONS_Z = 3,
    }
    
    [Guid("78360D54-B83A-46F6-95C2-F012AE75A7F8")]
    public enum ERROR_LIST : int {
        /// <summary>
        /// Members are negative 32-bit values that count up by one from here. A failing call on
        /// these wrappers reaches .NET as a COMException; compare its HResult with these values.
        /// Existing numbers must stay fixed, because the component returns the raw value, not the
        /// member name.
        /// </summary>
        ERR_ARRAY_HAS_WRONG_DIMENSIONS = -2147220991,
        /// <summary>
        /// One above the previous member; the sequence has no gaps.
        /// </summary>
        ERR_ARRAYS_NOT_CONSISTENT_WITH_GRID = -2147220990,
        /// <summary>
        /// Keeps the run of consecutive codes.
        /// </summary>
        ERR_ILLEGAL_GRID_SETUP_PARAMETER = -2147220989,
        /// <summary>
        /// Keeps the run of consecutive codes.
        /// </summary>
        ERR_CANNOT_TRANSLATE_DXF_FILE = -2147220988,
        /// <summary>
        /// Keeps the run of consecutive codes.
        /// </summary>
        ERR_UNSUPPORTED_MAPFILE_TYPE = -2147220987,
        /// <summary>
        /// Last code of the run; a new code would take the next integer up, -2147220985.
        /// </summary>
        ERR_INCONSISTENT_ARRAY_DIMENSIONS = -2147220986,
    }
    
    /// <summary>
    ///   This coclass represents box describing extents.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("FBB3F55D-D35F-4E5F-ABCC-7CA97D32E20D")]
    [ComImport()]
    public class IBoxClass : _IBox, IBox {
        /// <summary>
        /// DispIds in this box run downward from xMin to zMax, and each getter shares its DispId
        /// with the matching setter below. That sharing is what makes each pair one COM property.
        /// </summary>
        [DispId(1745027077)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double get_xMin() ;
        
        /// <summary>
        /// Shares its DispId with set_yMin.
        /// </summary>
        [DispId(1745027076)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double get_yMin() ;
        
        /// <summary>
        /// Shares its DispId with set_zMin.
        /// </summary>
        [DispId(1745027075)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double get_zMin() ;
        
        /// <summary>
        /// Shares its DispId with set_xMax; the min and max of an axis are separate properties, so
        /// setting one never adjusts the other.
        /// </summary>
        [DispId(1745027074)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double get_xMax() ;
        
        /// <summary>
        /// Shares its DispId with set_yMax.
        /// </summary>
        [DispId(1745027073)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double get_yMax() ;
        
        /// <summary>
        /// Lowest DispId in the box; it shares it with set_zMax.
        /// </summary>
        [DispId(1745027072)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double get_zMax() ;
        
        /// <summary>
        /// Setters take the value by reference with In/Out marshalling, so pass a double variable;
        /// the component may write back into it.
        /// </summary>
        [DispId(1745027077)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_xMin([In, Out] ref double p0) ;
        
        /// <summary>
        /// Same DispId as get_yMin; the value is passed by reference.
        /// </summary>
        [DispId(1745027076)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_yMin([In, Out] ref double p0) ;
        
        /// <summary>
        /// Same DispId as get_zMin; the value is passed by reference.
        /// </summary>
        [DispId(1745027075)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_zMin([In, Out] ref double p0) ;
        
        /// <summary>
        /// Same DispId as get_xMax; the value is passed by reference.
        /// </summary>
        [DispId(1745027074)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_xMax([In, Out] ref double p0) ;
        
        /// <summary>
        /// Same DispId as get_yMax; the value is passed by reference.
        /// </summary>
        [DispId(1745027073)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_yMax([In, Out] ref double p0) ;
        
        /// <summary>
        /// Same DispId as get_zMax; the value is passed by reference.
        /// </summary>
        [DispId(1745027072)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_zMax([In, Out] ref double p0) ;
    }
    
    /// <summary>
    ///   This coclass represents an interface for getting views and savings views
    ///   to a database.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("CF3C5DCF-FB7F-43F7-809C-1CB68B48E740")]
    [ComImport()]
    public class IHasDBForSavingViewsClass : _IHasDBForSavingViews, IHasDBForSavingViews {
        
        /// <summary>
        /// <para>get the database to be used for saving views.  if the file does not exist
        /// or there was some error a null value will be returned.</para>
        /// </summary>
        /// <returns>
        /// <para>A DAO.Database.</para>
        /// </returns>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(1610809348)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern DAO.Database getDB() ;
        
        /// <summary>
        /// <para>get table name to be used for saving views. if the table does not exist create
        /// it. you can call getDB to determine a preexisting error.</para>
        /// </summary>
        /// <returns>
        /// <para>A string.</para>
        /// </returns>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(1610809349)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern string getTableNameForViews() ;
        
        /// <summary>
        /// <para>get table field name in which to save view names</para>
        /// </summary>
        /// <returns>
        /// <para>A string.</para>
        /// </returns>
        [DispId(1610809350)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern string getFieldNameViewName() ;
        
        /// <summary>
        /// <para>get table field name in which to save view data</para>
        /// </summary>
        /// <returns>
        /// <para>A string.</para>
        /// </returns>
        [DispId(1610809351)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern string getFieldNameViewData() ;
    }
    
    /// <summary>
    ///   This coclass contains a map layer of data.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("BFD7888C-5BCD-4EDF-84C2-F62AEEB032BF")]
    [ComImport()]
    public class IMapLayerClass : _IMapLayer, IMapLayer {
        /// <summary>
        /// Only the setter of Z appears on this layer. The value goes by reference, so the argument
        /// must be a writable double variable.
        /// </summary>
        [DispId(1745027077)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_Z([In, Out] ref double p0) ;
    }
    
    /// <summary>
    ///   This coclass represents a set of domains and information that needs
    ///   to be associated with a set of domains.  A set of locations of the domains
    ///   is also part of the coclass.  A set of values at each domain is
    ///   also part of the coclass.
    /// </summary>
    [Guid("842A725D-74DC-49D1-922C-FB9C5E216F9B")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport()]
    public class IPointGroupClass : _IPointGroup, IPointGroup {
        
        /// <summary>
        /// <para>set a point group with the used specifing the x,y,z coordinates for the
        /// points. the user must also specify the elevation shift at each point as a function
        /// of x index and y index. this function will convert the x,y coordinates to i,j
        /// coordinates.</para>
        /// </summary>
        /// <param name="X">
        /// <para>A [in/out] Array.</para>
        /// </param>
        /// <param name="Y">
        /// <para>A [in/out] Array.</para>
        /// </param>
        /// <param name="Z">
        /// <para>A [in/out] Array.</para>
        /// </param>
        /// <param name="Value">
        /// <para>A [in/out] Array.</para>
        /// </param>
        /// <param name="elevation_Shift_At_Each_Point">
        /// <para>A [in/out] Array.</para>
        /// </param>
        /// <param name="bTreatZAsDepth">
        /// <para>A [in/out] bool.</para>
        /// </param>
        [DispId(1610809351)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void addPointsWithElevationShiftForZAndBorelineZTop([In, Out] ref Array X, [In, Out] ref Array Y, [In, Out] ref Array Z, [In, Out] ref Array Value, [In, Out] ref Array elevation_Shift_At_Each_Point, [In, Out] ref bool bTreatZAsDepth) ;
        
        /// <summary>
        /// <para>set a point group with the used specifing the x,y,z coordinates for the
        /// points. the user must also specify the elevation shift at each point as a function
        /// of x index and y index. this function will convert the x,y coordinates to i,j
        /// coordinates.</para>
        /// </summary>
        /// <param name="X">
        /// <para>A [in/out] Array.</para>
        /// </param>
        /// <param name="Y">
        /// <para>A [in/out] Array.</para>
        /// </param>
        /// <param name="Z">
        /// <para>A [in/out] Array.</para>
        /// </param>
        /// <param name="Value">
        /// <para>A [in/out] Array.</para>
        /// </param>
        /// <param name="elevation_Shift_As_Function_Of_X_and_Y_Index">
        /// <para>A [in/out] Array.</para>
        /// </param>
        /// <param name="bTreatZAsDepth">
        /// <para>A [in/out] bool.</para>
        /// </param>
        [DispId(1610809352)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void addPointsWithElevationShiftForBorelineZTop([In, Out] ref Array X, [In, Out] ref Array Y, [In, Out] ref Array Z, [In, Out] ref Array Value, [In, Out] ref Array elevation_Shift_As_Function_Of_X_and_Y_Index, [In, Out] ref bool bTreatZAsDepth) ;
        
        /// <summary>
        /// <para>add a single point where you need to use an elevation shift to use the boreline
        /// z shift. sometimes this function is more useful than the functions that can input
        /// a lot of points at the same time. it could also be used when a user makes a map
        /// one point at a time for instance.</para>
        /// </summary>
        /// <param name="X">
        /// <para>A [in/out] double.</para>
        /// </param>
        /// <param name="Y">
        /// <para>A [in/out] double.</para>
        /// </param>
        /// <param name="Z">
        /// <para>A [in/out] double.</para>
        /// </param>
        /// <param name="Value">
        /// <para>A [in/out] double.</para>
        /// </param>
        /// <param name="elevation_Shift_As_Function_Of_X_and_Y_Index">
        /// <para>A [in/out] Array.</para>
        /// </param>
        [DispId(1610809353)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void addPointWithElevationShiftForBorelineZTop([In, Out] ref double X, [In, Out] ref double Y, [In, Out] ref double Z, [In, Out] ref double Value, [In, Out] ref Array elevation_Shift_As_Function_Of_X_and_Y_Index) ;
        /// <summary>
        /// This getter and the setter below share one DispId, so they are the two halves of a
        /// single COM property; renumbering either one splits the pair. The flag decides whether
        /// this group's borelineZTop replaces the global boreline Z top.
        /// </summary>
        [DispId(1745027078)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_bOverrideGlobalBorelineZTop() ;
        
        /// <summary>
        /// The value is passed by reference with In/Out marshalling, so the caller must pass a
        /// writable bool variable, not a literal. The component may write back into it during the
        /// call.
        /// </summary>
        [DispId(1745027078)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_bOverrideGlobalBorelineZTop([In, Out] ref bool p0) ;
        
        /// <summary>
        /// Getter of the borelineZTop property; it shares its DispId with set_borelineZTop below.
        /// </summary>
        [DispId(1745027077)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double get_borelineZTop() ;
        
        /// <summary>
        /// Passed by reference: hand in a local double, since any value the component writes back
        /// lands in that variable.
        /// </summary>
        [DispId(1745027077)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_borelineZTop([In, Out] ref double p0) ;
        
        /// <summary>
        /// Getter and setter share one DispId and form the Visible property of this point group.
        /// </summary>
        [DispId(1745027076)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_Visible() ;
        
        /// <summary>
        /// The bool is marshalled both ways, so the caller's variable may change after the call.
        /// </summary>
        [DispId(1745027076)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_Visible([In, Out] ref bool p0) ;
        
        /// <summary>
        /// TransparencyBasedOnValue is one COM property read here and written by the setter below
        /// under the same DispId.
        /// </summary>
        [DispId(1745027075)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_TransparencyBasedOnValue() ;
        
        /// <summary>
        /// In/Out by reference, like every setter in this group: pass a variable, not a constant.
        /// </summary>
        [DispId(1745027075)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_TransparencyBasedOnValue([In, Out] ref bool p0) ;
        
        /// <summary>
        /// BorelineVisible reads the same property that setDrawBoreline's flag and this setter act
        /// on only as far as the component ties them; only the DispId pairing with the setter below
        /// is fixed here.
        /// </summary>
        [DispId(1745027074)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_BorelineVisible() ;
        
        /// <summary>
        /// Setter half of BorelineVisible; it shares its DispId with the getter above.
        /// </summary>
        [DispId(1745027074)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_BorelineVisible([In, Out] ref bool p0) ;
        
        /// <summary>
        /// <para>add a single point.</para>
        /// </summary>
        /// <param name="X">
        /// <para>A [in/out] double.</para>
        /// </param>
        /// <param name="Y">
        /// <para>A [in/out] double.</para>
        /// </param>
        /// <param name="Z">
        /// <para>A [in/out] double.</para>
        /// </param>
        /// <param name="dValue">
        /// <para>A [in/out] double.</para>
        /// </param>
        /// <param name="pointName">
        /// <para>A [in/out] string.</para>
        /// </param>
        [DispId(1610809354)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void addPoint([In, Out] ref double X, [In, Out] ref double Y, [In, Out] ref double Z, [In, Out] ref double dValue, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string pointName) ;
        
        /// <summary>
        /// <para>set a point group with the used specifing the x,y,z coordinates for the
        /// points.</para>
        /// </summary>
        /// <param name="X">
        /// <para>A [in/out] Array.</para>
        /// </param>
        /// <param name="Y">
        /// <para>A [in/out] Array.</para>
        /// </param>
        /// <param name="Z">
        /// <para>A [in/out] Array.</para>
        /// </param>
        /// <param name="Value">
        /// <para>A [in/out] Array.</para>
        /// </param>
        /// <param name="bTreatZAsDepth">
        /// <para>A [in/out] bool.</para>
        /// </param>
        [DispId(1610809355)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void addPoints([In, Out] ref Array X, [In, Out] ref Array Y, [In, Out] ref Array Z, [In, Out] ref Array Value, [In, Out] ref bool bTreatZAsDepth) ;
        
        /// <summary>
        /// <para>return a CDataPoint object which contains information about the data at a
        /// specific point.</para>
        /// </summary>
        /// <param name="Name">
        /// <para>A [in/out] string.</para>
        /// </param>
        /// <returns>
        /// <para>A CDataPoint.</para>
        /// </returns>
        [DispId(1610809356)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern CDataPoint getCDataPoint([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Name) ;
        
        /// <summary>
        /// Point size is an int in pixels; getter and setter share one DispId.
        /// </summary>
        [DispId(1745027072)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_pointsizePixels() ;
        
        /// <summary>
        /// The size is passed by reference, so a writable int variable is required.
        /// </summary>
        [DispId(1745027072)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_pointsizePixels([In, Out] ref int p0) ;
        
        /// <summary>
        /// <para>flag to turn on or off the boreline so that you at least know where it
        /// is.</para>
        /// </summary>
        /// <param name="inData">
        /// <para>A [in/out] bool.</para>
        /// </param>
        [DispId(1610809357)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void setDrawBoreline([In, Out] ref bool inData) ;
        
        /// <summary>
        /// <para>get the point information in a block.  only do this is you know what you
        /// are doing.  no extra memory will be allocated.</para>
        /// </summary>
        /// <returns>
        /// <para>An Array.</para>
        /// </returns>
        [DispId(1610809358)]
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern Array getAllPoints() ;
    }
}
