/*
 * Declares a managed wrapper for a COM lighting object in the ThreeD namespace. None of its
 * members has a managed body: each method is an extern InternalCall that the runtime forwards to
 * the underlying COM object, and the one event is wired through the connection-point source
 * interface named in the class attributes. A get_ and set_ method that share one DispId are the
 * two halves of a single COM property, and some of these properties are indexed by a light number
 * or by enum keys. Every parameter is a ref marked In and Out, so callers pass assignable
 * variables, and the values marshaled back after the call may differ from what was sent.
 */
namespace ThreeD
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using VBOpenGL;

    /// <summary>
    /// ComImport together with the Guid makes `new CLightingClass()` activate the COM coclass
    /// rather than build a managed object. ClassInterface((short)0) is ClassInterfaceType.None, so
    /// no class interface is generated and members are reached through the implemented interfaces.
    /// TypeLibType((short)2) is the FCanCreate flag. The ComSourceInterfaces string is a
    /// null-separated list of event interface names, ended by the double null.
    /// </summary>
    [ComImport, ClassInterface((short) 0), ComSourceInterfaces("ThreeD.__CLighting\0\0"), TypeLibType((short) 2), Guid("81221D31-ECF0-4ACC-AFAB-2FFB8D447A09")]
    public class CLightingClass : _CLighting, CLighting, __CLighting_Event, _ISerializable
    {
        /// <summary>
        /// Adding the first handler advises the COM object's connection point for the source
        /// interface, and removing handlers unadvises it. The handlers run when the COM side fires
        /// the event, not when managed setters are called, so no ordering against the setters below
        /// is declared here.
        /// </summary>
        public virtual extern event __CLighting_LightingPropertiesChangedEventHandler LightingPropertiesChanged;

        /// <summary>
        /// Returns a double straight from the COM object with no managed clamping. Any check of a
        /// user value against this limit has to be done by the caller before calling the matching
        /// setter.
        /// </summary>
        [DispId(0x6003001c), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double getMaximumMaterialShininess();
        [DispId(0x6003001e), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double getMaximumSpotLightExponent();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030040)]
        public virtual extern bool bAtLeastOneMaterialExceptEmissionPropertyTracksMaterial();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003002f)]
        public virtual extern bool bMaterialComponentIsEnabled([In, Out] ref enmMaterialPropertiesWithRGBA enmWhichMaterialComponent);
        [DispId(0x6003001f), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int IndexInComboBoxOfCurrentlySelectedPredefinedMaterial();
        [DispId(0x60030020), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void enableDisableLighting([In, Out] ref bool bEnable_ElseDisable);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030021)]
        public virtual extern void disableAllLighting();
        [DispId(0x60030022), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void enableLighting();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030030)]
        public virtual extern void EnableDisableMaterialComponent([In, Out] ref enmMaterialPropertiesWithRGBA enmWhichMaterialComponent, [In, Out] ref bool bEnableIsTrueElseDisable);
        /// <summary>
        /// The last parameter is optional with a default of -1, so a call that omits it sends -1
        /// for the light number. The enum and the bool come first and are both read back after the
        /// call.
        /// </summary>
        [DispId(0x60030031), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void EnableDisableLightingComponent([In, Out] ref enmLightingComponent enmWhichComponent, [In, Out] ref bool bEnableIsTrueElseDisable, [Optional, DefaultParameterValue(-1), In, Out] ref int WhichLight_NegativeForAll);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030039)]
        public virtual extern void setAttenuation_ConstantTerm([In, Out] ref double inData);
        [DispId(0x6003003a), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void setAttenuation_LinearTerm([In, Out] ref double inData);
        [DispId(0x6003003b), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void setAttenuation_QuadraticTerm([In, Out] ref double inData);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030023)]
        public virtual extern bool getIsLightingEnabled();
        /// <summary>
        /// Struct marshaling turns the returned VARIANT into an object whose runtime type depends
        /// on what the COM side put in it, so callers must cast or convert it. The enmRGBA argument
        /// selects the channel.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003002d)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object getGlobalAmbientTerm([In, Out] ref enmRGBA enmValue);
        /// <summary>
        /// The returned BSTR is converted to a managed string, and the runtime frees the native
        /// BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030027)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getLightCaption([In, Out] ref int WhichLight_0_to_7);
        /// <summary>
        /// The argument is marshaled as an IDispatch pointer, so the object passed must be
        /// reachable through IDispatch. The COM side works on it late-bound, and the ref lets it
        /// hand back a different reference.
        /// </summary>
        [DispId(0x60030024), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void LoadComboboxWithPredefinedMaterials([MarshalAs(UnmanagedType.IDispatch), In, Out] ref object objcmb);
        /// <summary>
        /// This method and loadProperties carry no DispId, so late-bound callers have no declared
        /// dispatch id for them. Early-bound calls through the interface are unaffected.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void saveProperties([MarshalAs(UnmanagedType.Interface), In, Out] ref CViewSaver CViewSaver);
        /// <summary>
        /// The CViewSaver reference is marshaled as an interface pointer in both directions, so the
        /// caller's variable can be replaced by the object returned from the COM side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void loadProperties([MarshalAs(UnmanagedType.Interface), In, Out] ref CViewSaver CViewSaver);
        /// <summary>
        /// Passes the CView3D as an interface pointer. This method and the next take the same
        /// argument but have separate dispatch ids.
        /// </summary>
        [DispId(0x60030028), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetLightPositionFromCView3D([MarshalAs(UnmanagedType.Interface), In, Out] ref CView3D CView3D);
        [DispId(0x60030029), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetLightPositionAndDirectionFromCView3D([MarshalAs(UnmanagedType.Interface), In, Out] ref CView3D CView3D);
        /// <summary>
        /// Shares DispId 0x6803000b with the setter below, making the pair one COM property. The
        /// GLfloat alias is carried only as type-library metadata, and the value is marshaled as a
        /// plain float.
        /// </summary>
        [DispId(0x6803000b), MethodImpl(MethodImplOptions.InternalCall)]
        [return: ComAliasName("VBOpenGL.GLfloat")]
        public virtual extern float get_materialShininess_NonNegative();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000b)]
        public virtual extern void set_materialShininess_NonNegative([In, Out, ComAliasName("VBOpenGL.GLfloat")] ref float p0);
        /// <summary>
        /// The getter and setter share one DispId, so they are the read and write sides of one
        /// property typed by enmPredefinedMaterial.
        /// </summary>
        [DispId(0x6803000f), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern enmPredefinedMaterial get_CurrentSelectedmaterialIfbUsematerial();
        [DispId(0x6803000f), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_CurrentSelectedmaterialIfbUsematerial([In, Out] ref enmPredefinedMaterial p0);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000a)]
        public virtual extern bool get_bEnableMaterialShininess();
        [DispId(0x6803000a), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_bEnableMaterialShininess([In, Out] ref bool p0);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030009)]
        public virtual extern enmShadingModel get_enmShadingModel();
        [DispId(0x68030009), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_enmShadingModel([In, Out] ref enmShadingModel p0);
        /// <summary>
        /// An indexed property: the getter takes the light number and the setter takes the same
        /// number followed by the new value. A get followed by a set with the same index therefore
        /// round-trips one slot.
        /// </summary>
        [DispId(0x68030008), MethodImpl(MethodImplOptions.InternalCall)]
        [return: ComAliasName("VBOpenGL.GLfloat")]
        public virtual extern float get_lightSpotCutOff_0_to_180([In, Out] ref int WhichLight_0_to_7);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030008)]
        public virtual extern void set_lightSpotCutOff_0_to_180([In, Out] ref int WhichLight_0_to_7, [In, Out, ComAliasName("VBOpenGL.GLfloat")] ref float p1);
        [DispId(0x68030007), MethodImpl(MethodImplOptions.InternalCall)]
        [return: ComAliasName("VBOpenGL.GLfloat")]
        public virtual extern float get_lightSpotexponent([In, Out] ref int WhichLight_0_to_7);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030007)]
        public virtual extern void set_lightSpotexponent([In, Out] ref int WhichLight_0_to_7, [In, Out, ComAliasName("VBOpenGL.GLfloat")] ref float p1);
        /// <summary>
        /// Indexed by two keys, the material component and the RGBA channel. For example, reading a
        /// component's alpha and then writing it back means passing both enums, in the same order,
        /// to the setter with the float last.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030006)]
        [return: ComAliasName("VBOpenGL.GLfloat")]
        public virtual extern float get_ValueForMaterialPropertyWithRGBA([In, Out] ref enmMaterialPropertiesWithRGBA enmWhichMaterialComponent, [In, Out] ref enmRGBA enmRGBA);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030006)]
        public virtual extern void set_ValueForMaterialPropertyWithRGBA([In, Out] ref enmMaterialPropertiesWithRGBA enmWhichMaterialComponent, [In, Out] ref enmRGBA enmRGBA, [In, Out, ComAliasName("VBOpenGL.GLfloat")] ref float p2);
        /// <summary>
        /// Sends three doubles by ref in red, green, blue order, which is the order the parameters
        /// are declared.
        /// </summary>
        [DispId(0x6003002e), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void setGlobalAmbientLightingInfo([In, Out] ref double Red_0_1, [In, Out] ref double Green_0_1, [In, Out] ref double Blue_0_1);
        /// <summary>
        /// Shares DispId 0x6803000e with set_bLightIsEnabled further down, so the two form one
        /// indexed property even though they are not declared next to each other.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000e)]
        public virtual extern bool get_bLightIsEnabled([In, Out] ref int WhichLight);
        [DispId(0x6803000d), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_bUsePredefinedMaterial();
        [DispId(0x6803000d), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_bUsePredefinedMaterial([In, Out] ref bool p0);
        [DispId(0x6803000e), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_bLightIsEnabled([In, Out] ref int WhichLight, [In, Out] ref bool p1);
        /// <summary>
        /// An indexed property keyed by a material component enum, paired with the setter that
        /// shares DispId 0x6803000c.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000c)]
        public virtual extern bool get_bTrackColorMaterial([In, Out] ref enmMaterialPropertiesWithRGBA enmMaterialPropertiesWithRGBA);
        [DispId(0x6803000c), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_bTrackColorMaterial([In, Out] ref enmMaterialPropertiesWithRGBA enmMaterialPropertiesWithRGBA, [In, Out] ref bool p1);
        [DispId(0x68030010), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_useGlobalAmbientTerm();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030010)]
        public virtual extern void set_useGlobalAmbientTerm([In, Out] ref bool p0);
        /// <summary>
        /// Each get_/set_ pair with a double value is one COM property under its shared DispId. The
        /// setters take the new value by ref, so the caller's variable can be rewritten on return.
        /// </summary>
        [DispId(0x68030011), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double get_material_notpreset_Shininess();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030011)]
        public virtual extern void set_material_notpreset_Shininess([In, Out] ref double p0);
        [DispId(0x68030012), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double get_material_notpreset_SpecularScaleFactor_0_1();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030012)]
        public virtual extern void set_material_notpreset_SpecularScaleFactor_0_1([In, Out] ref double p0);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030013)]
        public virtual extern double get_material_notpreset_AmbientScaleFactor_0_1();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030013)]
        public virtual extern void set_material_notpreset_AmbientScaleFactor_0_1([In, Out] ref double p0);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030014)]
        public virtual extern double get_material_notpreset_DiffusiveScaleFactor_0_1();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030014)]
        public virtual extern void set_material_notpreset_DiffusiveScaleFactor_0_1([In, Out] ref double p0);
        [DispId(0x68030015), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double get_material_notpreset_EmissionScaleFactor_0_1();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030015)]
        public virtual extern void set_material_notpreset_EmissionScaleFactor_0_1([In, Out] ref double p0);
        [DispId(0x68030016), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double get_material_notpreset_TransparencyValueIfNotBasedOnValue_0_1();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030016)]
        public virtual extern void set_material_notpreset_TransparencyValueIfNotBasedOnValue_0_1([In, Out] ref double p0);
        [DispId(0x68030017), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_material_notpreset_TransparencyBasedOnValue();
        [DispId(0x68030017), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_material_notpreset_TransparencyBasedOnValue([In, Out] ref bool p0);
        /// <summary>
        /// Neither this getter nor its setter declares a DispId. The string is marshaled as a BSTR
        /// in both directions, so a value written by the setter is exchanged with the COM side as a
        /// BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_extraPrefixForNextSaveLoad();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_extraPrefixForNextSaveLoad([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);
        [DispId(0x6003001d), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double getMaximumSpotLightWidth_Degrees();
        /// <summary>
        /// Shares DispId 0x68030004 with set_bFogEnabled, forming one boolean property.
        /// </summary>
        [DispId(0x68030004), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_bFogEnabled();
        [DispId(0x68030004), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_bFogEnabled([In, Out] ref bool p0);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030003)]
        public virtual extern enmFogKind get_enmFogModel();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030003)]
        public virtual extern void set_enmFogModel([In, Out] ref enmFogKind p0);
        /// <summary>
        /// A float property under DispId 0x68030002, marshaled through the GLfloat alias in both
        /// directions.
        /// </summary>
        [DispId(0x68030002), MethodImpl(MethodImplOptions.InternalCall)]
        [return: ComAliasName("VBOpenGL.GLfloat")]
        public virtual extern float get_FogDensity_Exp_andExp2_Only();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030002)]
        public virtual extern void set_FogDensity_Exp_andExp2_Only([In, Out, ComAliasName("VBOpenGL.GLfloat")] ref float p0);
        /// <summary>
        /// Takes red, green and blue as doubles by ref. The indexed get_/set_FogColorByRGBA pair
        /// below reads or writes one channel at a time as a float.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030037)]
        public virtual extern void setFogColor_SendRGB([In, Out] ref double Red_0_1, [In, Out] ref double Green_0_1, [In, Out] ref double Blue_0_1);
        /// <summary>
        /// Indexed by one enmRGBA channel. The setter takes the same channel first and the float
        /// value second.
        /// </summary>
        [DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall)]
        [return: ComAliasName("VBOpenGL.GLfloat")]
        public virtual extern float get_FogColorByRGBA([In, Out] ref enmRGBA enm);
        [DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_FogColorByRGBA([In, Out] ref enmRGBA enm, [In, Out, ComAliasName("VBOpenGL.GLfloat")] ref float p1);
        /// <summary>
        /// The getter and setter below share DispId 0x68030000 and expose one boolean property.
        /// </summary>
        [DispId(0x68030000), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_bUseLightModelLocalViewer();
        [DispId(0x68030000), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_bUseLightModelLocalViewer([In, Out] ref bool p0);
    }
}
