/*
 * Lets .NET code create a COM component and call it through EcoBenchmarkScreeningClass, by passing
 * arrays, numbers, strings and a DAO database to it and reading values back. Every member is an
 * extern stub with no managed body, so each call is forwarded through the COM interfaces the class
 * lists, and the component does the actual work. The class declares no fields, so whatever a
 * setter hands over is kept, if at all, by the component and read back through the matching
 * getter. Warning CS1591, about public members without XML documentation comments, is switched off
 * here and restored after the namespace.
 */
#pragma warning disable CS1591

namespace FSERAv5
{
    /// <summary>
    /// ComImport together with the Guid makes `new EcoBenchmarkScreeningClass()` create the COM
    /// object registered under that CLSID; if no such class is registered, construction throws a
    /// COMException instead of returning an object. TypeLibType value 2 is
    /// TypeLibTypeFlags.FCanCreate, which marks the class as creatable. ClassInterface value 0 is
    /// ClassInterfaceType.None, so .NET exposes no automatic class interface for it.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("FA759D0E-9C43-4579-AC13-4734A2901B5F")]
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute((short)2)]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute((short)0)]
    [global::System.Runtime.InteropServices.ComConversionLossAttribute()]
    public class EcoBenchmarkScreeningClass : global::FSERAv5._EcoBenchmarkScreening, global::FSERAv5.EcoBenchmarkScreening
    {
        
        // Methods
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027088)]
        public virtual extern void set_Detects([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array p0);
        
        /// <summary>
        /// This getter is the read side of Detects and shares DispId 1745027088 with set_Detects
        /// just above it. That shared DispId is how late-bound IDispatch callers see the two
        /// methods as a single property. The class declares no property, so C# code calls
        /// get_Detects and set_Detects directly.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027088)]
        public virtual extern global::System.Array get_Detects();
        
        /// <summary>
        /// Setters in this class take their value by ref with [In, Out], so the caller must pass an
        /// assignable variable, not a literal or an expression. For example, write `var a = values;
        /// obj.set_n(ref a);`. Because the value is marshalled in both directions, a may refer to a
        /// different array after the call.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027087)]
        public virtual extern void set_n([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array p0);
        
        /// <summary>
        /// This getter shares DispId 1745027087 with set_n, which pairs the two as the property n.
        /// None of these methods is marked PreserveSig, so a failure HRESULT from the component
        /// surfaces as a managed exception, usually a COMException. The caller never sees an
        /// HRESULT to inspect.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027087)]
        public virtual extern global::System.Array get_n();
        
        /// <summary>
        /// Means, UCL95s, MaxDetects, Variances, n and Detects all use the same ref System.Array
        /// setter shape. Nothing in these signatures ties their lengths or element order together.
        /// Any agreement the arrays need is enforced, if at all, by the component.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027086)]
        public virtual extern void set_Means([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array p0);
        
        /// <summary>
        /// This getter is the read side of Means, DispId 1745027086. The signature allows a null
        /// result, for example when the component holds no array. Guard against null before reading
        /// Length or calling GetValue.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027086)]
        public virtual extern global::System.Array get_Means();
        
        /// <summary>
        /// This setter is paired with get_UCL95s through DispId 1745027085. The C# signature lets
        /// the caller pass a null reference by ref. Whether the component accepts a null or empty
        /// array is decided on its side, and a rejection would arrive as an exception from this
        /// call.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027085)]
        public virtual extern void set_UCL95s([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array p0);
        
        /// <summary>
        /// Elements read through Array.GetValue come back as object, in whatever type the component
        /// stored. Check the type before casting to a numeric type, because an InvalidCastException
        /// at that point comes from the caller's cast and not from the component.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027085)]
        public virtual extern global::System.Array get_UCL95s();
        
        /// <summary>
        /// Like the other array setters, this one passes the array in and lets the component write
        /// back through the same reference. A caller that must keep its own array unchanged should
        /// pass a clone instead.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027084)]
        public virtual extern void set_MaxDetects([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array p0);
        
        /// <summary>
        /// This getter is paired with set_MaxDetects by DispId 1745027084. The setter returns
        /// nothing, so reading the value back right after setting it is the only way to see what
        /// the component actually kept.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027084)]
        public virtual extern global::System.Array get_MaxDetects();
        
        /// <summary>
        /// This setter is paired with get_Variances by DispId 1745027082. System.Array does not
        /// restrict the element type. An array whose element type COM cannot carry can fail in the
        /// interop layer before the component runs.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027082)]
        public virtual extern void set_Variances([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array p0);
        
        /// <summary>
        /// Arrays returned by the getters need not start at index zero. Loop from GetLowerBound(0)
        /// to GetUpperBound(0) rather than from 0 to Length - 1. For example, a one-dimensional
        /// array with bounds 1 to 3 has Length 3, yet GetValue(0) throws IndexOutOfRangeException.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027082)]
        public virtual extern global::System.Array get_Variances();
        
        /// <summary>
        /// The path comes back from the component as a COM BSTR, which the marshaller turns into a
        /// managed string. Getters take no arguments and return their value directly, so no
        /// temporary variable is needed to read a value.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027081)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string get_InstallationPath();
        
        /// <summary>
        /// DispId 1745027081 pairs this setter with get_InstallationPath. The ref BStr parameter
        /// requires a string variable, for example `string p = dir; obj.set_InstallationPath(ref
        /// p);`. After the call, p may hold a different string if the component writes back through
        /// it.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027081)]
        public virtual extern void set_InstallationPath([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out, global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string p0);
        
        /// <summary>
        /// This getter returns a plain 32-bit integer. The class defines no enumeration for it, so
        /// the meaning of each value belongs to the component. Treat the number as an opaque code
        /// and pass it back unchanged.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027080)]
        public virtual extern int get_WaterType();
        
        /// <summary>
        /// Because the int is taken by ref, `obj.set_WaterType(ref 1)` does not compile. Write `int
        /// w = 1; obj.set_WaterType(ref w);` instead. The component may change w during the call.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027080)]
        public virtual extern void set_WaterType([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref int p0);
        
        /// <summary>
        /// Hardness, pH, OrganicCarbonSediment and OrganicCarbonSoil are all double values with the
        /// same getter and setter shape, and each pair has its own DispId. Managed code applies no
        /// range check, so a NaN or a negative number reaches the component exactly as given.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027079)]
        public virtual extern double get_Hardness();
        
        /// <summary>
        /// Because the double is passed by ref, a property value or a method result cannot be
        /// handed in directly; copy it into a local first. DispId 1745027079 pairs this setter with
        /// get_Hardness.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027079)]
        public virtual extern void set_Hardness([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref double p0);
        
        /// <summary>
        /// This getter uses DispId 1745027078. It returns the double straight from the component,
        /// with no rounding or unit conversion on the managed side.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027078)]
        public virtual extern double get_pH();
        
        /// <summary>
        /// For example, `double ph = 7.2; obj.set_pH(ref ph);` sends 7.2 to the component. A later
        /// get_pH() returns whatever the component then reports, and ph itself may have been
        /// rewritten through the ref.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027078)]
        public virtual extern void set_pH([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref double p0);
        
        /// <summary>
        /// This getter uses DispId 1745027077. Managed code keeps no link between this value and
        /// OrganicCarbonSoil, so setting one of them does nothing to the other on this side.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027077)]
        public virtual extern double get_OrganicCarbonSediment();
        
        /// <summary>
        /// Pass a local double by reference to this setter. The component may write a different
        /// number back into that local before the call returns.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027077)]
        public virtual extern void set_OrganicCarbonSediment([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref double p0);
        
        /// <summary>
        /// DispId 1745027076 pairs this getter with set_OrganicCarbonSoil.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027076)]
        public virtual extern double get_OrganicCarbonSoil();
        
        /// <summary>
        /// This setter follows the same ref double pattern as the other numeric setters. The
        /// caller's local may change, and the component decides whether to accept the value.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027076)]
        public virtual extern void set_OrganicCarbonSoil([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref double p0);
        
        /// <summary>
        /// A concentrations array can also be handed straight to RetrieveBenchmarkRatios,
        /// RetrieveBenchmarkScreens and the Show methods through their adConcentrations parameter.
        /// These signatures do not say whether those methods also read this property, so passing
        /// the same array both ways keeps the two consistent.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027074)]
        public virtual extern global::System.Array get_Concentrations();
        
        /// <summary>
        /// DispId 1745027074 pairs this setter with get_Concentrations. The array is passed by ref,
        /// so after the call the caller's variable may refer to a different array.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027074)]
        public virtual extern void set_Concentrations([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array p0);
        
        /// <summary>
        /// This getter is the read side of SelectedAnalytes, DispId 1745027073. The three Show
        /// methods take their own asSelectedAnalytes array as a parameter. Nothing in this class
        /// copies this property into that parameter.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        public virtual extern global::System.Array get_SelectedAnalytes();
        
        /// <summary>
        /// Setting this array does not change any array a caller later passes to a Show method.
        /// Those methods receive their analytes through their own ref parameter.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        public virtual extern void set_SelectedAnalytes([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array p0);
        
        /// <summary>
        /// Most methods below take an alMediaType int by ref as a separate argument. Nothing in
        /// this class copies MediaType into it, so a caller that wants the two to agree must pass
        /// the same value to both.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        public virtual extern int get_MediaType();
        
        /// <summary>
        /// DispId 1745027072 pairs this setter with get_MediaType. As with WaterType, the caller
        /// passes a local int, and that local may have been changed by the component when the call
        /// returns.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialNameAttribute()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        public virtual extern void set_MediaType([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref int p0);
        
        /// <summary>
        /// This method takes only an int and two strings, with no database. All three are ref, so
        /// literals must go into locals first, and the component may change any of them, including
        /// both report strings.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809361)]
        public virtual extern void BrowseBenchmarkTables([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref int alMediaType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName);
        
        /// <summary>
        /// This method has exactly the same parameter list as BrowseBenchmarkTables and differs
        /// only by DispId 1610809362. Because both report parameters are strings, swapping the
        /// directory and the name still compiles.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809362)]
        public virtual extern void BrowseBenchmarkHistograms([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref int alMediaType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName);
        
        /// <summary>
        /// All three parameters are ref, and the method returns nothing. The only outputs the
        /// signature shows are therefore the ref arguments, so pass a variable for
        /// adBenchmarkRatios even if it starts as null, and read it after the call.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809363)]
        public virtual extern void RetrieveBenchmarkRatios([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref double adBenchmarkValue, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array adConcentrations, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array adBenchmarkRatios);
        
        /// <summary>
        /// This method differs from RetrieveBenchmarkRatios only in the name of its last parameter,
        /// abBenchmarkScreens, and in its DispId. Both arrays are typed System.Array, so the
        /// compiler cannot catch a caller passing the wrong array.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809364)]
        public virtual extern void RetrieveBenchmarkScreens([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref double adBenchmarkValue, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array adConcentrations, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array abBenchmarkScreens);
        
        /// <summary>
        /// The DAO.Database is passed by ref as a COM interface, so the component could hand a
        /// different Database object back through the same variable. abRetrieveCanceled is a ref
        /// bool, which COM marshals by default as a VARIANT_BOOL. Read its value after the call
        /// rather than relying on the value passed in.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809365)]
        public virtual extern void RetrieveBenchmarkType([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref global::DAO.Database adbDataBase, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref int alMediaType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array asBenchmarkType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref bool abRetrieveCanceled);
        
        /// <summary>
        /// This method has eight by-ref parameters: the database, the media type, two strings, a
        /// double and three bools, so one call needs eight locals. Passing the same bool local for
        /// both abBenchmarkExists and abBenchmarkChanged would alias them, and only one of the two
        /// flags could be read afterwards.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809366)]
        public virtual extern void RetrieveBenchmarkValue([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref global::DAO.Database adbDataBase, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref int alMediaType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asAnalyteName, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asBenchmarkType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref double adBenchmarkValue, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref bool abBenchmarkExists, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref bool abBenchmarkChanged, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref bool abRetrieveCanceled);
        
        /// <summary>
        /// This method shares its first five parameters with RetrieveBenchmarkValue but orders its
        /// flags differently. abRetrieveCanceled comes sixth here and last there, there is no
        /// abBenchmarkChanged, and abQueryForBenchmarkType and abShowMessages follow at the end.
        /// Since every flag is bool, a call copied from RetrieveBenchmarkValue in the old argument
        /// order still compiles.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809367)]
        public virtual extern void SADARetrieveBenchmarkValue([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref global::DAO.Database adbDataBase, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref int alMediaType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asAnalyteName, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asBenchmarkType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref double adBenchmarkValue, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref bool abRetrieveCanceled, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref bool abBenchmarkExists, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref bool abQueryForBenchmarkType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref bool abShowMessages);
        
        /// <summary>
        /// The first seven parameters match SADARetrieveBenchmarkValue. After them come
        /// adConcentrations and adBenchmarkRatios, and the list ends with abQueryForBenchmarkType;
        /// there is no abShowMessages. All ten arguments must line up exactly with the order shown.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809368)]
        public virtual extern void SADARetrieveBenchmarkRatios([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref global::DAO.Database adbDataBase, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref int alMediaType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asAnalyteName, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asBenchmarkType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref double adBenchmarkValue, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref bool abRetrieveCanceled, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref bool abBenchmarkExists, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array adConcentrations, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array adBenchmarkRatios, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref bool abQueryForBenchmarkType);
        
        /// <summary>
        /// This method matches SADARetrieveBenchmarkRatios parameter for parameter, except that the
        /// ninth array is abBenchmarkScreens. Its DispId is 1610809369, one above the ratios
        /// method.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809369)]
        public virtual extern void SADARetrieveBenchmarkScreens([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref global::DAO.Database adbDataBase, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref int alMediaType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asAnalyteName, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asBenchmarkType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref double adBenchmarkValue, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref bool abRetrieveCanceled, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref bool abBenchmarkExists, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array adConcentrations, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array abBenchmarkScreens, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref bool abQueryForBenchmarkType);
        
        /// <summary>
        /// The signature takes the database and the two report strings but carries no numeric
        /// inputs at all. The only managed entry points for numbers such as hardness or pH in this
        /// class are the property setters above.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809370)]
        public virtual extern void SetPhysicalParameters([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref global::DAO.Database adbDataBase, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName);
        
        /// <summary>
        /// Unlike BrowseBenchmarkHistograms, this method takes the database first. It also takes an
        /// asAnalyte array between the media type and the report strings, and all five parameters
        /// are by ref.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809371)]
        public virtual extern void ShowBenchmarkHistogram([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref global::DAO.Database adbDataBase, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref int alMediaType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array asAnalyte, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName);
        
        /// <summary>
        /// ShowBenchmarkRatios, ShowBenchmarkScreens and ShowBenchmarkValues have identical
        /// ten-parameter lists and differ only by DispId. Here the database comes eighth, after six
        /// arrays, not first as in the Retrieve and SADA methods. The six arrays are untyped, so
        /// swapping two of them, such as adDataValues and alDetectFlags, compiles and is caught, if
        /// at all, only by the component.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809372)]
        public virtual extern void ShowBenchmarkRatios([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref int alMediaType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array asSelectedAnalytes, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array adConcentrations, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array alContaminantRecordFirstPositions, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array asContaminants, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array adDataValues, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array alDetectFlags, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref global::DAO.Database adbDataBase, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName);
        
        /// <summary>
        /// alContaminantRecordFirstPositions is passed together with asContaminants, adDataValues
        /// and alDetectFlags. The signature fixes no length relation between these arrays, so any
        /// rule linking them is kept by the caller and the component. The array arguments are by
        /// ref and may come back changed.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809373)]
        public virtual extern void ShowBenchmarkScreens([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref int alMediaType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array asSelectedAnalytes, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array adConcentrations, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array alContaminantRecordFirstPositions, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array asContaminants, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array adDataValues, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array alDetectFlags, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref global::DAO.Database adbDataBase, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName);
        
        /// <summary>
        /// This is the last of the three Show methods, with DispId 1610809374. Like the others it
        /// returns nothing. The report strings are by ref, so the caller's directory and name
        /// variables may change during the call and should be re-read before they are reused for a
        /// later call.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809374)]
        public virtual extern void ShowBenchmarkValues([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref int alMediaType, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array asSelectedAnalytes, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array adConcentrations, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array alContaminantRecordFirstPositions, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array asContaminants, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array adDataValues, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] ref global::System.Array alDetectFlags, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref global::DAO.Database adbDataBase, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.Out] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName);
    }
}
#pragma warning restore CS1591
