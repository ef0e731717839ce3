/*
 * Wraps a creatable COM object that keeps axis settings for a cube and raises three events through
 * the __clsAxesForCube source interface. As with the point wrapper, every member is an extern call
 * that the runtime forwards to COM, and no field is declared here. Settings such as axis minimum,
 * maximum, tick count, titles and colour therefore live inside the COM object, and reads return
 * whatever it last stored. Most methods pick the axis with an enmWhichDimension passed by
 * reference. Three get_/set_ pairs share a DispId each, which is how COM exposes a property's
 * getter and setter. Saving and loading go through a CViewSaver supplied by the caller.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ThreeD
{
    /// <summary>
    /// FCanCreate marks the class as creatable with new. ComSourceInterfaces names the event
    /// interface, in a null-terminated list, that the runtime sinks so the events below can be
    /// subscribed.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComSourceInterfaces("ThreeD.__clsAxesForCube\0\0")]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("44E55A85-660C-49B2-8AB0-B42A70819485")]
    public class clsAxesForCubeClass : _clsAxesForCube, clsAxesForCube, __clsAxesForCube_Event, _ISerializable
    {
        /// <summary>
        /// Adding a handler to any of these three events connects it to the COM object's connection
        /// point through the source interface. The handler then runs whenever the COM object fires
        /// the event.
        /// </summary>
        public virtual extern event __clsAxesForCube_DrawingNumbersOptionsChangedEventHandler DrawingNumbersOptionsChanged;
        public virtual extern event __clsAxesForCube_NorthArrowOptionsChangedEventHandler NorthArrowOptionsChanged;
        public virtual extern event __clsAxesForCube_NewCubeSetEventHandler NewCubeSet;

        /// <summary>
        /// PREFIX travels as an in/out BStr, so a string the COM side assigns replaces the caller's
        /// variable after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809362)]
        public virtual extern void setUpForLoadSave([In, Out, MarshalAs(UnmanagedType.BStr)] ref string PREFIX);

        /// <summary>
        /// get_NorthArrow and set_NorthArrow share DispId 1745027088, forming one COM property that
        /// reads and replaces the north-arrow object.
        /// </summary>
        [DispId(1745027088)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern clsNorthArrow get_NorthArrow();

        /// <summary>
        /// The setter takes the new object by reference, so the caller must hold it in a
        /// clsNorthArrow variable.
        /// </summary>
        [DispId(1745027088)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void set_NorthArrow([In, Out, MarshalAs(UnmanagedType.Interface)] ref clsNorthArrow p0);

        /// <summary>
        /// The result depends on which enmWhichDimension value is sent; the enum is passed by
        /// reference, so the COM side may also change the caller's copy.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809365)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getAxisTitle([In, Out] ref enmWhichDimension enm);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809366)]
        public virtual extern void SetAxisTitle([In, Out] ref enmWhichDimension enm, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string strValue);

        /// <summary>
        /// This is the only parameter in the class passed by value ([In] bool), so a literal true
        /// or false can be passed directly.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809367)]
        public virtual extern void setbShowClosestAxesOnlyDoNotRaiseEvent([In] bool vData);

        /// <summary>
        /// The name Member_1_to_4 gives the intended range. This wrapper does no range check, so
        /// any validation happens on the COM side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809368)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern clsAxis getAxis([In, Out] ref enmWhichDimension enmWhichDimension, [In, Out] ref int Member_1_to_4);

        /// <summary>
        /// longOpenGLName is an int matched against the axes. Callers should be ready for a null
        /// result, because a null interface pointer from the COM side marshals to null.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809369)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern clsAxis GetMemberbyOpenGLName_ReturnNothingIfNotThere([In, Out] ref int longOpenGLName);

        /// <summary>
        /// Minimum and maximum are set by separate calls. The matching getters, getAxisMinimum and
        /// getAxisMaximum, further down return what the COM object holds.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809371)]
        public virtual extern void setAxisMinimum([In, Out] ref enmWhichDimension enmWhichAxis, [In, Out] ref double dValue);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809372)]
        public virtual extern void setAxisMaximum([In, Out] ref enmWhichDimension enmWhichAxis, [In, Out] ref double dValue);

        /// <summary>
        /// ZMin and ZMax each have their own set/get pair per dimension, so the two flags are
        /// stored independently.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809373)]
        public virtual extern void setIncludeNumberonAxisAtZMin([In, Out] ref enmWhichDimension enmWhichAxis, [In, Out] ref bool bIncludeorNot);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809374)]
        public virtual extern bool getIncludeNumberonAxisAtZMin([In, Out] ref enmWhichDimension enmWhichAxis);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809375)]
        public virtual extern void setIncludeNumberonAxisAtZMax([In, Out] ref enmWhichDimension enmWhichAxis, [In, Out] ref bool bIncludeorNot);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809376)]
        public virtual extern bool getIncludeNumberonAxisAtZMax([In, Out] ref enmWhichDimension enmWhichAxis);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809377)]
        public virtual extern void setAxisMemberInclude([In, Out] ref enmWhichDimension enmWhichAxis, [In, Out] ref int Member_1_to_4, [In, Out] ref bool @bool);

        /// <summary>
        /// newNumberTicks is sent as a ref int, and getAxisNumberTicks reads the stored count back
        /// for the same dimension.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809378)]
        public virtual extern void setAxisNumberTicks([In, Out] ref enmWhichDimension enmWhichAxis, [In, Out] ref int newNumberTicks);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809379)]
        public virtual extern int getAxisNumberTicks([In, Out] ref enmWhichDimension enmWhichAxis);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809380)]
        public virtual extern double getAxisMaximum([In, Out] ref enmWhichDimension enmWhichAxis);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809381)]
        public virtual extern double getAxisMinimum([In, Out] ref enmWhichDimension enmWhichAxis);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809382)]
        public virtual extern double getAxisLength([In, Out] ref enmWhichDimension enmWhichAxis);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809383)]
        public virtual extern void UpdateDrawNumbersBasedonDrawnLastTime();

        /// <summary>
        /// Drawing of numbers is switched per dimension here and queried with bIsDrawingNumbers,
        /// which takes the same enum.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809384)]
        public virtual extern void EnableorDisableDrawingNumbers([In, Out] ref enmWhichDimension enmWhichAxis, [In, Out] ref bool bEnable);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809385)]
        public virtual extern bool bIsDrawingNumbers([In, Out] ref enmWhichDimension enmWhichAxis);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809386)]
        public virtual extern void SetColorofSubAxes();

        /// <summary>
        /// bDrawNoNumbersYet is marked optional with a default of false. Because this is a
        /// ComImport type, C# lets callers leave out both the argument and the ref keyword.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809387)]
        public virtual extern void SetThingsUpUsingClsCube([In, Out, MarshalAs(UnmanagedType.Interface)] ref clsCube clsCubeToSetPropertiesFrom, [In, Out, Optional, DefaultParameterValue(false)] ref bool bDrawNoNumbersYet);

        /// <summary>
        /// All six bounds and the flag are in/out refs, so each must be a separate variable, and
        /// the COM side may write new values into any of them.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809388)]
        public virtual extern void upDateAxes([In, Out] ref double xMin, [In, Out] ref double xMax, [In, Out] ref double yMin, [In, Out] ref double yMax, [In, Out] ref double zMin, [In, Out] ref double zMax, [In, Out] ref bool bUpdateNonMinMaxToDefault);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809389)]
        public virtual extern void updateAxesNonMinMaxToDefault();

        /// <summary>
        /// Two forms of the viewpoint update exist: one takes screen pixel coordinates as ints, the
        /// other a cls3DPoint in 3D.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809390)]
        public virtual extern void UpdateClosestAxestoViewpoint([In, Out] ref int Viewpoint_XScreen_Pixels, [In, Out] ref int Viewpoint_YScreen_Pixels);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809391)]
        public virtual extern void UpdateClosestAxestoViewpoint_SendPoint([In, Out, MarshalAs(UnmanagedType.Interface)] ref cls3DPoint clsViewPoint3D);

        /// <summary>
        /// The parameter named clsAxis shares its name with its type. The dimension argument tells
        /// the COM side which dimension that axis belongs to.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809392)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern clsAxis clsAxisClosestAxistoAxisBeingShown([In, Out, MarshalAs(UnmanagedType.Interface)] ref clsAxis clsAxis, [In, Out] ref enmWhichDimension enmWhichAxisclsAxisIs);

        /// <summary>
        /// The result is an enmDimension, a different enum from the enmWhichDimension used as input
        /// elsewhere, so values cannot be passed between them without conversion.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809393)]
        public virtual extern enmDimension enmWhichDimensionHasLongestAxisAfterScaling([In, Out] ref double dScaleX, [In, Out] ref double dScaleY, [In, Out] ref double dScaleZ);

        /// <summary>
        /// The names give a 0 to 1 range for each channel, including alpha. No check is made in
        /// this wrapper.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809395)]
        public virtual extern void SetColor([In, Out] ref double Red_0_1, [In, Out] ref double Green_0_1, [In, Out] ref double Blue_0_1, [In, Out] ref double alpha_0_1);

        /// <summary>
        /// bSetDrawNumbersPropertyIfClosest defaults to true when omitted, unlike the optional flag
        /// of SetThingsUpUsingClsCube, which defaults to false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809396)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern clsAxis ClsAxisClosestAxistoViewPoint_SetsClosestPropertyToo([In, Out] ref enmWhichDimension enmWhich, [In, Out, MarshalAs(UnmanagedType.Interface)] ref cls3DPoint clsViewPoint3D, [In, Out, Optional, DefaultParameterValue(true)] ref bool bSetDrawNumbersPropertyIfClosest);

        /// <summary>
        /// The colour arrives as one int instead of the four doubles that SetColor takes.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809397)]
        public virtual extern void SetColorPassLongColor([In, Out] ref int LongColor);

        /// <summary>
        /// This getter and setter share DispId 1745027073 and form one property of type
        /// enmDimension.
        /// </summary>
        [DispId(1745027073)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern enmDimension get_enmWhichAxisToUseInDeterminingLetterHeightandWidthIfNotUseLongestOptionSet();

        [DispId(1745027073)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void set_enmWhichAxisToUseInDeterminingLetterHeightandWidthIfNotUseLongestOptionSet([In, Out] ref enmDimension p0);

        /// <summary>
        /// This bool property pair shares DispId 1745027072; its setter takes the value by ref.
        /// </summary>
        [DispId(1745027072)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern bool get_bUseLongestAxis_AfterScaling_ForLetterHeightandWidthCalculation();

        [DispId(1745027072)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void set_bUseLongestAxis_AfterScaling_ForLetterHeightandWidthCalculation([In, Out] ref bool p0);

        /// <summary>
        /// saveProperties and loadProperties carry no DispId attribute. The CViewSaver is passed by
        /// reference as an interface, so the COM side could replace the caller's reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void saveProperties([In, Out, MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void loadProperties([In, Out, MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);

        /// <summary>
        /// Unlike the other three get_/set_ pairs, the extraPrefixForNextSaveLoad accessors have no
        /// DispId attribute. The string crosses as a BStr in both directions.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_extraPrefixForNextSaveLoad();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void set_extraPrefixForNextSaveLoad([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);
    }
}
