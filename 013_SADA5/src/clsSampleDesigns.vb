' Defines the integer codes the program uses to name sample designs and their options, grouped as
' design IDs, ways of choosing the number of samples, radial types, grid styles, tie breakers and
' MARSSIM classes, followed by three functions that turn some of these codes into display labels.
' The groups reuse the same small numbers: for example, 1 is StoredSampleDesign,
' BreakTieWithRandom, SimpleGridStyleSquare and MARSSIMClassII, so a code only has meaning next to
' the field it is stored in. Each label function returns an empty string for a code it does not
' know instead of raising an error.
Option Strict Off
Option Explicit On
Public Class clsSampleDesigns
    ''' <summary>
    ''' Design IDs are not contiguous: 2, 4, 10, 16, 17, 20 and 24 have no constant, so a loop from
    ''' 1 to NumberOfSampleDesigns meets numbers that match no design.
    ''' </summary>
    Public Const StoredSampleDesign As Integer = 1
    Public Const AOCBoundaryDesign As Integer = 3
    Public Const AdaptiveFill As Integer = 5
    Public Const JudgementalDesign As Integer = 6
    Public Const SimpleRandomDesign As Integer = 7
    Public Const SimpleUnAlignedGrid As Integer = 8
    Public Const RadialNested As Integer = 9
    Public Const HotSpotSearchWithUnknownHotSpot As Integer = 11
    Public Const HotSpotSearchCalculateProbability As Integer = 12
    Public Const ThreeDimensionalEllipgrid As Integer = 13
    Public Const SimpleEstimateRank As Integer = 14
    Public Const SimpleAOCBoundaryDesign As Integer = 15
    Public Const HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef As Integer = 18
    Public Const SimpleGrid As Integer = 19
    Public Const RipleysKSampleDesign As Integer = 21
    Public Const MoransISampleDesign As Integer = 22
    Public Const GearysCSampleDesign As Integer = 23
    Public Const BayesianEllipgrid As Integer = 25
    Public Const MarssimGridSampleDesign As Integer = 26
    Public Const EstimateRankSoftDataOnly As Integer = 27
    Public Const AOCBoundaryDesignSoftDataOnly As Integer = 28
    Public Const StandardGridSampleDesign As Integer = 29
    Public Const StandardUnalignedGridSampleDesign As Integer = 30
    ''' <summary>
    ''' This equals the largest design ID, 30, not the number of design constants above (23), so it
    ''' works as an upper bound for an ID rather than as a count.
    ''' </summary>
    Public Const NumberOfSampleDesigns As Integer = 30


    ' choice methods for determining proper number of samples
    Public Const UserPicksNumberOfSamples As Integer = 0
    Public Const NumberOfSamplesBasedOnSignTest As Integer = 1
    Public Const NumberOfSamplesBasedOnWilcoxonRankSum As Integer = 2
    Public Const NumberOfSamplesBasedOnQuantileTest As Integer = 3

    'radial types
    Public Const UseRadialTypeCorners As Integer = 1
    Public Const UseRadialTypeNeighbors As Integer = 2
    Public Const UseRadialTypeCornersAndNeighbors As Integer = 3
    Public Const UseRadialTypeUserDefined As Integer = 4


    'radial userdefined types 
    Public Const UseRadialDesignAngleGeometry As Integer = 1
    Public Const UseRadialDesignBySampleGeometry As Integer = 2
    ' The Grid Types  
    Public Const SimpleGridStyleSquare As Integer = 1
    Public Const SimpleGridStyleTriangular As Integer = 2
    Public Const SimpleGridStyleRectangular As Integer = 3

    ' tie breakers
    Public Const BreakTieWithRandom As Integer = 1
    Public Const BreakTieWithRandomSeed As Integer = 2
    Public Const BreakTieWithClosestToCenter As Integer = 3
    Public Const BreakTieWithAdaptiveFill As Integer = 4
    ''' <summary>
    ''' MARSSIM classes run from 0 to 2, as the number-of-samples methods do, while the radial, grid
    ''' and tie-breaker codes start at 1.
    ''' </summary>
    Public Const MARSSIMClassI As Integer = 0
    Public Const MARSSIMClassII As Integer = 1
    Public Const MARSSIMClassIII As Integer = 2

    ' Radial types compared with clsRadialSampleDesign's radial type, the UseRadialType* codes: the
    ' grid radial (90 degree steps offset by 45) is the corners, the radial the neighbors, the rose
    ' (45 degree steps) corners and neighbors, and the user radial the user-defined type.
    Public Const Grid As Integer = UseRadialTypeCorners
    Public Const Radial As Integer = UseRadialTypeNeighbors
    Public Const UserDefinedRose As Integer = UseRadialTypeCornersAndNeighbors
    Public Const UserDefinedRadial As Integer = UseRadialTypeUserDefined

    ''' <summary>
    ''' Design kinds the code compares with a sample design ID but no design of this program is.
    ''' The code fixes no values; they run from 31 upward, above NumberOfSampleDesigns, so none
    ''' equals a design ID or another of these.
    ''' </summary>
    Public Const Variography As Integer = 31
    Public Const Sampling As Integer = 32
    Public Const SimpleDesign As Integer = 33
    Public Const DraftAspatialDesign As Integer = 34
    Public Const FinalAspatialDesign As Integer = 35
    Public Const DraftICMIST As Integer = 36
    Public Const FinalICMIST As Integer = 37
    Public Const DraftMixOfVariographyAndAspatialDesign As Integer = 38
    Public Const FinalMixOfVariographyAndAspatialDesign As Integer = 39
    Public Const DraftVariographyDesign As Integer = 40
    Public Const FinalVariographyDesign As Integer = 41
    Public Const DraftSamplingDesign As Integer = 42
    Public Const FinalSamplingDesign As Integer = 43
    Public Const DraftIncrementalSamplingDesign As Integer = 44
    Public Const FinalIncrementalSamplingDesign As Integer = 45
    Public Const DraftMediaSamplingDesign As Integer = 46
    Public Const FinalMediaSamplingDesign As Integer = 47
    Public Const DraftBinnedVariographyDesign As Integer = 48
    Public Const FinalBinnedVariographyDesign As Integer = 49
    Public Const DraftResidualVariographic As Integer = 50
    Public Const FinalResidualVariographic As Integer = 51
    Public Const ExpertSamplingResolution As Integer = 52
	
	''' <summary>
	''' Returns the label for a user-defined radial geometry: 1 gives "By Angle", 2 gives "By #
	''' Sample", and anything else, such as 0, gives "". With no As clause and Option Strict Off,
	''' the result is typed Object even though every branch assigns a String, and the ByRef argument
	''' is only read.
	''' </summary>
	Public Function ThresholdRadialUserTypeNames(ByRef alUserType As Integer)
		
		Select Case alUserType
			Case UseRadialDesignAngleGeometry
				ThresholdRadialUserTypeNames = "By Angle"
				
			Case UseRadialDesignBySampleGeometry
				ThresholdRadialUserTypeNames = "By # Sample"
			Case Else
				ThresholdRadialUserTypeNames = ""
		End Select
		
		
	End Function
	''' <summary>
	''' Follows the same pattern for the four radial types: 3 gives "Corners and Neighbors", while 0
	''' or 5 fall to Case Else and give "".
	''' </summary>
	Public Function ThresholdRadialTypeNames(ByRef alRadialType As Integer)
		
		Select Case alRadialType
			Case UseRadialTypeCorners
				ThresholdRadialTypeNames = "Corners"
			Case UseRadialTypeNeighbors
				ThresholdRadialTypeNames = "Neighbors"
			Case UseRadialTypeCornersAndNeighbors
				ThresholdRadialTypeNames = "Corners and Neighbors"
			Case UseRadialTypeUserDefined
				ThresholdRadialTypeNames = "User Defined"
			Case Else
				ThresholdRadialTypeNames = ""
		End Select
		
	End Function
	
	''' <summary>
	''' The parameter has no type, so it arrives as Object and Select Case compares it with the
	''' Integer constants. Because lsName starts as "", an unknown style such as 4 returns "" rather
	''' than Nothing; for example, 3 returns "Rectangle".
	''' </summary>
	Public Function SimpleGridTypeNames(ByRef alGridType) As String
		
		Dim lsName As String
		
		lsName = ""
		Select Case alGridType
			Case SimpleGridStyleRectangular
				lsName = "Rectangle"
			Case SimpleGridStyleSquare
				lsName = "Square"
			Case SimpleGridStyleTriangular
				lsName = "Triangle"
		End Select
		
		SimpleGridTypeNames = lsName
		
	End Function

End Class
