#pragma warning disable 1591

namespace FSERAv5 {
    
    
    /// <summary>
    /// The coClass StatisticsClass implements the interface _Statistics.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.GuidAttribute("A7881278-81DB-40AC-AA60-DB660ACB5A5F")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class StatisticsClass : _Statistics, Statistics {

        /// <summary>
        /// Takes two arrays, two int counts and four grid-geometry doubles. Because the method
        /// returns void, any values the server computes reach the caller only through these
        /// variables, and their earlier contents can be replaced. The geometry order here is both
        /// resolutions, then both begin values. Several other methods put the begin values first,
        /// and since all four are ref double, a swapped call still compiles.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809344)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Create2DGridWithSADAInputs(ref System.Array adGridXCoordinates, ref System.Array adGridYCoordinates, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin);
        
        /// <summary>
        /// The 3D counterpart adds a third value array, plus a depth array between the northing
        /// count and the resolutions. It keeps the resolution-then-begin order of
        /// Create2DGridWithSADAInputs, so geometry variables can be passed to both in the same
        /// order.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809345)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Create3DGridWithSADAInputs(ref System.Array adGridXValues, ref System.Array adGridYValues, ref System.Array adGridZValues, ref int alGridEastingN, ref int alGridNorthingN, ref System.Array adZDepthValues, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin);
        
        /// <summary>
        /// Sample coordinate and concentration arrays come first, then the grid counts, then
        /// geometry in begin-then-resolution order. That order differs from the 3D variant and from
        /// both grid builders; because all four values are ref double, a misordered call compiles
        /// and runs with the meanings swapped. The result array and the bool are the last two
        /// parameters.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnLISAGearysC2D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref System.Array abIncludes, ref double adSearchRadius, ref System.Array adLISAGearysC, ref bool abOK);
        
        /// <summary>
        /// Adds a Z coordinate array for the samples and a depth array after the grid counts, and
        /// switches the geometry to resolution-then-begin, the reverse of ReturnLISAGearysC2D. Code
        /// that moves between the 2D and 3D calls must reorder these four arguments, not just add
        /// the depth arrays.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnLISAGearysC3D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adSampleZCoordinates, ref System.Array adConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref System.Array adGridZDepthValues, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin, ref System.Array abIncludes, ref double adSearchRadius, ref System.Array adLISAGearysC, ref bool abOK);
        
        /// <summary>
        /// Same shape as ReturnLISAGearysC2D, except that an interpolated-concentration array sits
        /// right after the grid counts, before the begin values, and the result array has its own
        /// name. Geometry keeps the begin-then-resolution order.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnLISAGearysCProduct2D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref System.Array adInterpolatedConcentrations, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref System.Array abIncludes, ref double adSearchRadius, ref System.Array adLISAGearysCProduct, ref bool abOK);
        
        /// <summary>
        /// Like ReturnLISAGearysC3D, with the interpolated array placed after the grid counts and
        /// before the depth array. Geometry runs resolution then begin, as in the other non-design
        /// 3D statistic calls in this class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnLISAGearysCProduct3D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adSampleZCoordinates, ref System.Array adConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref System.Array adInterpolatedConcentrations, ref System.Array adGridZDepthValues, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin, ref System.Array abIncludes, ref double adSearchRadius, ref System.Array adLISAGearysCProduct, ref bool abOK);
        
        /// <summary>
        /// The parameter list matches ReturnLISAGearysC2D one for one, apart from the result
        /// array's name, so the same argument variables can feed both calls. Begin values again
        /// come before resolutions.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809350)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnLISAMoransI2D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref System.Array abIncludes, ref double adSearchRadius, ref System.Array adLISAMoransI, ref bool abOK);
        
        /// <summary>
        /// Matches ReturnLISAGearysC3D one for one, apart from the result array's name, including
        /// the resolution-then-begin order after the depth array.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809351)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnLISAMoransI3D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adSampleZCoordinates, ref System.Array adConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref System.Array adGridZDepthValues, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin, ref System.Array abIncludes, ref double adSearchRadius, ref System.Array adLISAMoransI, ref bool abOK);
        
        /// <summary>
        /// Matches ReturnLISAGearysCProduct2D position for position: interpolated concentrations
        /// after the grid counts, begin before resolution, then the result array and the bool.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809352)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnLISAMoransIProduct2D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref System.Array adInterpolatedConcentrations, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref System.Array abIncludes, ref double adSearchRadius, ref System.Array adLISAMoransIProduct, ref bool abOK);
        
        /// <summary>
        /// Matches ReturnLISAGearysCProduct3D position for position, with the interpolated array
        /// before the depth array and resolution before begin.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809353)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnLISAMoransIProduct3D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adSampleZCoordinates, ref System.Array adConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref System.Array adInterpolatedConcentrations, ref System.Array adGridZDepthValues, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin, ref System.Array abIncludes, ref double adSearchRadius, ref System.Array adLISAMoransIProduct, ref bool abOK);
        
        /// <summary>
        /// Takes a statistic array, an include array, an int count and an index array, and ends
        /// with a bool flag. The count is by ref like every other parameter, so the caller's
        /// variable can change on return and a literal cannot be passed. The signature is identical
        /// to ReturnArrayMinimumValueforRipleyMoranSampleDesigns, so only the method chosen tells
        /// the two apart.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809354)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnArrayMaximumValueforGearySampleDesigns(ref System.Array adStatisticalArray, ref System.Array abInclude, ref int alHowManyWinners, ref System.Array alWinningIndices, ref bool abFoundOne);
        
        /// <summary>
        /// Has the same parameter list and types as the maximum variant above, so the compiler
        /// cannot catch a call that uses one where the other was meant.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809355)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnArrayMinimumValueforRipleyMoranSampleDesigns(ref System.Array adStatisticalArray, ref System.Array abInclude, ref int alHowManyWinners, ref System.Array alWinningIndices, ref bool abFoundOne);
        
        /// <summary>
        /// Takes an int tie-breaking selector, an index array, the include array, grid counts,
        /// depths, geometry in resolution-then-begin order, sample XYZ arrays and a double seed. It
        /// hands back a single int index in the last parameter and, unlike most members here, has
        /// no bool flag. The seed is by ref, so the caller's value may differ after the call, which
        /// matters if the same variable is reused in later calls.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809356)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SampleDesignFindAWinner3D(ref int alTieBreakingMethod, ref System.Array alWinningIndices, ref System.Array abIncludes, ref int alGridEastingN, ref int alGridNorthingN, ref System.Array adGridZDepthValues, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin, ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adSampleZCoordinates, ref double adSeed, ref int alTheWinningIndex);
        
        /// <summary>
        /// Takes grid coordinates as explicit X and Y arrays instead of the counts-plus-geometry
        /// block used by the other spatial calls. A caller that holds only counts, begin values and
        /// resolutions must therefore build these arrays before calling.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809357)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnRipleysL2D(ref System.Array adXValues, ref System.Array adYValues, ref System.Array adXGridValues, ref System.Array adYGridValues, ref double adSearchRadius, ref System.Array adRipleysL, ref bool abOK);
        
        /// <summary>
        /// Needs only sample X and Y coordinates, with no concentrations. They are followed by the
        /// usual 2D grid block in begin-then-resolution order, then the include array, the radius,
        /// the result array and the bool.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809358)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnRipleysK2D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref System.Array abIncludes, ref double adSearchRadius, ref System.Array adRipleysK, ref bool abOK);
        
        /// <summary>
        /// Adds sample Z coordinates, a depth array and an int selector placed between the depth
        /// array and the resolutions; geometry runs resolution then begin. The include array here
        /// is named abAllIncludes, but it sits just before the radius, as in the 2D call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809359)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnRipleysK3D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adSampleZCoordinates, ref int alGridEastingN, ref int alGridNorthingN, ref System.Array adZUniqueDepthValues, ref int alNthDepthValuetoConsider, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin, ref System.Array abAllIncludes, ref double adSearchRadius, ref System.Array adRipleysK, ref bool abOK);
        
        /// <summary>
        /// The signature is identical to ReturnRipleysK3D, so the same arguments fit both and only
        /// the method invoked selects between them.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809360)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnRipleysK3DWithEdgeEffect(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adSampleZCoordinates, ref int alGridEastingN, ref int alGridNorthingN, ref System.Array adZUniqueDepthValues, ref int alNthDepthValuetoConsider, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin, ref System.Array abAllIncludes, ref double adSearchRadius, ref System.Array adRipleysK, ref bool abOK);
        
        /// <summary>
        /// Takes the same inputs as the statistic calls plus design settings: after the grid block
        /// and include array come the interpolated concentrations, the radius, a secondary double
        /// and an int count. Output arrays follow for new X and Y values, two statistic arrays and
        /// the winner indices, then the bool. The interpolated array sits after abIncludes here,
        /// whereas SampleDesignMoransI2D places it right after the sample concentrations.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809361)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SampleDesignGearysC2D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adSampleConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref System.Array abIncludes, ref System.Array adInterpolatedConcentrations, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref System.Array adNewXValues, ref System.Array adNewYValues, ref System.Array adGearysCOriginal, ref System.Array adGearysCFinal, ref System.Array alWinnerIndices, ref bool abOK);
        
        /// <summary>
        /// Has the same leading parameters as SampleDesignGearysC2D but three statistic arrays
        /// instead of two before the winner indices. A call adapted from the plain variant
        /// therefore needs one extra array argument in that slot.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809362)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SampleDesignGearysCProduct2D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adSampleConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref System.Array abIncludes, ref System.Array adInterpolatedConcentrations, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref System.Array adNewXValues, ref System.Array adNewYValues, ref System.Array adGearysCOriginal, ref System.Array adGearysCProductScoreOriginal, ref System.Array adGearysCProductScoreFinal, ref System.Array alWinnerIndices, ref bool abOK);
        
        /// <summary>
        /// Extends SampleDesignGearysC2D with sample Z coordinates, a depth array after the
        /// geometry, a new-Z output array, and a bool between the statistic arrays and the winner
        /// indices. Unlike the non-design 3D calls, geometry here stays in begin-then-resolution
        /// order, so arguments cannot be copied positionally from ReturnLISAGearysC3D.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809363)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SampleDesignGearysC3D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adSampleZCoordinates, ref System.Array adSampleConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref System.Array adGridZDepthValues, ref System.Array abIncludes, ref System.Array adInterpolatedConcentrations, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref System.Array adNewXValues, ref System.Array adNewYValues, ref System.Array adNewZValues, ref System.Array adGearysCOriginal, ref System.Array adGearysCFinal, ref bool abCoreSampling, ref System.Array alWinnerIndices, ref bool abOK);
        
        /// <summary>
        /// Has the same layout as SampleDesignGearysC3D, but with three statistic arrays instead of
        /// two ahead of abCoreSampling.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809364)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SampleDesignGearysCProduct3D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adSampleZCoordinates, ref System.Array adSampleConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref System.Array adGridZDepthValues, ref System.Array abIncludes, ref System.Array adInterpolatedConcentrations, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref System.Array adNewXValues, ref System.Array adNewYValues, ref System.Array adNewZValues, ref System.Array adGearysCOriginal, ref System.Array adGearysCProductOriginal, ref System.Array adGearysCProductFinal, ref bool abCoreSampling, ref System.Array alWinnerIndices, ref bool abOK);
        
        /// <summary>
        /// The order differs from SampleDesignGearysC2D: interpolated concentrations come right
        /// after the sample concentrations and before the grid counts, and abIncludes directly
        /// precedes the radius. Arguments therefore cannot be forwarded positionally from a
        /// SampleDesignGearysC2D call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809365)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SampleDesignMoransI2D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adSampleConcentrations, ref System.Array adInterpolatedConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref System.Array abIncludes, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref System.Array adNewXValues, ref System.Array adNewYValues, ref System.Array adMoransIOriginal, ref System.Array adMoransIFinal, ref System.Array alWinnerIndices, ref bool abOK);
        
        /// <summary>
        /// Uses the same order as SampleDesignMoransI2D, with three statistic arrays instead of two
        /// before the winner indices.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809366)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SampleDesignMoransIProduct2D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adSampleConcentrations, ref System.Array adInterpolatedConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref System.Array abIncludes, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref System.Array adNewXValues, ref System.Array adNewYValues, ref System.Array adMoransIOriginal, ref System.Array adMoransIProductOriginal, ref System.Array adMoransIProductFinal, ref System.Array alWinnerIndices, ref bool abOK);
        
        /// <summary>
        /// Here abIncludes follows the interpolated concentrations, ahead of the grid counts,
        /// whereas in the SampleDesignGearysC3D calls it follows the depth array. Geometry is begin
        /// then resolution, and the depth array comes after it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809367)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SampleDesignMoransI3D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adSampleZCoordinates, ref System.Array adSampleConcentrations, ref System.Array adInterpolatedConcentrations, ref System.Array abIncludes, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref System.Array adGridZDepthValues, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref System.Array adNewXValues, ref System.Array adNewYValues, ref System.Array adNewZValues, ref System.Array adMoransIOriginal, ref System.Array adMoransIFinal, ref bool abCoreSampling, ref System.Array alWinnerIndices, ref bool abOK);
        
        /// <summary>
        /// Ordered exactly like SampleDesignMoransI3D, except that three statistic arrays replace
        /// two before abCoreSampling.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809368)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SampleDesignMoransIProduct3D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adSampleZCoordinates, ref System.Array adSampleConcentrations, ref System.Array adInterpolatedConcentrations, ref System.Array abIncludes, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref System.Array adGridZDepthValues, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref System.Array adNewXValues, ref System.Array adNewYValues, ref System.Array adNewZValues, ref System.Array adMoransIOriginal, ref System.Array adMoransIProductOriginal, ref System.Array adMoransIProductFinal, ref bool abCoreSampling, ref System.Array alWinnerIndices, ref bool abOK);
        
        /// <summary>
        /// Takes no concentration or interpolated arrays, only sample X and Y, with
        /// begin-then-resolution geometry. Its outputs are new X and Y arrays, a single statistic
        /// array, the winner indices and the bool.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809369)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SampleDesignRipleysK2D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref System.Array abIncludes, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref System.Array adNewXValues, ref System.Array adNewYValues, ref System.Array adRipleysK, ref System.Array alWinnerIndices, ref bool abOK);
        
        /// <summary>
        /// The only 3D design call that places the depth array between the grid counts and the
        /// geometry and uses resolution-then-begin order, matching ReturnRipleysK3D rather than the
        /// other SampleDesign 3D methods. It has a single statistic array before abCoreSampling.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809370)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SampleDesignRipleysK3D(ref System.Array adSampleXCoordinates, ref System.Array adSampleYCoordinates, ref System.Array adSampleZCoordinates, ref int alGridEastingN, ref int alGridNorthingN, ref System.Array adZDepthValues, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin, ref System.Array abIncludes, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref System.Array adNewXValues, ref System.Array adNewYValues, ref System.Array adNewZValues, ref System.Array adRipleysK, ref bool abCoreSampling, ref System.Array alWinnerIndices, ref bool abOK);
        
        /// <summary>
        /// Receives two DAO.Database references, returns nothing and has no status flag. A failing
        /// HRESULT surfaces as an exception, and there is no other value to check. Both references
        /// are by ref, so the caller's variables may refer to different objects afterwards.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809371)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void AddStatisticalTablesToAccessDatabase(ref DAO.Database adbStatisticalTablesDatabase, ref DAO.Database adbSADAFile);
        
        /// <summary>
        /// Takes a DAO database, alpha, beta, a standard deviation and several ratio doubles. It
        /// hands its size back in an int parameter named alSignTestSampleSize and has no bool flag.
        /// ReturnSignTestSampleSizefromTable, by contrast, returns its size as a double and adds
        /// abOK.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809372)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnWRSTestSampleSizefromTable(ref DAO.Database adbDataBase, ref double adAlpha, ref double adBeta, ref double adStandardDeviation, ref double adDCGL, ref double adLBGR, ref double adRatio_Delta_SD, ref double adTableRatioUsed, ref int alSignTestSampleSize);
        
        /// <summary>
        /// Takes the same inputs as ReturnWRSTestSampleSizefromTable, but its size parameter is a
        /// double and a trailing bool follows. Code that handles both results must allow for the
        /// int versus double types.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809373)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnSignTestSampleSizefromTable(ref DAO.Database adbDataBase, ref double adAlpha, ref double adBeta, ref double adStandardDeviation, ref double adDCGL, ref double adLBGR, ref double adRatio_Delta_SD, ref double adTableRatioUsed, ref double adSignTestSampleSize, ref bool abOK);
        
        /// <summary>
        /// Mixes numeric inputs with four BSTR-marshalled strings: the analyte, the
        /// decision-criterion description, and the report directory and name. The BStr attribute
        /// makes the runtime convert each string to and from a COM BSTR. Because the strings are
        /// ref, any string the server writes back replaces the caller's variable.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809374)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnSignTestSampleSizeForm(ref DAO.Database adbDataBase, ref double adAlpha, ref double adBeta, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asAnalyte, ref double adDecisionCriterion, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asDecisionCriterionDescription, ref double adStandardDeviation, ref double adLBGR, ref double adRatio_Delta_SD, ref bool abEmptySADAFile, ref int alSADAAnalysisType, ref int alSignTestSampleSize, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName, ref bool abOK);
        
        /// <summary>
        /// Needs no database: three doubles in, a double size out, then the bool. The signature
        /// matches ReturnSignTestSampleSizeEstimatefromProbability exactly, so at the call site the
        /// two differ only in which third input is supplied.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809375)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnSignTestSampleSizeEstimatefromDeltaSD(ref double adAlpha, ref double adBeta, ref double adDeltaSD, ref double adSignTestSampleSize, ref bool abOK);
        
        /// <summary>
        /// Has the same five-parameter shape as the DeltaSD variant and differs only in the name of
        /// the third input. The compiler cannot detect a call made to one in place of the other.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809376)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnSignTestSampleSizeEstimatefromProbability(ref double adAlpha, ref double adBeta, ref double adEstimatedProbability, ref double adSignTestSampleSize, ref bool abOK);
        
        /// <summary>
        /// Like ReturnSignTestSampleSizeForm, but without the ratio double and with three int size
        /// parameters before the report strings. The four BSTR strings keep the same relative
        /// positions.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809377)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnWRSTestSampleSizeForm(ref DAO.Database adbDataBase, ref double adAlpha, ref double adBeta, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asAnalyte, ref double adDecisionCriterion, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asDecisionCriterionDescription, ref double adStandardDeviation, ref double adLBGR, ref bool abEmptySADAFile, ref int alSADAAnalysisType, ref int alWRSTestSampleSize, ref int alWRSTestSurveySampleSize, ref int alWRSTestReferenceSampleSize, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName, ref bool abOK);
        
        /// <summary>
        /// Adds a proportion double after the delta input and returns three double estimates
        /// instead of one before the bool. ReturnWRSTestSampleSizeForm uses int size parameters,
        /// whereas all three here are doubles.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809378)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnWRSTestSampleSizeEstimatefromDeltaSD(ref double adAlpha, ref double adBeta, ref double adDeltaSD, ref double adProportionInSurveyUnit, ref double adWRSTestSampleSizeEstimate, ref double adWRSTestSurveySampleSizeEstimate, ref double adWRSTestReferenceSampleSizeEstimate, ref bool abOK);
        
        /// <summary>
        /// Has the same shape as the DeltaSD variant, with the probability input in third place,
        /// the same pairing seen in the two sign-test estimate methods.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809379)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ReturnWRSTestSampleSizeEstimatefromProbability(ref double adAlpha, ref double adBeta, ref double adEstimatedProbability, ref double adProportionInSurveyUnit, ref double adWRSTestSampleSizeEstimate, ref double adWRSTestSurveySampleSizeEstimate, ref double adWRSTestReferenceSampleSizeEstimate, ref bool abOK);
        
        /// <summary>
        /// Takes data and detect-flag arrays plus four BSTR strings, with no status flag and no
        /// output array. The call's only effects are inside the server and in any values it writes
        /// back through the ref parameters.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809380)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowHistogram(ref System.Array adDataValues, ref System.Array alDetectFlags, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asAnalyte, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asFootnoteText, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName);
        
        /// <summary>
        /// Takes a DAO database, two BSTR names and two data arrays. Unlike ShowWilcoxonRankSum, it
        /// has no report directory or name strings.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809381)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowQuantileTest(ref DAO.Database adbDataBase, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantOne, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantTwo, ref System.Array adDataValuesContaminantOne, ref System.Array adDataValuesContaminantTwo);
        
        /// <summary>
        /// Shares its first five parameters with ShowQuantileTest, followed by the report directory
        /// and name strings.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809382)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowWilcoxonRankSum(ref DAO.Database adbDataBase, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantOne, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantTwo, ref System.Array adDataValuesContaminantOne, ref System.Array adDataValuesContaminantTwo, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName);
        
        /// <summary>
        /// Takes a single data array and a numeric criterion where the other calls take a second
        /// data array, with a criterion string placed before the data array. The report directory
        /// and name follow, as in ShowWilcoxonRankSum.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809383)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowSignTest_VersusDecisionCriterion(ref DAO.Database adbDataBase, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantOne, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asDecisionCriterion, ref System.Array adDataValuesContaminantOne, ref double adDecisionCriterion, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName);
        
        /// <summary>
        /// The signature is identical to ShowQuantileTest and ShowSignTest_TwoSided: a database,
        /// two BSTR names and two data arrays, with no report strings.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809384)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowSignTest_OneSided(ref DAO.Database adbDataBase, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantOne, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantTwo, ref System.Array adDataValuesContaminantOne, ref System.Array adDataValuesContaminantTwo);
        
        /// <summary>
        /// Takes the same parameters as ShowSignTest_OneSided, so only the method invoked selects
        /// between the two.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809385)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowSignTest_TwoSided(ref DAO.Database adbDataBase, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantOne, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantTwo, ref System.Array adDataValuesContaminantOne, ref System.Array adDataValuesContaminantTwo);
        
        /// <summary>
        /// Unlike the other two-name Show methods, it takes no DAO.Database, only the two BSTR
        /// names and two data arrays, and has no report strings.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809386)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowPairedBivariateStatistics([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantOne, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asContaminantTwo, ref System.Array adDataValuesContaminantOne, ref System.Array adDataValuesContaminantTwo);
        
        /// <summary>
        /// Its names arrive as an array rather than as BSTR strings, alongside position, easting,
        /// northing, depth, data and detect-flag arrays. The report directory and name are its only
        /// scalar strings, and it has no status flag.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809387)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowUnivariateStatistics(ref System.Array asUniqueContaminants, ref System.Array alContaminantRecordFirstPositions, ref System.Array adEastings, ref System.Array adNorthings, ref System.Array adDepths, ref System.Array adDataValues, ref System.Array alDetectFlags, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportDirectory, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asHTMLReportName);
        
        /// <summary>
        /// Takes three sample-point arrays, an int run count, three axis lengths and min and max
        /// bounds for each axis, and ends with two doubles instead of a bool flag. The bounds are
        /// ordered as all minimums, then all maximums, rather than in per-axis pairs; because every
        /// bound is a ref double, a call that mixes up one axis's min and max still compiles.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809388)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Simulate3DEllipses(ref System.Array adXSamplePoints, ref System.Array adYSamplePoints, ref System.Array adZSamplePoints, ref int alNumberOfRuns, ref double adEllipseXAxisLength, ref double adEllipseYAxisLength, ref double adEllipseZAxisLength, ref double adMinX, ref double adMinY, ref double adMinZ, ref double adMaxX, ref double adMaxY, ref double adMaxZ, ref double adProbabilityofHit, ref double adAverageNumberofHitsInTheEllipsoid);
    }
}
#pragma warning restore 1591
