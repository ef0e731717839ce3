' Builds the set of new sample locations for the currently selected sample design and records the
' design, its grid and the map data in the result documentation. The routine clears the
' documentation, caches the standard sampled data and data type from the information set, and then
' dispatches on the design ID to one design-specific calculator. That calculator fills the ByRef
' coordinate arrays and, in most branches, a count of successfully placed samples. If no error ID
' was recorded, it then adds the design parameters, copies point values for sampled data and sets
' the final map values. Runtime errors jump to a handler that stores the error number and
' description in the error report instead of raising them, so callers must inspect the error
' report after the call.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Web
Imports DAO
Imports System.Data.OleDb
Imports System.Math
Imports System.Windows.Forms
Imports System.Drawing.Color
Imports System.Drawing.Drawing2D
Imports SADA5.clsSpatialCoordinate
Imports System.IO.StringWriter

Partial Module modGeneralModeling


    ''' <summary>
    ''' Results come back only through the ByRef arguments: adNewX, adNewY and adNewZ hold the new
    ''' locations, alNumberofSuccessfulNewSamples or the design parameters' counts hold how many
    ''' were placed, and aclsResultDocumentation holds the map and design details. Because errors
    ''' are caught here and not rethrown, a caller has to test aclsErrorReport.ErrorID before using
    ''' any of these outputs.
    ''' </summary>
    Public Sub DevelopNewSampleMap(ByRef aclsStoredModelResults As clsStoredModelResults,
                                    ByRef aclsDataQueryTools As clsDataQueryTools,
                                    ByRef abSADAFileHasHardData As Boolean,
                                    ByRef aclsNewSampleDesignParameters As clsSampleDesignParameters,
                                    ByRef acolGeospatialParameters As colGeospatialParameters,
                                    ByRef aclsRiskParameters As clsRiskParameters,
                                    ByRef acolVariographySets As colVariographySets,
                                    ByRef aclsRemedialDesign As clsRemedialDesign,
                                    ByRef alChemicalID As Integer,
                                    ByRef aclsDataExtent As clsDataSpatialExtent,
                                    ByRef abThreeDimensional As Boolean,
                                    ByRef abUseOnlySelectedDataForInterpolation As Boolean,
                                    ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean,
                                    ByRef alAnalysisIndexes() As Integer,
                                    ByRef acolLayers As colLayer,
                                    ByRef asContaminantNames() As String,
                                    ByRef abLogTransformed() As Boolean,
                                    ByRef alNumberofSuccessfulNewSamples As Integer,
                                    ByRef adNewX() As Double,
                                    ByRef adNewY() As Double,
                                    ByRef adNewZ() As Double,
                                    ByRef alCoreID() As Integer,
                                    ByRef aclsAnalysisTypes As clsAnalysisTypes,
                                    ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters,
                                    ByRef aStatusBar As System.Windows.Forms.StatusBar,
                                    ByRef aclsMARSSIMClass As clsMARSSIMSampleDesign,
                                    ByRef aclsErrorReport As clsErrorReport,
                                    ByRef aclsCurrentHTMLReport As clsHTMLReport,
                                    ByRef afrmProgress As frmAdvancedProgress,
                                    ByRef aclsSADAConstants As clsSADAConstants,
                                    ByRef abUseStoredModel As Boolean,
                                    ByRef aclsInformationSet As clsInformationSet,
                                    ByRef aclsResultDocumentation As clsResultDocumentation,
                                    ByRef aclsColorPreferencesForVariousItems As clsColorPreferencesForVariousItems
                                  )

        ' Report directory and working report name, passed on only to DetermineNumberOfSamples;
        ' both are empty strings when no HTML report object is supplied.
        Dim asHTMLFilePath As String
        Dim asHTMLReportName As String
        ' Never assigned in this routine, so both standard grid calculators receive the Boolean
        ' default of False.
        Dim bWantZeroPointValues As Boolean
        Dim asCurrentWorkingDirectory As String
        Dim alDataType As Integer
        Dim alDataSubType As Integer
        Dim clsStandardSampledData As clsStandardSampleData
        Dim aclsStoredSampleDesign As clsStoredSampleDesign
        ' Refers to the same stored design object as aclsStoredSampleDesign while its coordinates
        ' and counts are copied into the new sample design parameters.
        Dim aclsBasicParameters As clsStoredSampleDesign
        Dim aclsPreviouslyStoredSampleDesign As clsStoredSampleDesign
        Dim aclsSampleDesigns As clsSampleDesigns
        ' Filled by SimpleGridDesign with the horizontal and vertical spacing it used, then
        ' written into the documentation for that branch only.
        Dim dNX As Double
        Dim dNY As Double

        ' Any runtime error raised here or inside a called calculator that does not handle it
        ' jumps to ErrorHandler, skipping every later step including the final documentation
        ' updates.
        On Error GoTo ErrorHandler

        ' Clearing first keeps map values, grids and parameters from an earlier run out of this
        ' result; site information is added again right after.
        aclsResultDocumentation.Clear()
        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)
        ' Defaults to not drawing the grid; the grid-based branches set the same value again after
        ' filling in their spacing.
        aclsResultDocumentation.MapResult.NewSampleResults.ShowTheGridInTheBackground = False
        ' The sampled data object supplies easting, northing, depth, value and include arrays to
        ' most calculators; the data type and subtype cached below decide the post-processing
        ' after the Select.
        clsStandardSampledData = aclsInformationSet.StandardSampledData
        alDataType = aclsInformationSet.DataType
        alDataSubType = aclsInformationSet.DataSubtype
        ' Without a current report, empty path and name strings are passed to
        ' DetermineNumberOfSamples instead of touching a missing object.
        If aclsCurrentHTMLReport Is Nothing Then
            asHTMLFilePath = ""
            asHTMLReportName = ""
        Else
            asHTMLFilePath = aclsCurrentHTMLReport.ReportDirectory
            asHTMLReportName = aclsCurrentHTMLReport.WorkingReportName
        End If
        ' Resetting the output arrays means any branch that does not fill them, such as a stored
        ' design, a missing judgemental design or an unlisted design ID, returns Nothing rather
        ' than coordinates from a previous call.
        adNewX = Nothing
        adNewY = Nothing
        adNewZ = Nothing

        ' The caller's location is saved so it can be restored; for example a location of
        ' "Main\Analysis" becomes "Main\Analysis\DevelopNewSampleMap" while this routine runs, and
        ' an error report raised here carries that longer path.
        asCurrentWorkingDirectory = aclsErrorReport.ErrorLocation

        aclsErrorReport.ErrorLocation = asCurrentWorkingDirectory & "\DevelopNewSampleMap"

        aclsSampleDesigns = aclsSADAConstants.SamplingDesigns

        ' Each case calls one calculator for the chosen design; a design ID not listed here
        ' matches no case, leaves the arrays Nothing and still has its parameters added to the
        ' documentation.
        Select Case aclsNewSampleDesignParameters.NewSampleDesignID

            Case clsSampleDesigns.StoredSampleDesign

                ' Only a name that exists in the stored design collection is used; otherwise this
                ' branch does nothing and the coordinate arrays stay Nothing.
                If aclsNewSampleDesignParameters.StoredSampleDesigns.NameExists(aclsNewSampleDesignParameters.StoredSampleDesigns.CurrentlySelectedDesignName) Then

                    ' Loads the stored design's saved results from the SADA file before its
                    ' easting, northing, depth and sample count are read through the second
                    ' reference below.
                    aclsPreviouslyStoredSampleDesign = aclsNewSampleDesignParameters.StoredSampleDesigns(aclsNewSampleDesignParameters.StoredSampleDesigns.CurrentlySelectedDesignName)
                    aclsPreviouslyStoredSampleDesign.RecoverResults(aclsDataQueryTools.SADAFile)

                    aclsStoredSampleDesign = aclsNewSampleDesignParameters.StoredSampleDesigns(aclsNewSampleDesignParameters.StoredSampleDesigns.CurrentlySelectedDesignName)
                    aclsBasicParameters = aclsStoredSampleDesign
                    ' The stored coordinates are copied into the new sample design parameters
                    ' rather than into adNewX, adNewY and adNewZ, which remain Nothing for this
                    ' design.
                    aclsNewSampleDesignParameters.NewSampleEasting = aclsBasicParameters.Easting
                    aclsNewSampleDesignParameters.NewSampleNorthing = aclsBasicParameters.Northing
                    aclsNewSampleDesignParameters.NewSampleDepth = aclsBasicParameters.Depth
                    ' Requested and successful counts are both set to the stored sample count;
                    ' alNumberofSuccessfulNewSamples is not changed in this branch.
                    aclsNewSampleDesignParameters.NumberOfNewSamples = aclsBasicParameters.NumberOfSamples
                    aclsNewSampleDesignParameters.NumberOfSuccessfulNewSamples = aclsBasicParameters.NumberOfSamples
                    aclsBasicParameters = Nothing

                End If

            Case clsSampleDesigns.JudgementalDesign

                ' The literal "(New)" marks a judgemental design with no saved locations, so only
                ' a named design is read back from the file.
                If Not aclsNewSampleDesignParameters.CurrentUserDefinedSampleDesignName = "(New)" Then

                    ' Fills the coordinate arrays, the core IDs and the successful sample count
                    ' directly from the saved user-defined design in the SADA file.
                    ReadUserDefinedSampleDesign(aclsDataQueryTools.SADAFile, aclsNewSampleDesignParameters.CurrentUserDefinedSampleDesignName, adNewX, adNewY, adNewZ, alCoreID, alNumberofSuccessfulNewSamples, aclsErrorReport)

                    ' Returns at once on a read error, before the design parameters are documented
                    ' and with the extended error location still set.
                    If aclsErrorReport.ErrorID <> 0 Then
                        Exit Sub
                    End If

                Else

                    adNewX = Nothing
                    adNewY = Nothing
                    adNewZ = Nothing

                End If

            Case clsSampleDesigns.StandardGridSampleDesign

                ' The active grid definition is documented before the calculation, and its cell
                ' sizes become the sample spacing recorded after the call.
                aclsResultDocumentation.AddGridInformation(aclsNewSampleDesignParameters.ActiveGridDefinitionForSampleDesign)


                ' Places samples on the active grid using the sampled data, the layers and the
                ' include flags; the documentation's point values array is also handed to the
                ' calculator.
                CalculateStandardGridSampleDesign(clsStandardSampledData.Easting,
                    clsStandardSampledData.Northing,
                    clsStandardSampledData.Depth,
                    clsStandardSampledData.SampledValue,
                    acolLayers,
                    aclsNewSampleDesignParameters.CoreSample,
                    aclsNewSampleDesignParameters,
                    aclsResultDocumentation.MapResult.PointValues,
                    clsStandardSampledData.Include,
                    adNewX,
                    adNewY,
                    adNewZ,
                    bWantZeroPointValues,
                       aclsErrorReport,
                   aclsDataQueryTools.MediaData)

                ' Both standard grid designs record the fixed grid type 3, whereas SimpleGrid
                ' records the user's chosen grid style.
                aclsResultDocumentation.MapResult.NewSampleResults.TypeOfGrid_Triangle_or_Square = 3

                ' Spacing between grid-based samples is taken from the grid cell sizes, XSize
                ' across and YSize down.
                aclsResultDocumentation.MapResult.NewSampleResults.HorizontalDistanceBetweenGridBasedSamples = aclsNewSampleDesignParameters.ActiveGridDefinitionForSampleDesign.XSize
                aclsResultDocumentation.MapResult.NewSampleResults.VerticalDistanceBetweenGridBasedSamples = aclsNewSampleDesignParameters.ActiveGridDefinitionForSampleDesign.YSize
                aclsResultDocumentation.MapResult.NewSampleResults.ShowTheGridInTheBackground = False

            Case clsSampleDesigns.StandardUnalignedGridSampleDesign


                aclsResultDocumentation.AddGridInformation(aclsNewSampleDesignParameters.ActiveGridDefinitionForSampleDesign)

                ' Same inputs as the aligned standard grid plus the random seed, which only this
                ' variant of the two receives.
                CalculateStandardUnalignedGridSampleDesign(clsStandardSampledData.Easting,
                    clsStandardSampledData.Northing,
                    clsStandardSampledData.Depth,
                    clsStandardSampledData.SampledValue,
                    acolLayers,
                    aclsNewSampleDesignParameters.CoreSample,
                    aclsNewSampleDesignParameters,
                    aclsResultDocumentation.MapResult.PointValues,
                    clsStandardSampledData.Include,
                    adNewX,
                    adNewY,
                    adNewZ,
                    bWantZeroPointValues,
                    aclsNewSampleDesignParameters.RandomSeed,
                    aclsErrorReport,
                    aclsDataQueryTools.MediaData)

                aclsResultDocumentation.MapResult.NewSampleResults.TypeOfGrid_Triangle_or_Square = 3

                aclsResultDocumentation.MapResult.NewSampleResults.HorizontalDistanceBetweenGridBasedSamples = aclsNewSampleDesignParameters.ActiveGridDefinitionForSampleDesign.XSize
                aclsResultDocumentation.MapResult.NewSampleResults.VerticalDistanceBetweenGridBasedSamples = aclsNewSampleDesignParameters.ActiveGridDefinitionForSampleDesign.YSize
                aclsResultDocumentation.MapResult.NewSampleResults.ShowTheGridInTheBackground = False

                ' The unalignment constraint percentage is documented so the report shows how far
                ' samples could shift within each cell.
                aclsResultDocumentation.MapResult.NewSampleResults.SubCellConstraintPercentage = aclsNewSampleDesignParameters.UnAlignmentConstraintPercentage


            Case clsSampleDesigns.RipleysKSampleDesign, clsSampleDesigns.MoransISampleDesign, clsSampleDesigns.GearysCSampleDesign

                ' The grid comes from the geospatial parameters indexed by alChemicalID, so that
                ' index must exist in the collection or an error reaches the handler.
                aclsResultDocumentation.AddGridInformation(acolGeospatialParameters(alChemicalID).GridDefinition)

                ' The requested count goes in through NumberOfNewSamples and the number actually
                ' placed comes back in alNumberofSuccessfulNewSamples; the minimum separation flag
                ' and distance are passed so the calculator can apply them, and the block map
                ' values and include flags are passed as well.
                CalculateLISARankSampleLocations(aclsResultDocumentation,
                    aclsStoredModelResults,
                    aclsDataQueryTools,
                    acolGeospatialParameters(alChemicalID),
                    acolVariographySets,
                    abThreeDimensional,
                    aclsNewSampleDesignParameters.CoreSample,
                    aclsNewSampleDesignParameters.UseMinimumSeparationCriteria,
                    clsStandardSampledData.NumberOfData,
                    abUseOnlySelectedDataForInterpolation,
                    clsStandardSampledData.Easting,
                    clsStandardSampledData.Northing,
                    clsStandardSampledData.Depth,
                    clsStandardSampledData.Include,
                    clsStandardSampledData.SampledValue,
                    aclsNewSampleDesignParameters.MinimumSeparationDistance,
                    acolLayers,
                    abLogTransformed(alChemicalID),
                    aclsNewSampleDesignParameters.NumberOfNewSamples,
                    alNumberofSuccessfulNewSamples,
                    aclsNewSampleDesignParameters.NewSampleDesignID,
                    aclsNewSampleDesignParameters,
                    adNewX,
                    adNewY,
                    adNewZ,
                    aclsResultDocumentation.MapResult.FinalMapValues,
                    aclsResultDocumentation.MapResult.IncludeBlock,
                    aStatusBar,
                    alChemicalID,
                    aclsErrorReport,
                    afrmProgress)

            Case clsSampleDesigns.RadialNested

                ' No grid information is documented for radial nested designs; the contaminant
                ' count is looked up for the current media ID, and risk, remedial and MARSSIM
                ' settings are passed along with the sampled data.
                CalculateRadiallNestedSampleLocations(aclsDataQueryTools.SADAFile,
                aclsDataQueryTools.DuplicatesData,
                alChemicalID,
                aclsDataQueryTools.NumberOfContaminants,
                asContaminantNames,
                aclsNewSampleDesignParameters.CoreSample,
                 aclsAnalysisTypes,
                aclsRiskParameters,
                aclsEcologicalRiskParameters,
                aclsDataQueryTools.NumberOfMediaContaminants(aclsDataQueryTools.MediaData.MediaId),
                aclsDataQueryTools.MediaTypeContaminantArray,
                alAnalysisIndexes,
                abContaminantIsRegisteredForCurrentAnalysis,
                aclsDataQueryTools.ContaminantIsIncluded,
                clsStandardSampledData.Easting,
                clsStandardSampledData.Northing,
                clsStandardSampledData.Depth,
                clsStandardSampledData.Include,
                clsStandardSampledData.SampledValue,
                 acolLayers,
           aclsDataQueryTools.MediaData,
           aclsRemedialDesign,
           aclsNewSampleDesignParameters.RadialSampleDesign,
             alNumberofSuccessfulNewSamples,
             adNewX,
             adNewY,
             adNewZ,
             aStatusBar,
             aclsMARSSIMClass,
            aclsErrorReport,
            aclsResultDocumentation)

            Case clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef

                ' The hot spot designs work only from the data extent, the two-dimensional
                ' ellipgrid parameters and the layers, with no sampled values.
                CalculateHotSpotSearchMinimizeNumberOfSamplesByHotSpotDef(aclsDataExtent,
                    aclsNewSampleDesignParameters.TwoDimensionalEllipgridParameters,
                    acolLayers,
                    alNumberofSuccessfulNewSamples,
                    adNewX,
                    adNewY,
                    adNewZ,
                    aclsErrorReport)

            Case clsSampleDesigns.BayesianEllipgrid

                ' Unlike the other ellipgrid designs, the Bayesian design also gets the chemical's
                ' grid definition, the user-defined model and the result documentation.
                CalculateBayesianElipgridGridSpecifications(aclsDataExtent,
                    acolGeospatialParameters(alChemicalID).GridDefinition,
                    aclsNewSampleDesignParameters.TwoDimensionalEllipgridParameters,
                    acolLayers,
                    alNumberofSuccessfulNewSamples,
                    adNewX,
                    adNewY,
                    adNewZ,
                    aclsInformationSet.UserDefinedModel,
                    aclsErrorReport,
                    aclsResultDocumentation)

            Case clsSampleDesigns.HotSpotSearchCalculateProbability

                CalculateHotSpotSearchCalculateProbabilityDesign(aclsDataExtent,
                    aclsNewSampleDesignParameters.TwoDimensionalEllipgridParameters,
                    acolLayers,
                    alNumberofSuccessfulNewSamples,
                    adNewX,
                    adNewY,
                    adNewZ,
                    aclsErrorReport)


            Case clsSampleDesigns.HotSpotSearchWithUnknownHotSpot

                CalculateHotSpotSearchWithUnknownHotSpot(aclsDataExtent,
                    aclsNewSampleDesignParameters.TwoDimensionalEllipgridParameters,
                    acolLayers,
                    alNumberofSuccessfulNewSamples,
                    adNewX,
                    adNewY,
                    adNewZ,
                    aclsErrorReport)

            Case clsSampleDesigns.SimpleEstimateRank

                ' Documents the chemical's grid before ranking; the calculator receives every
                ' contaminant's settings, the sample labels and the point values array as well as
                ' the block map values.
                aclsResultDocumentation.AddGridInformation(acolGeospatialParameters(alChemicalID).GridDefinition)

                CalculateSimpleEstimateRankSampleLocations(aclsResultDocumentation,
                    aclsStoredModelResults,
                    aclsDataQueryTools,
                    acolGeospatialParameters,
                    aclsRiskParameters,
                    acolVariographySets,
                    alChemicalID,
                    aclsRemedialDesign,
                    aclsDataQueryTools.NumberOfMediaContaminants(aclsDataQueryTools.MediaData.MediaId),
                    aclsDataQueryTools.MediaTypeContaminantArray,
                    abThreeDimensional,
                    aclsNewSampleDesignParameters.CoreSample,
                    aclsNewSampleDesignParameters.UseMinimumSeparationCriteria,
                    aclsDataQueryTools.ContaminantIsIncluded,
                    clsStandardSampledData.NumberOfData,
                    abUseOnlySelectedDataForInterpolation,
                    abContaminantIsRegisteredForCurrentAnalysis,
                    alAnalysisIndexes,
                    clsStandardSampledData.Easting,
                    clsStandardSampledData.Northing,
                    clsStandardSampledData.Depth,
                    clsStandardSampledData.Include,
                    clsStandardSampledData.SampledValue,
                    clsStandardSampledData.Label,
                    aclsNewSampleDesignParameters.MinimumSeparationDistance,
                    asContaminantNames,
                    acolLayers,
                    abLogTransformed,
                    aclsNewSampleDesignParameters.NumberOfNewSamples,
                    alNumberOfSuccessfulNewSamples,
                    adNewX,
                    adNewY,
                    adNewZ,
                    aclsResultDocumentation.MapResult.FinalMapValues,
                    aclsResultDocumentation.MapResult.IncludeBlock,
                    aclsResultDocumentation.MapResult.PointValues,
                    aclsNewSampleDesignParameters,
                    aclsInformationSet.UserDefinedModel,
                    aStatusBar,
                    aclsErrorReport,
                    afrmProgress)

            Case clsSampleDesigns.EstimateRankSoftDataOnly

                ' With a stored model the grid comes from the stored simple spatial model result;
                ' otherwise from the user-defined model, so the documented grid matches the model
                ' actually used.
                If abUseStoredModel Then

                    aclsResultDocumentation.AddGridInformation(aclsInformationSet.SimpleSpatialModelResult.BasicParameters.GridDefinition)

                Else

                    aclsResultDocumentation.AddGridInformation(aclsInformationSet.UserDefinedModel.GridDefinition)

                End If

                ' Both the user-defined model and the stored result are passed, and
                ' abUseStoredModel tells the calculator which one to rank.
                CalculateEstimateRankForSoftDataOnlySampleLocations(aclsResultDocumentation,
                aclsStoredModelResults,
                aclsDataQueryTools,
                aclsInformationSet.UserDefinedModel,
                aclsInformationSet.SimpleSpatialModelResult,
                abUseStoredModel,
                aclsNewSampleDesignParameters.CoreSample,
                aclsNewSampleDesignParameters.UseMinimumSeparationCriteria,
                aclsNewSampleDesignParameters.MinimumSeparationDistance,
                acolLayers,
                aclsNewSampleDesignParameters.NumberOfNewSamples,
                alNumberOfSuccessfulNewSamples,
                adNewX,
                adNewY,
                adNewZ,
                aclsResultDocumentation.MapResult.FinalMapValues,
                aclsResultDocumentation.MapResult.IncludeBlock,
                aclsNewSampleDesignParameters,
                aStatusBar,
                aclsErrorReport,
                alChemicalID,
                afrmProgress,
                aclsSADAConstants)

            Case clsSampleDesigns.ThreeDimensionalEllipgrid

                ' The three-dimensional ellipgrid fills only the coordinate arrays and its own
                ' parameter object, which also receives the hit probability and average hit count
                ' shown below.
                CalculateThreeDimensionalEllipGridSampleDesign(aclsNewSampleDesignParameters.ThreeDimensionalEllipgridParameters,
                    adNewX,
                    adNewY,
                    adNewZ,
                    aclsErrorReport)

                ' Returns before counting or displaying results when the calculation reported an
                ' error.
                If aclsErrorReport.ErrorID <> 0 Then

                    Exit Sub

                End If

                ' Nothing means no samples were placed, so the successful count is set to zero
                ' instead of reading a bound from a missing array.
                If adNewX Is Nothing Then

                    aclsNewSampleDesignParameters.NumberOfSuccessfulNewSamples = 0

                Else

                    ' The count is the upper bound, not the length: an array declared 0 To 5
                    ' yields 5. alNumberofSuccessfulNewSamples is not updated in this branch.
                    aclsNewSampleDesignParameters.NumberOfSuccessfulNewSamples = adNewX.GetUpperBound(0)

                End If

                ' A modal message box stops the routine until the user closes it, showing the hit
                ' probability and average number of hits.
                MsgBox("Probability of a hit = " & CStr(aclsNewSampleDesignParameters.ThreeDimensionalEllipgridParameters.ProbabilityOfHitting) & ". Average number of hits = " & CStr(aclsNewSampleDesignParameters.ThreeDimensionalEllipgridParameters.AverageNumberOfHits) & ".")

            Case clsSampleDesigns.SimpleRandomDesign

                ' Runs before placement because it decides NumberOfNewSamples by the chosen
                ' method; that property is passed in two argument positions, and its value
                ' afterwards sets how many random points are drawn.
                DetermineNumberOfSamples(aclsDataQueryTools.SADAFile,
                abSADAFileHasHardData,
                aclsNewSampleDesignParameters.MethodForChoosingNumberOfSamples,
                aclsNewSampleDesignParameters.NumberOfNewSamples,
                aclsRiskParameters,
                alChemicalID,
                aclsDataQueryTools.NumberOfMediaContaminants(aclsDataQueryTools.MediaData.MediaId),
                aclsDataQueryTools.MediaTypeContaminantArray,
                aclsDataQueryTools.MediaData,
                aclsRemedialDesign,
                aclsDataQueryTools.NumberOfContaminants,
                aclsDataQueryTools.ContaminantIsIncluded,
                abContaminantIsRegisteredForCurrentAnalysis,
                alAnalysisIndexes,
                asContaminantNames,
                aclsAnalysisTypes, aclsEcologicalRiskParameters,
                aclsNewSampleDesignParameters,
                aclsNewSampleDesignParameters.NumberOfNewSamples,
                aclsMARSSIMClass,
                aclsErrorReport,
                asHTMLFilePath,
                asHTMLReportName,
                aclsResultDocumentation)

                ' Draws the requested number of points inside the easting and northing bounds of
                ' the data extent, using the stored random seed.
                RandomSampleDesign(adNewX,
                adNewY,
                adNewZ,
                aclsNewSampleDesignParameters.NumberOfNewSamples,
                aclsDataExtent.EastingMinimum,
                aclsDataExtent.EastingMaximum,
                aclsDataExtent.NorthingMinimum,
                aclsDataExtent.NorthingMaximum,
                acolLayers,
                aclsNewSampleDesignParameters.CoreSample,
                aclsNewSampleDesignParameters.RandomSeed)

                ' Every requested random sample counts as successful;
                ' alNumberofSuccessfulNewSamples is not set here.
                aclsNewSampleDesignParameters.NumberOfSuccessfulNewSamples = aclsNewSampleDesignParameters.NumberOfNewSamples

            Case clsSampleDesigns.MarssimGridSampleDesign

                ' The MARSSIM calculator takes the report object itself rather than its path and
                ' name, and writes the sample count into NumberOfNewSamples.
                CalculateMARSSIMSampleDesign(aclsDataQueryTools.SADAFile,
                             aclsDataExtent,
                             aclsMARSSIMClass,
                             acolLayers,
                             adNewX,
                             adNewY,
                             adNewZ,
                             aclsNewSampleDesignParameters.NumberOfNewSamples,
                             aclsCurrentHTMLReport,
                             aclsErrorReport,
                             True)

            Case clsSampleDesigns.SimpleGrid

                ' The number of samples is decided before the grid is laid out, exactly as for the
                ' simple random design.
                DetermineNumberOfSamples(aclsDataQueryTools.SADAFile,
                abSADAFileHasHardData,
                aclsNewSampleDesignParameters.MethodForChoosingNumberOfSamples,
                aclsNewSampleDesignParameters.NumberOfNewSamples,
                aclsRiskParameters,
                alChemicalID,
                aclsDataQueryTools.NumberOfMediaContaminants(aclsDataQueryTools.MediaData.MediaId),
                aclsDataQueryTools.MediaTypeContaminantArray,
                aclsDataQueryTools.MediaData,
                aclsRemedialDesign,
                aclsDataQueryTools.NumberOfContaminants,
                aclsDataQueryTools.ContaminantIsIncluded,
                abContaminantIsRegisteredForCurrentAnalysis,
                alAnalysisIndexes,
                asContaminantNames,
                aclsAnalysisTypes, aclsEcologicalRiskParameters,
                aclsNewSampleDesignParameters,
                aclsNewSampleDesignParameters.NumberOfNewSamples,
                aclsMARSSIMClass,
                aclsErrorReport,
                asHTMLFilePath,
                asHTMLReportName,
                aclsResultDocumentation)


                ' The seed is narrowed with CShort, so a seed outside -32768 to 32767 raises an
                ' overflow error that ends up in ErrorHandler; the grid spacing comes back in dNX
                ' and dNY.
                SimpleGridDesign(adNewX,
                adNewY,
                adNewZ,
                aclsNewSampleDesignParameters.NumberOfNewSamples,
                aclsNewSampleDesignParameters.SimpleGridStyle,
                acolLayers,
                aclsDataExtent,
                aclsNewSampleDesignParameters.CoreSample,
                alNumberofSuccessfulNewSamples,
                CShort(aclsNewSampleDesignParameters.RandomSeed),
                aclsErrorReport,
                dNX,
                dNY)

                ' The spacing used by the layout, not a grid definition, is what the documentation
                ' records for this design.
                aclsResultDocumentation.MapResult.NewSampleResults.HorizontalDistanceBetweenGridBasedSamples = dNX
                aclsResultDocumentation.MapResult.NewSampleResults.VerticalDistanceBetweenGridBasedSamples = dNY
                aclsResultDocumentation.MapResult.NewSampleResults.ShowTheGridInTheBackground = False
                ' The recorded grid type is the user's grid style, unlike the fixed value 3 used
                ' for the standard grids.
                aclsResultDocumentation.MapResult.NewSampleResults.TypeOfGrid_Triangle_or_Square = aclsNewSampleDesignParameters.SimpleGridStyle

            Case clsSampleDesigns.SimpleUnAlignedGrid
                ' Sample count is decided first again; the unaligned layout below depends on it.
                DetermineNumberOfSamples(aclsDataQueryTools.SADAFile,
                abSADAFileHasHardData,
                aclsNewSampleDesignParameters.MethodForChoosingNumberOfSamples,
                aclsNewSampleDesignParameters.NumberOfNewSamples,
                aclsRiskParameters,
                alChemicalID,
                aclsDataQueryTools.NumberOfMediaContaminants(aclsDataQueryTools.MediaData.MediaId),
                aclsDataQueryTools.MediaTypeContaminantArray,
                aclsDataQueryTools.MediaData,
                aclsRemedialDesign,
                aclsDataQueryTools.NumberOfContaminants,
            aclsDataQueryTools.ContaminantIsIncluded,
                abContaminantIsRegisteredForCurrentAnalysis,
                alAnalysisIndexes,
                asContaminantNames,
                aclsAnalysisTypes, aclsEcologicalRiskParameters,
                aclsNewSampleDesignParameters,
                aclsNewSampleDesignParameters.NumberOfNewSamples,
                aclsMARSSIMClass,
                aclsErrorReport,
                asHTMLFilePath,
                asHTMLReportName,
                aclsResultDocumentation)


                ' Unlike the aligned simple grid, the seed is converted with CInt and the media
                ' data and constraint percentage are passed; no spacing is returned.
                SimpleUnalignedGridDesign(adNewX,
                adNewY,
                adNewZ,
                aclsNewSampleDesignParameters.NumberOfNewSamples,
                aclsNewSampleDesignParameters.SimpleGridStyle,
                acolLayers,
                aclsDataExtent,
                aclsNewSampleDesignParameters.CoreSample,
                alNumberOfSuccessfulNewSamples,
                CInt(aclsNewSampleDesignParameters.RandomSeed),
                aclsErrorReport,
                aclsDataQueryTools.MediaData,
                aclsNewSampleDesignParameters.UnAlignmentConstraintPercentage)

                ' Only the constraint percentage is documented here; no spacing or grid type is
                ' recorded for this design.
                aclsResultDocumentation.MapResult.NewSampleResults.SubCellConstraintPercentage = aclsNewSampleDesignParameters.UnAlignmentConstraintPercentage


            Case clsSampleDesigns.AdaptiveFill
                ' Documents the chemical's grid, then places samples using the sampled locations,
                ' the minimum separation settings and the include flags.
                aclsResultDocumentation.AddGridInformation(acolGeospatialParameters(alChemicalID).GridDefinition)
                CalculateAdaptiveFillSampleLocations(aclsNewSampleDesignParameters.NumberOfNewSamples,
                abThreeDimensional, acolGeospatialParameters(alChemicalID),
                         clsStandardSampledData.NumberOfData, clsStandardSampledData.Easting,
                         clsStandardSampledData.Northing, clsStandardSampledData.Depth,
                         abUseOnlySelectedDataForInterpolation, aclsNewSampleDesignParameters.UseMinimumSeparationCriteria,
                         aclsNewSampleDesignParameters.MinimumSeparationDistance, acolLayers,
                         aclsNewSampleDesignParameters.CoreSample, alNumberofSuccessfulNewSamples, adNewX,
                         adNewY, adNewZ, clsStandardSampledData.Include, aclsNewSampleDesignParameters,
                         aclsErrorReport, aclsDataQueryTools.MediaData)

                ' Exits only on a positive error ID; any other nonzero ID still stops the routine
                ' at the shared check after the Select.
                If aclsErrorReport.ErrorID > 0 Then

                    Exit Sub

                End If

            ' Soft-data AOC boundary designs document whichever model grid is in use, chosen by
            ' the same stored-model test as the soft-data rank design.
            Case clsSampleDesigns.AOCBoundaryDesignSoftDataOnly
                If abUseStoredModel Then

                    aclsResultDocumentation.AddGridInformation(aclsInformationSet.SimpleSpatialModelResult.BasicParameters.GridDefinition)

                Else

                    aclsResultDocumentation.AddGridInformation(aclsInformationSet.UserDefinedModel.GridDefinition)

                End If

                ' Hard-data and soft-data AOC designs share this calculator; only the grid
                ' documented beforehand differs.
                CalculateAOCBoundaryDesign(aclsInformationSet,
                aclsResultDocumentation,
                aclsStoredModelResults,
            aclsDataQueryTools,
            acolGeospatialParameters,
            acolVariographySets,
            alChemicalID,
            abThreeDimensional,
            abUseOnlySelectedDataForInterpolation,
            acolLayers,
            aclsRemedialDesign,
            abLogTransformed,
            aclsNewSampleDesignParameters,
            aStatusBar,
            aclsErrorReport,
            afrmProgress, aclsAnalysisTypes,
            asContaminantNames, aclsRiskParameters,
            aclsEcologicalRiskParameters, alAnalysisIndexes,
            abContaminantIsRegisteredForCurrentAnalysis,
            aclsColorPreferencesForVariousItems)



            ' Both hard-data AOC variants document the chemical's grid and then use the same
            ' boundary calculator.
            Case clsSampleDesigns.AOCBoundaryDesign, clsSampleDesigns.SimpleAOCBoundaryDesign
                aclsResultDocumentation.AddGridInformation(acolGeospatialParameters(alChemicalID).GridDefinition)
                CalculateAOCBoundaryDesign(aclsInformationSet,
                aclsResultDocumentation,
                aclsStoredModelResults, aclsDataQueryTools, acolGeospatialParameters, acolVariographySets,
                alChemicalID, abThreeDimensional,
                abUseOnlySelectedDataForInterpolation, acolLayers, aclsRemedialDesign, abLogTransformed,
                aclsNewSampleDesignParameters, aStatusBar, aclsErrorReport, afrmProgress, aclsAnalysisTypes,
                asContaminantNames, aclsRiskParameters, aclsEcologicalRiskParameters, alAnalysisIndexes,
                abContaminantIsRegisteredForCurrentAnalysis, aclsColorPreferencesForVariousItems)

        End Select
        aclsSampleDesigns = Nothing

        ' Several calculators report failure through ErrorID instead of raising an error, so this
        ' check keeps parameters and map values from being documented after a failed calculation.
        If aclsErrorReport.ErrorID <> 0 Then

            Exit Sub

        End If

        'Add Sampling Design Parameters to ResultsDocumentation
        aclsResultDocumentation.AddSamplingDesignParameters(aclsNewSampleDesignParameters)

        ' Only sampled data copies its values and include flags into the point map, replacing any
        ' point values array a calculator left there.
        If alDataType = clsDataTypes.SampledData Then

            aclsResultDocumentation.MapResult.PointValues = clsStandardSampledData.SampledValue
            aclsResultDocumentation.MapResult.IncludePoint = clsStandardSampledData.Include

        End If

        ' Final map values are set from the data type, subtype, design ID and both model sources.
        SetEstimatedValuesArray(aclsResultDocumentation.MapResult.FinalMapValues, alDataType, alDataSubType, aclsNewSampleDesignParameters.NewSampleDesignID, aclsInformationSet.UserDefinedModel, aclsInformationSet.SimpleSpatialModelResult, aclsSADAConstants)


        ' The caller's original location is restored at the end of a successful run.
        aclsErrorReport.ErrorLocation = asCurrentWorkingDirectory

        ' Ends the normal path here so the error handler below is reached only through On Error.
        Exit Sub

' The handler records the error and returns without Resume, so the coordinate arrays may be partly
' filled and the error location keeps the appended routine name.
ErrorHandler:

        ' Description and number come from the active Err object; a nonzero ErrorID is the signal
        ' callers test.
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
    End Sub

End Module
