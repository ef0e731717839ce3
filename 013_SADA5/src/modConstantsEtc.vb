Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32


Module modConstantsEtc

    ''' <summary>
    ''' Both enums number the axes 1 to 3, so X, Y and Z convert directly between them.
    ''' </summary>
    Public Enum enmDimension
        X_dim = 1
        Y_dim = 2
        Z_dim = 3
    End Enum

    Public Enum enmWhichDimension
        enmWhichDimension_X = 1
        enmWhichDimension_Y = 2
        enmWhichDimension_Z = 3
    End Enum

    ' The enums and values below are read by the code but were defined nowhere. Each takes the
    ' value of the constant it stands for where the code shows one; where the code fixes no value,
    ' the comment says so and the value is one no other member of its kind has (101 upward, or for
    ' picture contents 185 upward, above the clsPictureTypes codes).

    ''' <summary>
    ''' Data subtypes. NoResult is the 0 clsInformationSet resets a set to. The others are subtypes
    ''' this program does not have; the code fixes no values.
    ''' </summary>
    Public Enum eDataSubtype
        NoResult = 0
        SECONDARY = 101
        Programmatic = 102
        MARSSIM = 103
        Interwell = 104
        Ecological = 105
        [Default] = 106
        Benchmark = 107
        Background = 108
        AllAnalytes = 109
    End Enum

    ''' <summary>
    ''' Data types: NoResult is clsDataTypes.None, the -1 clsInformationSet resets a set to.
    ''' </summary>
    Public Enum eDataType
        NoResult = clsDataTypes.None
    End Enum

    ''' <summary>
    ''' Picture contents (clsPictureTypes codes): rmp is the remedial map, the beginning picture the
    ''' empty plot. The code fixes no values for the others; each takes the picture it names.
    ''' </summary>
    Public Enum eContent
        StandardBaseMap = clsPictureTypes.DataPlot
        Histogram = clsPictureTypes.HistogramPlot
        rmp = clsPictureTypes.RemedialMap
        BeginningPicture = clsPictureTypes.EmptyPlotMap
        EcologicalInterview = clsPictureTypes.PointDoseMap
        MarssimInterview = clsPictureTypes.MARSSIMDataComboPlot
        SimulationPreview = clsPictureTypes.GeostatisticalSimulationMap
    End Enum

    ''' <summary>
    ''' Picture contents. The line reader opens for the cost pictures: the remedial costs are the
    ''' cost-benefit plot and the contour on cost the soft cost-benefit map. The others are no
    ''' picture of this program; the code fixes no values.
    ''' </summary>
    Public Enum ePictureContent
        PCRemedialCosts = clsPictureTypes.CostBenefitPlot
        PCContourOnCost = clsPictureTypes.SoftCostBenefitMap
        CYANIDERISK = 185
        RESIDENTIALRISK = 186
        PCCostCumulativeDistribution = 187
        pcCostProbabilityDensity = 188
    End Enum

    ''' <summary>
    ''' Picture IDs of the pooled risk maps. The average map is the contoured risk map; the
    ''' simulated one is no picture of this program. The code fixes no values.
    ''' </summary>
    Public Enum enumPictureID
        PooledAverageRiskMap = clsPictureTypes.ContouredRiskMap
        PooledSimulatedRiskMap = 189
    End Enum

    ''' <summary>
    ''' The first picture of a workspace: a post plot (the data plot) once a contaminant is chosen.
    ''' With no contaminant there is nothing to contour, so contourplot is the empty plot; the code
    ''' fixes no value.
    ''' </summary>
    Public Enum PICTURE_TYPE
        postplot = clsPictureTypes.DataPlot
        contourplot = clsPictureTypes.EmptyPlotMap
    End Enum

    ''' <summary>
    ''' Result types are picture contents: new points are the new sample map.
    ''' </summary>
    Public Enum eResultType
        NewPoints = clsPictureTypes.NewSampleMap
    End Enum

    ''' <summary>
    ''' Analysis types (clsAnalysisTypeConstants): the data analysis that keeps MARSSIM designs is
    ''' the MARSSIM data analysis, the benchmark screen belongs to the ecological analysis.
    ''' </summary>
    Public Enum eAnalysisType
        HumanHealth = clsAnalysisTypeConstants.HumanHealth
        Benchmark = clsAnalysisTypeConstants.Ecological
        DataAnalysis = clsAnalysisTypeConstants.MARSSIMDataAnalysis
    End Enum

    ''' <summary>
    ''' Media (clsMediaTypes). Soil vapors are no medium of this program; the code fixes no value.
    ''' </summary>
    Public Enum eMediaNames
        SoilVapors = 101
    End Enum

    ''' <summary>
    ''' Decision framework scale: the clsGeospatialConstants block scale.
    ''' </summary>
    Public Enum eDecisionFrameworkScale
        Block = clsGeospatialConstants.BlockScale
    End Enum

    ''' <summary>
    ''' Polygon styles, the clsGraphicalConstants codes. enumPolygonStyle is the free polygon
    ''' whose vertices can be removed.
    ''' </summary>
    Public Enum ePolygonStyle
        enumPolygonStyle = clsGraphicalConstants.Polygon
        CPOLYGON = clsGraphicalConstants.Polygon
        CELLIPSE = clsGraphicalConstants.Ellipse
        CRECTANGLE = clsGraphicalConstants.Rectangle
    End Enum

    ''' <summary>
    ''' Polygon structure styles, the clsGraphicalConstants codes: a line-drawn polygon, an
    ''' ellipse and a rectangle.
    ''' </summary>
    Public Enum clsPolygonStructureType
        Line = clsGraphicalConstants.Polygon
        Circle = clsGraphicalConstants.Ellipse
        Rectangle = clsGraphicalConstants.Rectangle
    End Enum

    ''' <summary>
    ''' Interpolation or simulation schemes, the clsGeospatialConstants codes. Point-wise quantiles
    ''' are no scheme of this program; the code fixes no value.
    ''' </summary>
    Public Enum enumGslibInterpolationOrSimulationScheme
        None = clsGeospatialConstants.NoInterpolation
        InverseDistance = clsGeospatialConstants.InverseDistance
        CoKrig = clsGeospatialConstants.Cokriging
        PointWiseQuantile = 101
    End Enum

    ''' <summary>
    ''' Cokriging model option: the linear model (clsGeospatialConstants.Cokriging_LinearModel).
    ''' </summary>
    Public Enum enumGslibSimpleCoKrigingOption
        LinearCoefficients = clsGeospatialConstants.Cokriging_LinearModel
    End Enum

    ''' <summary>
    ''' Primary data columns, the clsDataManagmentConstants import column IDs that index
    ''' clsDataQueryTools.PrimaryDataColumn.
    ''' </summary>
    Public Enum SPATIAL_PRIMARY_DATA_COLUMNS
        Detect = clsDataManagmentConstants.ImportDetectColumn
        [Date] = clsDataManagmentConstants.ImportTimeColumn
    End Enum

    Public Enum eWhatColumnVariable
        CHEM_NAME = clsDataManagmentConstants.ImportNameColumn
        POINT_ID_XCOORD = clsDataManagmentConstants.ImportEastingColumn
        POINT_ID_YCOORD = clsDataManagmentConstants.ImportNorthingColumn
        SAMPLE_DEPTH = clsDataManagmentConstants.ImportDepthColumn
        CHEM_RESULT = clsDataManagmentConstants.ImportValueColumn
    End Enum

    ''' <summary>
    ''' Layouts of the engineering annotations, the clsGraphicalConstants EngineeringAnnotations_*
    ''' codes: the panels each layout joins match the panels DetermineWhatViewerBoxesShouldBeVisible
    ''' shows for the same code.
    ''' </summary>
    Public Enum AnnotationOptions
        aoAll = clsGraphicalConstants.EngineeringAnnotations_UseAll
        aoFullContour = clsGraphicalConstants.EngineeringAnnotations_UseOnlyBottom
        aoTopContour = clsGraphicalConstants.EngineeringAnnotations_UseOnlyRight
        aoTopContour_LowerCornerReplacesMemo = clsGraphicalConstants.EngineeringAnnotations_UseOnlyRightPlusLogoBox
        aoLegandUpperMemoOnly = clsGraphicalConstants.EngineeringAnnotations_UseOnlyBottomMinusLogoBox
    End Enum

    ''' <summary>
    ''' Uncertainty band types of clsRemedialDesign, the clsGeospatialConstants Remedial_* codes.
    ''' </summary>
    Public Enum ClassificationUncertaintyBandTypes
        UseNothing = clsGeospatialConstants.Remedial_NoUncertaintyBands
        UseConcentrationValues = clsGeospatialConstants.Remedial_ConcentrationBands
        UseBoxCoxPercentiles = clsGeospatialConstants.Remedial_PercentileBands
    End Enum

    ''' <summary>
    ''' Layer interpolation point for imported models: the middle of the layer, the default of new
    ''' layers. The code fixes no value.
    ''' </summary>
    Public Enum CSADAConstantsInterpolationMethod
        KConstant = clsGeospatialConstants.InterpolatetheMiddleOfTheLayer
    End Enum

    ''' <summary>
    ''' Ecological decision bases as clsAxisFormats indexes EcologyBased: 1 the benchmark basis,
    ''' 2 the dose basis.
    ''' </summary>
    Public Enum DoseTypeEnum
        BenchmarkDose = 1
        AreaOfConcern = 2
    End Enum

    ''' <summary>
    ''' Layer orientation of a new workspace's layer designs: top up, the default of new layers.
    ''' </summary>
    Public Enum VerticalOrientation
        BelowGround = clsSADAConstants.TopIsUp
    End Enum

    ''' <summary>
    ''' ElipGrid type whose Y length is shown: the rectangle, the only grid type with a separate Y
    ''' length.
    ''' </summary>
    Public Enum ElipGridType
        vertical = clsSampleDesigns.SimpleGridStyleRectangular
    End Enum

    ''' <summary>
    ''' Media argument of DetermineDataInclusion for sampled data: any medium but 11, which would
    ''' include every point unchecked. The code fixes no value.
    ''' </summary>
    Public Enum mre3DInclusion
        SamplingDesign = 0
    End Enum

    ''' <summary>
    ''' Defaults of clsSelectionState: the percentile-kriging estimate
    ''' (clsGeospatialConstants.PercentileKriging), the primary variable of the intrinsic model and
    ''' the general analysis.
    ''' </summary>
    Public Enum gePercentileKrigEstimate
        ePercentEstimate = clsGeospatialConstants.PercentileKriging
    End Enum

    Public Enum geIntrinsicVariable
        ePrimaryVariable = clsGeospatialConstants.IntrinsicModel_UsePrimary
    End Enum

    Public Enum gePrimaryAnalysis
        eSpatialAnalysis = clsAnalysisTypeConstants.General
    End Enum

    ''' <summary>
    ''' Structure offset of the independent random field's model in a variography set: the normal
    ''' score transform, the model its message asks for.
    ''' </summary>
    Public Enum gColumnsOfCorrelationModelStructuresIDs
        gIdIndpendentRandomField = clsGeospatialConstants.NormalScoreTransformDataPosition
    End Enum

    ''' <summary>
    ''' Two-dimensional viewer states: 1 is the state that draws no annotations, the state the
    ''' picture properties start with.
    ''' </summary>
    Public Const e2DOff As Integer = clsGraphicalConstants.TwoDimensionalViewerDefault
    Public Const e2DRoysMap As Integer = clsGraphicalConstants.TwoDimensionalViewerDefault

    ''' <summary>
    ''' Media of models imported from the command line: transfer type 11 is the elevation model,
    ''' 10 the other models.
    ''' </summary>
    Public Const e3DOptimizedWithInterpolation As Integer = clsMediaTypes.ImportedModel
    Public Const e3DOptimizedWithoutInterpolation As Integer = clsMediaTypes.Elevation

    ''' <summary>
    ''' One more than the 13 cutoff field groups (0 to 12) of a variography table.
    ''' </summary>
    Public Const cFOURTEEN As Integer = 14

    ''' <summary>
    ''' The picture content of smoothed data.
    ''' </summary>
    Public Const glSmoothedData As Integer = clsPictureTypes.SmoothedDataPlot

    ''' <summary>
    ''' Analysis indexes of the human health and ecological analyses (clsAnalysisTypeConstants),
    ''' whose tables DeleteAnalysis removes.
    ''' </summary>
    Public Const gntHHRA_ME_ANALYSIS_INDEX As Integer = clsAnalysisTypeConstants.HumanHealth
    Public Const gntCER_ANALYSIS_INDEX As Integer = clsAnalysisTypeConstants.Ecological

    ''' <summary>
    ''' The text CheckCorrelationModelParametersForParticularModel appends to the error location
    ''' and removes again by its length.
    ''' </summary>
    Public Const g_csEOLError As String = "\CheckCorrelationModelParametersForParticularModel"

End Module

''' <summary>
''' Polygon shapes, the clsGraphicalConstants codes. No tool draws a freehand shape; the code
''' fixes no value.
''' </summary>
Module modEnum
    Public Enum PolygonShapeType
        FreeHand = 101
        Rectangular = clsGraphicalConstants.Rectangle
    End Enum
End Module

''' <summary>
''' Data types for which single points are shown: sampled data and pooled data, the ratio sums
''' (clsDataTypes).
''' </summary>
Module ModdData
    Public Enum dTypes
        dtNORMAL = clsDataTypes.SampledData
        dtRATIO = clsDataTypes.PooledSampleData
    End Enum
End Module

''' <summary>
''' Analyses and MARSSIM classes read by RetrieveDecisionCriteria.
''' </summary>
Public Class SADAEnums
    ''' <summary>
    ''' The analyses (clsAnalysisTypeConstants) by the decision goal each branch sets: the general
    ''' analysis asks for a decision goal (by depth if chosen), the human health analysis reads its
    ''' scenarios, the ecological one its risk setup, MARSSIM its DCGLs. No analysis is the plain
    ''' user-defined threshold; the code fixes no value for it.
    ''' </summary>
    Public Enum Analysis
        R_LBGR = clsAnalysisTypeConstants.General
        R_PRESCO = clsAnalysisTypeConstants.HumanHealth
        R_RISKII = clsAnalysisTypeConstants.Ecological
        R_MARSSIM = clsAnalysisTypeConstants.MARSSIMDataAnalysis
        User_Defined_Decision_Threshold = 101
    End Enum

    ''' <summary>
    ''' MARSSIM classes, the clsSampleDesigns MARSSIMClass* codes.
    ''' </summary>
    Public Enum MARSSIM_ClassificationOptions
        MediaIsClass1 = clsSampleDesigns.MARSSIMClassI
        MediaIsClass2 = clsSampleDesigns.MARSSIMClassII
        MediaIsClass3 = clsSampleDesigns.MARSSIMClassIII
    End Enum
End Class
