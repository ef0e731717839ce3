/*
 * Declares the COM interface through which .NET code drives a set of axes. Callers pick an axis
 * with an enmWhichDimension value and read or write its title, range, tick count, number display
 * and color. Lookup and closest-to-viewpoint queries hand back clsAxis objects. Other COM types
 * come in as arguments: a clsCube to copy settings from, a cls3DPoint or pixel pair as a
 * viewpoint, and a clsNorthArrow held as a read-write property. Nothing here runs in .NET; every
 * call is forwarded to the COM object, so all behaviour, state and call-order rules live in that
 * component.
 */
namespace ThreeD
{
    using System;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    using Variant = System.Object;
    using IDispatch = System.Object;
    
    
    /// <summary>
    /// ComImport means instances always come from COM and are never built in .NET. A cast to this
    /// interface succeeds only if the object answers QueryInterface for the GUID below, so that
    /// GUID must match the one the component registers. The interface is treated as dual, so calls
    /// bind to COM slots by declaration order. Reordering, inserting or removing members would
    /// route calls to the wrong implementation.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4304)))]
    [System.Runtime.InteropServices.GuidAttribute("5C4B1C35-ADAE-4C93-A11C-AA6E9791837C")]
    public interface _clsAxesForCube
    {
        
        /// <summary>
        /// Like most members here, the string goes by ref with In and Out. It is marshaled to COM
        /// as a BSTR and copied back afterwards, so the caller's variable may hold a different
        /// string on return.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809362)]
        void setUpForLoadSave(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string PREFIX) ;
        
        /// <summary>
        /// get_NorthArrow and set_NorthArrow share DispId 1745027088, which is how COM pairs a
        /// getter with a setter. Late-bound callers therefore see one NorthArrow property. The
        /// object crosses as an interface pointer, and a null pointer arrives as null.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027088)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        clsNorthArrow get_NorthArrow() ;
        
        /// <summary>
        /// Because the setter takes the reference by ref with In and Out, the implementation can
        /// replace the caller's variable. After the call, don't assume it still points at the
        /// object passed in.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027088)]
        void set_NorthArrow([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref clsNorthArrow p0) ;
        
        /// <summary>
        /// The returned BSTR is converted to a .NET string by the marshaler. The dimension argument
        /// is also passed by ref, so even this getter can rewrite the caller's enm variable.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809365)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string getAxisTitle([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enm) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809366)]
        void SetAxisTitle(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enm, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string strValue) ;
        
        /// <summary>
        /// Unlike its neighbours, this setter takes a plain In bool by value. Nothing is copied
        /// back to the caller.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809367)]
        void setbShowClosestAxesOnlyDoNotRaiseEvent([System.Runtime.InteropServices.In] bool vData) ;
        
        /// <summary>
        /// Selects an axis by two coordinates: a dimension and an int member index. No range check
        /// happens in this declaration. An out-of-range index gets whatever handling the COM
        /// implementation gives it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809368)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ThreeD.clsAxis getAxis(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhichDimension, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref int Member_1_to_4) ;
        
        /// <summary>
        /// Every interface-returning member can yield null when the implementation returns no
        /// object. Test this result before dereferencing it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809369)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ThreeD.clsAxis GetMemberbyOpenGLName_ReturnNothingIfNotThere([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref int longOpenGLName) ;
        
        /// <summary>
        /// Minimum and maximum are written by separate calls. Nothing in this declaration keeps the
        /// minimum below the maximum, so any ordering rule must come from the caller or the
        /// implementation.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809371)]
        void setAxisMinimum(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhichAxis, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double dValue) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809372)]
        void setAxisMaximum(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhichAxis, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double dValue) ;
        
        /// <summary>
        /// These include-number settings use separate set and get methods with their own DispIds
        /// rather than one shared DispId. Late-bound callers see them as methods, not a property.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809373)]
        void setIncludeNumberonAxisAtZMin(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhichAxis, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref bool bIncludeorNot) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809374)]
        bool getIncludeNumberonAxisAtZMin([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhichAxis) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809375)]
        void setIncludeNumberonAxisAtZMax(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhichAxis, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref bool bIncludeorNot) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809376)]
        bool getIncludeNumberonAxisAtZMax([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhichAxis) ;
        
        /// <summary>
        /// The @ prefix is C# syntax that allows the keyword bool as a parameter name. It has no
        /// effect on marshaling.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809377)]
        void setAxisMemberInclude(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhichAxis, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref int Member_1_to_4, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref bool @bool) ;
        
        /// <summary>
        /// Tick counts travel as 32-bit ints on both set and get. The declaration does not limit
        /// their range or sign.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809378)]
        void setAxisNumberTicks(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhichAxis, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref int newNumberTicks) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809379)]
        int getAxisNumberTicks([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhichAxis) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809380)]
        double getAxisMaximum([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhichAxis) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809381)]
        double getAxisMinimum([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhichAxis) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809382)]
        double getAxisLength([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhichAxis) ;
        
        /// <summary>
        /// Takes and returns nothing, so it can only act on state the COM object already holds.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809383)]
        void UpdateDrawNumbersBasedonDrawnLastTime() ;
        
        /// <summary>
        /// EnableorDisableDrawingNumbers and bIsDrawingNumbers act as a setter and getter pair.
        /// They are declared as two methods with consecutive DispIds, not as one COM property.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809384)]
        void EnableorDisableDrawingNumbers(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhichAxis, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref bool bEnable) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809385)]
        bool bIsDrawingNumbers([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhichAxis) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809386)]
        void SetColorofSubAxes() ;
        
        /// <summary>
        /// The second parameter is Optional with a recorded default of false, so COM and late-bound
        /// callers may omit it. The cube is passed by ref as an interface pointer, so the caller's
        /// variable can come back pointing at a different object.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809387)]
        void SetThingsUpUsingClsCube(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref ThreeD.clsCube clsCubeToSetPropertiesFrom, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(false)] ref bool bDrawNoNumbersYet) ;
        
        /// <summary>
        /// All six bounds and the flag go by ref with In and Out. After the call, each caller
        /// variable holds whatever value the implementation left in it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809388)]
        void upDateAxes(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double xMin, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double xMax, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double yMin, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double yMax, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double zMin, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double zMax, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref bool bUpdateNonMinMaxToDefault) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809389)]
        void updateAxesNonMinMaxToDefault() ;
        
        /// <summary>
        /// Takes the viewpoint as two int screen coordinates. The next method takes the same input
        /// as a cls3DPoint instead, for callers that already hold a 3D point.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809390)]
        void UpdateClosestAxestoViewpoint(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref int Viewpoint_XScreen_Pixels, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref int Viewpoint_YScreen_Pixels) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809391)]
        void UpdateClosestAxestoViewpoint_SendPoint([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref ThreeD.cls3DPoint clsViewPoint3D) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809392)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ThreeD.clsAxis clsAxisClosestAxistoAxisBeingShown(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref ThreeD.clsAxis clsAxis, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhichAxisclsAxisIs) ;
        
        /// <summary>
        /// Returns enmDimension, a different enum from the enmWhichDimension used to select axes
        /// elsewhere. Its type matches the letter-height property below, so don't cast blindly
        /// between the two enums.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809393)]
        ThreeD.enmDimension enmWhichDimensionHasLongestAxisAfterScaling(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double dScaleX, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double dScaleY, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double dScaleZ) ;
        
        /// <summary>
        /// Colour can be given as four doubles here or as one int in SetColorPassLongColor. The
        /// declaration does not define how that int is packed; the implementation decides.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809395)]
        void SetColor(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double Red_0_1, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double Green_0_1, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double Blue_0_1, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double alpha_0_1) ;
        
        /// <summary>
        /// The third parameter is Optional with a recorded default of true. That is the opposite of
        /// the flag default in SetThingsUpUsingClsCube, so check which default applies when
        /// omitting it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809396)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ThreeD.clsAxis ClsAxisClosestAxistoViewPoint_SetsClosestPropertyToo(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmWhichDimension enmWhich, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref ThreeD.cls3DPoint clsViewPoint3D, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(true)] ref bool bSetDrawNumbersPropertyIfClosest) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809397)]
        void SetColorPassLongColor([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref int LongColor) ;
        
        /// <summary>
        /// Each getter and setter pair below shares one DispId (1745027073 here, 1745027072 for the
        /// bool), making each a single property to late-bound callers. Their setters still take the
        /// value by ref with In and Out.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        ThreeD.enmDimension get_enmWhichAxisToUseInDeterminingLetterHeightandWidthIfNotUseLongestOptionSet() ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        void set_enmWhichAxisToUseInDeterminingLetterHeightandWidthIfNotUseLongestOptionSet([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref ThreeD.enmDimension p0) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        bool get_bUseLongestAxis_AfterScaling_ForLetterHeightandWidthCalculation() ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        void set_bUseLongestAxis_AfterScaling_ForLetterHeightandWidthCalculation([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref bool p0) ;
    }
}
