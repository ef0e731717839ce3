/*
 * Declares the .NET views of two COM dispatch interfaces so managed code can call an external
 * analysis component. The first interface exposes paired get/set accessors for numeric settings
 * and a survey-data array. It also offers calls that run analyses, read, save or edit stored
 * parameters, check an instrument and work through a sample design. The second interface removes a
 * named analysis. Every method takes a DAO database interface first and passes every argument by
 * reference in both directions, so the variables the caller supplies can come back changed. Each
 * member is bound to the component by its DispId and by its declaration order, so neither may be
 * changed unless the type library changes the same way.
 */
namespace FSERAv5
{
    using System;
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// Dispatch interface for MARSSIM
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((short)4304)]
    [System.Runtime.InteropServices.GuidAttribute("FEE39F3E-228E-47FC-8A64-6F18CE46A6B7")]
    public interface _MARSSIM
    {
/// <summary>
/// Writes the value through the COM property put. It is paired with the HotSpotGridArea getter
/// below because both carry the same DispId, which is how COM treats the two as one property. The
/// argument is ref with In and Out, so the caller must pass a variable, not a literal, and that
/// variable may come back changed.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027082)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			void set_HotSpotGridArea([System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double p0);
/// <summary>
/// Read side of the same COM property, declared as a get-only C# property rather than a get_ method
/// like its siblings. Assigning to HotSpotGridArea will not compile, so writes must go through
/// set_HotSpotGridArea above. Its DispId must stay equal to the setter's.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027082)]
			double HotSpotGridArea { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
/// <summary>
/// Returns the stored survey data as an untyped System.Array. Nothing in this signature fixes the
/// element type, rank or bounds, so callers must cast and index with what the component actually
/// returns. A wrong cast fails only at run time.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027081)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			System.Array get_SurveyData();
/// <summary>
/// Replaces the survey data through the property put that shares get_SurveyData's DispId. The array
/// goes by reference, so after the call the caller's variable may refer to whatever array the
/// component leaves there. Callers should re-read it rather than assume it still holds their
/// original array.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027081)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			void set_SurveyData([System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref System.Array p0);
/// <summary>
/// Stores the survey area as a double. It is passed by reference, so a literal cannot be used and
/// the caller's variable may change. ShowMeTheMARSSIM and MARSSIMSampleDesignStep1 also take a
/// survey area, but as their own explicit argument rather than through this property.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027080)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			void set_SurveyArea([System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double p0);
/// <summary>
/// Returns the survey area by value. It shares its DispId with set_SurveyArea, and within each pair
/// the setter is declared before the getter. That order fixes the interface slots, so moving either
/// member shifts every later member.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027080)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			double get_SurveyArea();
/// <summary>
/// Stores an integer sample count, passed by reference. ShowMeTheMARSSIM reports a sample count, an
/// alternative count and the count used as separate arguments. Nothing in this declaration ties
/// this property to any one of them.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027079)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			void set_SampleN([System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int p0);
/// <summary>
/// Returns the sample count set by set_SampleN by value, under the same DispId as that setter.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027079)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			int get_SampleN();
/// <summary>
/// Stores the alternative sample count as an int, by reference. It is a separate COM property from
/// SampleN with its own DispId, so setting one does nothing to the other through this interface.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027078)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			void set_SampleNAlternative([System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int p0);
/// <summary>
/// Returns the alternative sample count by value, under the DispId shared with
/// set_SampleNAlternative.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027078)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			int get_SampleNAlternative();
/// <summary>
/// Stores DCGLw as a double, passed by reference. Both analysis calls, GetMARSSIMParameters,
/// SaveMARSSIMParameters and ShowMeTheMARSSIM take an adDCGLw argument of their own instead of
/// reading this property.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027077)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			void set_DCGLw([System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double p0);
/// <summary>
/// Returns DCGLw by value. It is bound by the DispId shared with set_DCGLw, so renaming the C#
/// member is harmless, but changing the id breaks the binding.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027077)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			double get_DCGLw();
/// <summary>
/// Stores DCGLemc as a double by reference. The methods below pass the same quantity as an explicit
/// adDCGLemc argument, and ShowMeTheMARSSIM pairs it with an area-factor argument.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027076)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			void set_DCGLemc([System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double p0);
/// <summary>
/// Returns DCGLemc by value under the DispId it shares with set_DCGLemc.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027076)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			double get_DCGLemc();
/// <summary>
/// Stores LBGR as a double by reference. Like the other thresholds, the analysis, parameter and
/// display methods take LBGR as their own adLBGR argument.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027075)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			void set_LBGR([System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double p0);
/// <summary>
/// Returns LBGR by value under the DispId it shares with set_LBGR.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027075)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			double get_LBGR();
/// <summary>
/// Stores the sigma value as a double by reference. The analysis and parameter methods name the
/// matching argument adSigma, while ShowMeTheMARSSIM names it adSigmaValue. The names differ, but
/// the position in each call is what counts.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027074)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			void set_SigmaValue([System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double p0);
/// <summary>
/// Returns the sigma value by value under the DispId it shares with set_SigmaValue.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027074)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			double get_SigmaValue();
/// <summary>
/// Stores Alpha as a double by reference. Alpha and Beta sit next to each other as doubles in every
/// method that takes them, so swapped arguments compile without any warning.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027073)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			void set_Alpha([System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double p0);
/// <summary>
/// Returns Alpha by value under the DispId it shares with set_Alpha.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027073)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			double get_Alpha();
/// <summary>
/// Stores Beta as a double by reference. It has the lowest DispId among the property accessors.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027072)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			void set_Beta([System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double p0);
/// <summary>
/// Returns Beta by value. This is the last property accessor; the methods that follow use a
/// separate DispId range starting just after it.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1745027072)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			double get_Beta();
/// <summary>
/// Runs the sign-test analysis for one contaminant against survey data alone, with no background
/// array. The WRS call below adds background data, a background name and a reference sample count.
/// The test and class types, the design thresholds, the original sample count, a flag about SADA
/// passes, the locked-design name and the report directory and file name are all passed explicitly.
/// abOK is last, so callers must read it after the call. The thresholds are adjacent doubles, so
/// named arguments help avoid silent swaps.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1610809355)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			void MARSSIMPerformAnalysisSignTest(
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Database adbDataBase, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int alTestType, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int alClassType, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref System.Array adSurveyData, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantName, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adDCGLw, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adDCGLemc, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adLBGR, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adSigma, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adAlpha, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adBeta, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int alNumberofOriginalSamples, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref bool abSADAPassesInTheData, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asNameofLockedDesign, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref bool abOK);
/// <summary>
/// Runs the WRS analysis and differs from the sign-test call only in its extra inputs: a background
/// array placed right after the survey array, a background name after the contaminant name, and a
/// reference sample count after the original count. Because the two survey-style arrays are both
/// System.Array and the two names are both strings, swapping them compiles and only goes wrong at
/// run time. As with every call here, the strings and arrays may come back changed.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1610809356)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			void MARSSIMPerformAnalysisWRSTest(
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Database adbDataBase, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int alTestType, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int alClassType, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref System.Array adSurveyData, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref System.Array adBackgroundData, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantName, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asBackgroundName, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adDCGLw, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adDCGLemc, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adLBGR, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adSigma, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adAlpha, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adBeta, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int alNumberofOriginalSamples, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int alNumberofReferenceSamples, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref bool abSADAPassesInTheData, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asNameofLockedDesign, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref bool abOK);
/// <summary>
/// Reads the stored thresholds for the selected contaminant into the caller's six double variables
/// and sets abProceed. All values travel by reference, so the caller must declare variables
/// beforehand. Whatever they held before the call is what the component sees on the way in.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1610809357)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			void GetMARSSIMParameters(
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Database adbDataBase, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantSelected, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adDCGLw, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adDCGLemc, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adLBGR, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adSigma, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adAlpha, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adBeta, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref bool abProceed);
/// <summary>
/// Saves the stored thresholds for the selected contaminant. Its signature is identical to
/// GetMARSSIMParameters, so only the method name tells a save from a read, and calling the wrong
/// one compiles silently. abProceed returns the outcome to the caller.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1610809358)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			void SaveMARSSIMParameters(
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Database adbDataBase, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantSelected, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adDCGLw, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adDCGLemc, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adLBGR, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adSigma, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adAlpha, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adBeta, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref bool abProceed);
/// <summary>
/// Edits the parameters for the selected contaminant. It takes only the database, the contaminant
/// name and the abProceed flag, so none of the threshold values come back through this call.
/// GetMARSSIMParameters must be called to see them.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1610809359)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			void EditMARSSIMParameters(
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Database adbDataBase, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantSelected, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref bool abProceed);
/// <summary>
/// Takes two DAO databases: the first holds the MARSSIM table and the second is the SADA file.
/// Swapping them compiles because both have the same type. This is the one method with no status
/// flag, so the caller learns of a failure only if the call raises an exception.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1610809360)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			void AddMARSSIMTableToAccessDatabase(
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Database adbMARSSIMTableDatabase, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Database adbSADAFile);
/// <summary>
/// Runs the instrument check for the selected contaminant and reports the result in
/// abInstrumentCheckPassed. The display call and both sample-design steps also take this flag by
/// reference, so a caller can pass the same variable on.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1610809361)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			void MARSSIMInstrumentCheck(
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Database adbDataBase, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantSelected, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref bool abInstrumentCheckPassed);
/// <summary>
/// Takes the widest argument list here: the settings, instrument details, grid areas (original,
/// revised and used), sample counts (original, alternative and used), ellipse-grid values and
/// report location, ending with abOK. adElipGridGridType is a double, not an int, despite naming a
/// type. Long runs of adjacent doubles mean that any positional slip compiles, so named arguments
/// are the safer way to call it.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1610809362)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			void ShowMeTheMARSSIM(
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Database adbDataBase, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantSelected, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int alTestType, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int alClassType, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adSurveyArea, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adDCGLw, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adAreaFactor, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adDCGLemc, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adLBGR, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adSigmaValue, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adAlpha, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adBeta, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref bool abInstrumentCheckPassed, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asUnits, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asInstrumentType, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asInstrumentRad, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adMDC, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adGridArea, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adGridAreaRevised, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adGridAreaUsed, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int alSampleN, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int alSampleNAlternative, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int alSampleNUsed, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adElipGridAxisLength, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adElipGridShape, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adElipGridAngle, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adElipGridXLength, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adElipGridGridType, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adElipGridRatio, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adElipGridProbability, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref bool abOK);
/// <summary>
/// Sample-design step that takes the selected contaminant, test type, survey area and
/// instrument-check flag, together with the report directory and file name. abOK carries the result
/// back to the caller.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1610809363)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			void MARSSIMSampleDesignStep1(
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Database adbDataBase, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantSelected, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int alTestType, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adSurveyArea, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref bool abInstrumentCheckPassed, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref bool abOK);
/// <summary>
/// Sample-design step with no contaminant or report arguments, only the database, the
/// instrument-check flag and hot-spot values. Sample sizes come in three forms: original and
/// alternative, each followed by a probability double, and then a final size. Because the ints and
/// doubles alternate, a misplaced argument usually fails to compile, unlike the all-double runs
/// elsewhere.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1610809364)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]

			void MARSSIMSampleDesignStep2(
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Database adbDataBase, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref bool abInstrumentCheckPassed, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adHotSpotSize, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int alSampleSizeOriginal, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adProbabilityOriginal, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int alSampleSizeAlternative, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref double adProbabilityAlternative, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref int alSampleSizeFinal, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref bool abOK);
    }
    

    /// <summary>
    /// Dispatch interface for MARSSIMDeleteAnalysis
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((short)4304)]
    [System.Runtime.InteropServices.GuidAttribute("FBA03146-3B2E-4835-BBCE-9A7BF02EF40B")]
    public interface _MARSSIMDeleteAnalysis
    {
/// <summary>
/// Removes the analysis named by asAnalysisName from the given database and reports the outcome in
/// abOK. The name is passed by reference, so the caller's string variable may come back changed.
/// This is the only member of its interface, and its DispId must match the component's.
/// </summary>
[System.Runtime.InteropServices.DispIdAttribute(1610809344)]
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			void Delete(
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Database adbDataBase, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asAnalysisName, 
[System.Runtime.InteropServices.InAttribute] [System.Runtime.InteropServices.OutAttribute] ref bool abOK);
    }
}
