/*
 * Declares the COM view of a lighting object, so managed code can drive material, light, shading
 * and fog settings that live in a COM server. Each call is marshaled by the runtime's interop
 * layer to the server, which holds all the state. Getter and setter pairs share one DispId: get_
 * returns the value, and set_ takes the new value as the last by-ref argument, after any index
 * arguments.
 */
namespace ThreeD
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using ThreeD;
    using VBOpenGL;

    /// <summary>
    /// With no InterfaceType given, the runtime treats this interface as dual, so early-bound calls
    /// map to vtable slots in declaration order. Reordering, inserting or removing members would
    /// route calls to the wrong server method. The Guid must match the interface identifier the
    /// server answers to.
    /// </summary>
    [ComImport, Guid("385AA058-C293-4E40-94DC-FE302496347C"), TypeLibType((short) 0x10d0)]
    public interface _CLighting
    {
        /// <summary>
        /// These three getters take no arguments and return limits as doubles. The signatures bound
        /// nothing themselves, so callers that clamp shininess, spot width or spot exponent can
        /// read them first.
        /// </summary>
        [DispId(1610809372)]
        double getMaximumMaterialShininess();
        [DispId(1610809373)]
        double getMaximumSpotLightWidth_Degrees();
        [DispId(1610809374)]
        double getMaximumSpotLightExponent();
        /// <summary>
        /// A get/set pair that shares DispId 1745027095 forms one automation property. Late-bound
        /// callers reach both halves through that id, told apart by invoke kind, while early-bound
        /// calls use two separate vtable slots.
        /// </summary>
        [DispId(1745027095)]
        bool get_material_notpreset_TransparencyBasedOnValue();
        /// <summary>
        /// The new value is passed by ref as a pointer, so C# callers must supply a variable rather
        /// than a literal. In COM interfaces, bool marshals as VARIANT_BOOL by default.
        /// </summary>
        [DispId(1745027095)]
        void set_material_notpreset_TransparencyBasedOnValue(ref bool p0);
        [DispId(1745027094)]
        double get_material_notpreset_TransparencyValueIfNotBasedOnValue_0_1();
        [DispId(1745027094)]
        void set_material_notpreset_TransparencyValueIfNotBasedOnValue_0_1(ref double p0);
        [DispId(1745027093)]
        double get_material_notpreset_EmissionScaleFactor_0_1();
        [DispId(1745027093)]
        void set_material_notpreset_EmissionScaleFactor_0_1(ref double p0);
        [DispId(1745027092)]
        double get_material_notpreset_DiffusiveScaleFactor_0_1();
        [DispId(1745027092)]
        void set_material_notpreset_DiffusiveScaleFactor_0_1(ref double p0);
        [DispId(1745027091)]
        double get_material_notpreset_AmbientScaleFactor_0_1();
        [DispId(1745027091)]
        void set_material_notpreset_AmbientScaleFactor_0_1(ref double p0);
        [DispId(1745027090)]
        double get_material_notpreset_SpecularScaleFactor_0_1();
        [DispId(1745027090)]
        void set_material_notpreset_SpecularScaleFactor_0_1(ref double p0);
        [DispId(1745027089)]
        double get_material_notpreset_Shininess();
        [DispId(1745027089)]
        void set_material_notpreset_Shininess(ref double p0);
        [DispId(1745027088)]
        bool get_useGlobalAmbientTerm();
        [DispId(1745027088)]
        void set_useGlobalAmbientTerm(ref bool p0);
        [DispId(1610809375)]
        int IndexInComboBoxOfCurrentlySelectedPredefinedMaterial();
        /// <summary>
        /// enableDisableLighting takes one flag, while disableAllLighting and enableLighting take
        /// none. getIsLightingEnabled reads the resulting state back from the server.
        /// </summary>
        [DispId(1610809376)]
        void enableDisableLighting(ref bool bEnable_ElseDisable);
        [DispId(1610809377)]
        void disableAllLighting();
        [DispId(1610809378)]
        void enableLighting();
        [DispId(1610809379)]
        bool getIsLightingEnabled();
        /// <summary>
        /// The combo box travels as an in/out IDispatch reference, so any automation object can be
        /// passed, and the server may hand back a different object in the same variable.
        /// </summary>
        [DispId(1610809380)]
        void LoadComboboxWithPredefinedMaterials([MarshalAs(UnmanagedType.IDispatch), In, Out] ref object objcmb);

        // -- PropertyGet
        [DispId(1745027087)]
        enmPredefinedMaterial get_CurrentSelectedmaterialIfbUsematerial();
        // -- PropertyLet
        [DispId(1745027087)]
        void set_CurrentSelectedmaterialIfbUsematerial(ref enmPredefinedMaterial p0);

        // -- PropertyGet
        [DispId(1745027086)]
        bool get_bLightIsEnabled(ref int WhichLight);
        // -- PropertyGet
        [DispId(1745027085)]
        bool get_bUsePredefinedMaterial();
        // -- PropertyLet
        [DispId(1745027085)]
        void set_bUsePredefinedMaterial(ref bool p0);
        // -- PropertyLet
        [DispId(1745027086)]
        void set_bLightIsEnabled(ref int WhichLight, ref bool p1);
        // -- PropertyGet
        [DispId(1745027084)]
        bool get_bTrackColorMaterial(ref enmMaterialPropertiesWithRGBA enmMaterialPropertiesWithRGBA);
        // -- PropertyLet
        [DispId(1745027084)]
        void set_bTrackColorMaterial(ref enmMaterialPropertiesWithRGBA enmMaterialPropertiesWithRGBA, ref bool p1);
        // -- PropertyGet
        [DispId(1745027083)]
        [return: ComAliasName("VBOpenGL.GLfloat")]
        float get_materialShininess_NonNegative();
        // -- PropertyLet
        [DispId(1745027083)]
        void set_materialShininess_NonNegative([ComAliasName("VBOpenGL.GLfloat"), In, Out] ref float p0);

        // -- PropertyGet
        [DispId(1745027082)]
        bool get_bEnableMaterialShininess();
        // -- PropertyLet
        [DispId(1745027082)]
        void set_bEnableMaterialShininess(ref bool p0);
        // -- PropertyGet
        [DispId(1745027081)]
        enmShadingModel get_enmShadingModel();
        // -- PropertyLet
        [DispId(1745027081)]
        void set_enmShadingModel(ref enmShadingModel p0);

        // -- PropertyGet
        [DispId(1745027080)]
        [return: ComAliasName("VBOpenGL.GLfloat")]
        float get_lightSpotCutOff_0_to_180(ref int WhichLight_0_to_7);
        // -- PropertyLet
        [DispId(1745027080)]
        void set_lightSpotCutOff_0_to_180(ref int WhichLight_0_to_7, [ComAliasName("VBOpenGL.GLfloat"), In, Out] ref float p1);
        // -- PropertyGet
        [DispId(1745027079)]
        [return: ComAliasName("VBOpenGL.GLfloat")]
        float get_lightSpotexponent(ref int WhichLight_0_to_7);
        // -- PropertyLet
        [DispId(1745027079)]
        void set_lightSpotexponent(ref int WhichLight_0_to_7, [ComAliasName("VBOpenGL.GLfloat"), In, Out] ref float p1);
        /// <summary>
        /// The caption comes back as a BSTR, which the interop layer copies into a managed string
        /// and frees.
        /// </summary>
        [DispId(1610809383)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getLightCaption(ref int WhichLight_0_to_7);
        /// <summary>
        /// Both this setter and the one below receive the view as an in/out interface pointer.
        /// Neither takes a light index, so which lights are affected is decided by the server.
        /// </summary>
        [DispId(1610809384)]
        void SetLightPositionFromCView3D([MarshalAs(UnmanagedType.Interface), In, Out] ref CView3D CView3D);
        [DispId(1610809385)]
        void SetLightPositionAndDirectionFromCView3D([MarshalAs(UnmanagedType.Interface), In, Out] ref CView3D CView3D);
        /// <summary>
        /// The result is marshaled as a VARIANT, so it arrives boxed and the caller casts it to
        /// whatever type the server stored. Each call requests one enmRGBA component.
        /// </summary>
        [DispId(1610809389)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object getGlobalAmbientTerm(ref enmRGBA enmValue);
        /// <summary>
        /// Ambient colour is written as three doubles in one call but read back one component at a
        /// time through getGlobalAmbientTerm. This setter has no alpha argument.
        /// </summary>
        [DispId(1610809390)]
        void setGlobalAmbientLightingInfo(ref double Red_0_1, ref double Green_0_1, ref double Blue_0_1);
        // -- PropertyGet
        [DispId(1745027078)]
        [return: ComAliasName("VBOpenGL.GLfloat")]
        float get_ValueForMaterialPropertyWithRGBA(ref enmMaterialPropertiesWithRGBA enmWhichMaterialComponent, ref enmRGBA enmRGBA);
        // -- PropertyLet
        [DispId(1745027078)]
        void set_ValueForMaterialPropertyWithRGBA(ref enmMaterialPropertiesWithRGBA enmWhichMaterialComponent, ref enmRGBA enmRGBA, [ComAliasName("VBOpenGL.GLfloat"), In, Out] ref float p2);
        [DispId(1610809391)]
        bool bMaterialComponentIsEnabled(ref enmMaterialPropertiesWithRGBA enmWhichMaterialComponent);
        [DispId(1610809392)]
        void EnableDisableMaterialComponent(ref enmMaterialPropertiesWithRGBA enmWhichMaterialComponent, ref bool bEnableIsTrueElseDisable);
        /// <summary>
        /// WhichLight_NegativeForAll is optional with a default of -1, so a caller that omits it
        /// passes -1. Because the parameter is by ref, a caller who does pass it supplies a
        /// variable.
        /// </summary>
        [DispId(1610809393)]
        void EnableDisableLightingComponent(ref enmLightingComponent enmWhichComponent, ref bool bEnableIsTrueElseDisable, [Optional, DefaultParameterValue(-1), In, Out] ref int WhichLight_NegativeForAll);
        // -- PropertyGet
        [DispId(1745027076)]
        bool get_bFogEnabled();
        // -- PropertyLet
        [DispId(1745027076)]
        void set_bFogEnabled(ref bool p0);
        // -- PropertyGet
        [DispId(1745027075)]
        enmFogKind get_enmFogModel();
        // -- PropertyLet
        [DispId(1745027075)]
        void set_enmFogModel(ref enmFogKind p0);
        // -- PropertyGet
        [DispId(1745027074)]
        [return: ComAliasName("VBOpenGL.GLfloat")]
        float get_FogDensity_Exp_andExp2_Only();
        // -- PropertyLet
        [DispId(1745027074)]
        void set_FogDensity_Exp_andExp2_Only([ComAliasName("VBOpenGL.GLfloat"), In, Out] ref float p0);
        /// <summary>
        /// Fog colour is written here as three doubles, and it can also be read and written per
        /// channel as floats through get_/set_FogColorByRGBA. The two routes differ in precision
        /// and in whether alpha can be set.
        /// </summary>
        [DispId(1610809399)]
        void setFogColor_SendRGB(ref double Red_0_1, ref double Green_0_1, ref double Blue_0_1);
        /// <summary>
        /// The three attenuation setters take no light index and have no matching getters in this
        /// interface, so values written here cannot be read back through it.
        /// </summary>
        [DispId(1610809401)]
        void setAttenuation_ConstantTerm(ref double inData);
        [DispId(1610809402)]
        void setAttenuation_LinearTerm(ref double inData);
        [DispId(1610809403)]
        void setAttenuation_QuadraticTerm(ref double inData);
        // -- PropertyGet
        [DispId(1745027073)]
        [return: ComAliasName("VBOpenGL.GLfloat")]
        float get_FogColorByRGBA(ref enmRGBA enm);
        // -- PropertyLet
        [DispId(1745027073)]
        void set_FogColorByRGBA(ref enmRGBA enm, [ComAliasName("VBOpenGL.GLfloat"), In, Out] ref float p1);
        // -- PropertyGet
        [DispId(1745027072)]
        bool get_bUseLightModelLocalViewer();
        // -- PropertyLet
        [DispId(1745027072)]
        void set_bUseLightModelLocalViewer(ref bool p0);

        /// <summary>
        /// Takes no arguments and returns a single bool summarising material state held by the
        /// server.
        /// </summary>
        [DispId(1610809408)]
        bool bAtLeastOneMaterialExceptEmissionPropertyTracksMaterial();
    }
}
