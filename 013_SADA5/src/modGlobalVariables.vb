' Holds the program's shared state as public module fields and supplies the three routines that
' manage it over a project's life. SetInitialParameters allocates the collections and settings
' objects, fills in defaults, and places the step forms' dummy form beside the steps window.
' ResetGlobalVariables sets the fields back to Nothing, zero, False or empty strings, closes the
' data file and can delete the interim file. ResetTheFormsAndTheirObjects blanks the main form,
' steps window, graphics viewer and the step forms' direct controls, then swaps in a fresh
' query-tools object and a fresh report form. Both reset routines turn on On Error Resume Next, so
' a failing step is skipped and the rest still run.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
''' <summary>
''' A Module's fields exist once per process and are visible by bare name everywhere. Every form and
''' class that reads them therefore sees the same values, and a write made by any caller is seen by
''' all the others at once.
''' </summary>
Module modGlobalVariables
    'global variables
    Public glPreviousPictureContent As Integer
    Public gcolResultDocuments As colResultDocumentation
    Public gclsThreeDEllipGridEfficiencyCheck As clsThreeDEllipGridParameters
    Public gclsMARSSIMQuickCheckData As clsMARSSIMSampleDesign
    Public gclsSmoothedDataSet As clsInformationSet
    Public gcolContinuousToCategory As colContinuousToCategory
    Public gclsPrinterSettings As PrinterSettings
    Public gcolInformationSets As colInformationSets
    ''' <summary>
    ''' Cleared by ResetGlobalVariables, but neither routine here allocates it. After a reset it
    ''' stays Nothing until code elsewhere sizes it.
    ''' </summary>
    Public glComboIndexToStoredResultChemicalID() As Integer
    Public gbSADAIsEnding As Boolean
    Public gcolRoseParameters As colRoseParameters
    Public gclsElevationGridSpecs As clsGridDefinition
    Public gclsColorPreferencesForVariousItems As clsColorPreferencesForVariousItems
    ''' <summary>
    ''' SetInitialParameters reads gfrmStepsWindow and gfrmGraphicsViewer, and
    ''' ResetTheFormsAndTheirObjects uses all three of these forms. None of them is created in this
    ''' module, so they must be assigned before either routine runs.
    ''' </summary>
    Public gfrmTheMainForm As frmTheMainForm
    Public gfrmGraphicsViewer As frmMap
    Public gfrmStepsWindow As frmControlPanel
    ''' <summary>
    ''' Two-dimensional array that ResetGlobalVariables releases; nothing in this module sizes it.
    ''' </summary>
    Public gdAnalyteAndCoAnalyteData(,) As Double
    Public gclsDataQueryTools As clsDataQueryTools
    Public gclsCoreHoleInformation As clsCoreHoleInformation
    Public gclsPhotoToolProperties As clsPhotoToolProperties
    Public gclsStoredModelResults As clsStoredModelResults
    Public gcolGISInternals As colGISInternals
    Public gsLayerDesignComboBoxToClassArray() As String
    Public gclsStepForms As clsStepForms
    Public glVerticalChoice As Integer
    Public gbGeospatialModelIsAStoredResult As Boolean
    Public gbSuspendResizeRefresh As Boolean
    Public gclsEngineeringAnnotations As clsEngineeringAnnotations
    Public glLastMarker As Integer
    Public gfrmFindLabel As frmFindLabel
    Public gclsCanvasEvents As clsCanvasEvents
    Public glTypeOfPictureInHistogram As Integer
    Public gbUserDefinedSiteBoundariesAreInEffect As Boolean
    Public gclsEventSupression As clsEventSuppression
    Public gcolHTMLReports As colHTMLReports
    Public gbUseColocatedDataOnly As Boolean
    Public gfrmHTMLReport As frmEditHTMLReport
    Public gfrmPolygonPointEditor As frmPolygonPointEditor
    ''' <summary>
    ''' Not opened, closed or cleared by any routine in this module.
    ''' </summary>
    Public gdbSADAINIFile As DAO.Database
    Public gclsEnvironmentalPreferences As clsEnvironmentalPreferences
    Public gclsSelectionState As clsSelectionState
    Public gbAutoFitBoth As Boolean
    Public glBackGroundMatch() As Integer
    Public gbAutoFitModels() As Boolean
    Public gbSuppressApplyToAllLayersQuestion As Boolean
    Public gclsEditableGridDefinition As clsGridDefinition
    Public gclsResult As clsResult
    ''' <summary>
    ''' TheGraph is created by SetInitialParameters, while TheMap is not created in this module.
    ''' ResetGlobalVariables still writes TheMap.NumberOfData, so TheMap must already exist when a
    ''' reset runs.
    ''' </summary>
    Public TheMap As clsMapStructure
    Public TheGraph As clsGraphStructure
    Public gdCDFValue() As Double
    Public gdCDFFreq() As Double
    Public gclsRemedialDesign As clsRemedialDesign
    Public glCurrentStep As Integer
    Public glSteps() As Integer
    Public gclsInterview As clsInterview
    Public glCorrelationModelStructureIDIndex() As Integer
    Public gclsCrossValidationInformation As clsCrossValidationInformation
    Public gbAutoFitVariogramValues As Boolean
    Public gclsNewSampleDesignParameters As clsSampleDesignParameters
    ''' <summary>
    ''' Four-dimensional array, released on reset and not sized here.
    ''' </summary>
    Public gdRoseValues(,,,) As Double
    Public gclsSignTestParameters As clsSignTestParameters
    Public gclsWilcoxonRankSumTestParameters As clsWilcoxonRankSumParameters
    Public gclsQuantileTestParameters As clsQuantileTestParameters
    Public gcolVariographySets As colVariographySets
    Public gcolResults As colResults
    Public gclsActiveGridDefinition As clsGridDefinition
    Public gcolLayerDesigns As colLayerDesigns
    Public gcolPolygonLevels As colPolygonLevels
    ''' <summary>
    ''' Not set in this module. When it is True, ResetGlobalVariables deletes the file named by
    ''' gsIterimSadaFileName.
    ''' </summary>
    Public gbKillTemporarySADAFile As Boolean
    Public gbSADAFileHasHardData As Boolean
    Public glComboIndexToInterpolationMethodArray() As Integer
    Public glComboIndexToSimulationMethodArray() As Integer
    Public glComboIndexToInterviewArray() As Integer
    Public glComboIndexToSampleDesignIDMapping() As Integer
    Public gsInterviewStrings() As String
    Public gbShowOnlyIncludedPolygons As Boolean
    Public gclsCopyOfPolygonStructure As clsPolygonStructure
    Public glPolygonForm As Integer
    Public gdCurrentZValue As Double
    Public gclsActivePolygonStructure As clsPolygonStructure
    Public glPolygonStructureID As Integer
    Public gclsAlphaBetaData As clsAlphaBetaData
    Public glTableIndexersCorrespondingToAlphabetizedNames() As Integer
    Public gclsEcologicalRiskParameters As clsEcologicalRiskParameters
    Public gdEcologicalDoseCriteria() As Double
    Public gbUseDefaultThreeDView As Boolean
    Public gsImportDataFile As String
    Public gclsAnalysisTypes As clsAnalysisTypes
    Public gsRecentDataQueries() As String
    Public gsMaximumEndingDate As String
    Public gsMinimumStartingDate As String
    Public gbDataQueryRequired As Boolean
    Public gbIncludeHardData() As Boolean
    Public glNumberOfHardDataPointers As Integer
    Public gclsPictureProperties As clsPictureProperties
    Public gdBenchmarkValue As Double
    Public gclsUserDefinedSiteBoundaries As clsDataSpatialExtent
    Public gclsSiteBoundaries As clsDataSpatialExtent
    Public gclsDataExtent As clsDataSpatialExtent
    Public gcolTitleFormats As colTitles
    Public gcolAxisFormats As colAxisFormats
    Public gbANullPictureIsPresent As Boolean
    Public gcolGeospatialParameters As colGeospatialParameters
    Public gclsRiskParameters As clsRiskParameters
    Public gdTheScreeningGoal As Double
    Public gsBenchmarkChoice As String
    Public gdPostRemediationBlockRisk() As Double
    Public glAutoNumberDataIndex() As Integer
    ''' <summary>
    ''' SetInitialParameters creates only the scenario parameter editor among these five handles,
    ''' while ResetGlobalVariables releases all five.
    ''' </summary>
    Public ghScenarioParameterEditor As FSERAv5.ScenarioParameterEditor
    ''' <summary>
    ''' SetInitialParameters sets this to the application directory, a backslash and the name
    ''' returned by AValidSADATempFileName. ResetGlobalVariables may delete that file, and it always
    ''' empties the name.
    ''' </summary>
    Public gsIterimSadaFileName As String
    Public gdAnalysisBasedCutoffValue As Double
    Public ghRiskBasedTable As FSERAv5.HumanHealthTable
    Public ghRiskScenarios As FSERAv5.HumanHealthScenarioChoices
    Public ghRiskModel As FSERAv5.HumanHealthModel
    Public ghToxicologicalEditor As FSERAv5.ToxicologicalEditor
    Public glAnalysisIndexes() As Integer
    Public gbContaminantIsRegisteredForCurrentAnalysis() As Boolean
    Public gcolDocumentations As clsDocumentationObjects
    Public gbReDrawTrueThreeD As Boolean
    Public gbShowNumberOfPairedPoints As Boolean
    Public gbShowZeroPairedPoints As Boolean
    Public gbShowZeroValuedPoints As Boolean
    Public gsFormatStatisticalNumbers() As String
    ''' <summary>
    ''' SetInitialParameters sizes this to six slots, 0 to 5. It sets slot 1 True and slots 2 to 5
    ''' False; slot 0 keeps the default False.
    ''' </summary>
    Public gbAnalysiswasSetup() As Boolean
    Public glFileType As Integer
    Public gsImportTableName As String
    ''' <summary>
    ''' Two-dimensional string array that SetInitialParameters passes to
    ''' ExpandLegendKeysToIncludeNewContaminants and ResetGlobalVariables releases.
    ''' </summary>
    Public gsLegendKey(,) As String
    Public gcolLegends As colLegends
    Public gclsLegend As clsLegend
    Public gbAnalysisBasedDecisionFramework As Boolean
    Public gbUseOnlySelectedDataForInterpolation As Boolean
    Public gbViewThreeDimensional As Boolean
    Public NumberOfModelLines As Integer
    Public gdDistance() As Double
    Public gdEstimate(,) As Double
    Public gsApplicationVersion As String
    'Site Boundaries
    Public Structure gtGISBoundary
        ''' <summary>
        ''' A rectangle in easting and northing, given by a minimum and a maximum on each axis. The
        ''' structure itself enforces no order between each pair.
        ''' </summary>
        Dim EastingMin As Double
        Dim EastingMax As Double
        Dim NorthingMin As Double
        Dim NorthingMax As Double
    End Structure
    ''' <summary>
    ''' Not touched by either reset routine or by SetInitialParameters. As a value-type module field
    ''' it keeps whatever the previous project stored across a reset.
    ''' </summary>
    Public gtTheOuterGISBoundaries As gtGISBoundary
    Public glLabelFieldId As Integer
    Public gsSADAFileVersion As String
    Public glSingleIDs() As Integer
    Public glNumberOfSingleIDs As Integer
    Public glSubChemicalID As Integer
    Public glCurrentlySelectedChemicalId As Integer
    ''' <summary>
    ''' Declared As Object, so with Option Strict Off it can hold any value and its members are
    ''' resolved at run time.
    ''' </summary>
    Public gobjObjectCopy As Object
    Public gobjObjectName As Object
    Public glPictureContent As Integer
    Public gbThreeDimensionalFramework As Boolean
    Public gbGoAhead As Boolean
    Public gsUsersDirectory As String
    Public gbShowSplashScreen As Boolean
    Public gsTheLoadingMessage As String
    Public gsTheCalculatingMessage As String
    Public gsTheDrawingMessage As String
    Public gsTheFinishedMessage As String
    Public gsApplicationsDrive As String
    Public gsUsersDrive As String
    Public gdRiskMultiplier As Double
    Public gdRepresentativeConcentration As Double
    Public gsChemicalDatabaseName As String
    Public gsScenarioDatabaseName As String
    Public LocalNumberofNonDetects As Integer
    Public TheSADAFileName As String
    ''' <summary>
    ''' SetInitialParameters sets WorkingSpace to the DAO engine's default workspace, Workspaces(0),
    ''' and ResetGlobalVariables does not clear it. The ten DAO fields declared after it are all set
    ''' to Nothing on reset.
    ''' </summary>
    Public WorkingSpace As DAO.Workspace
    Public SampleSpace As DAO.Workspace
    Public SampleDatabase As DAO.Database
    Public ChemicalDataBase As DAO.Database
    Public ScenarioDatabase As DAO.Database
    Public WorkingTableDef As DAO.TableDef
    Public SampleTableDef As DAO.TableDef
    Public CurrentTable As DAO.Recordset
    Public WorkingTable As DAO.Recordset
    Public SampleTable As DAO.Recordset
    Public CurrentRecordSet As DAO.Recordset
    Public ChemicalID As Integer
    Public WorkspaceName As String
    Public ScreeningValue As Double
    Public VertexId As Integer
    Public LineID As Integer
    ''' <summary>
    ''' Holds a string despite its Object type. It is set to the application directory at start-up
    ''' and to an empty string on reset.
    ''' </summary>
    Public CurrentDirectory As Object
    Public DirectoryName As String
    Public FileCandidate As String
    Public PaintAnalyzeForm As Boolean
    Public gbThreeDimensional As Boolean
    Public Newz() As Double
    Public ShapiroWilk As Short
    Public LocalDetectID() As Boolean
    Public StatisticalResults() As Double
    ''' <summary>
    ''' SetInitialParameters sizes this to 23 slots, 0 to 22, and names slots 1 to 19, 21 and 22.
    ''' Slots 0 and 20 stay Nothing.
    ''' </summary>
    Public StatisticalNames() As String
    Public LocalStatisticalResults() As Double
    Public NumberOfVariables As Short
    Public MaxVar As Short
    Public yValue As Double
    Public xValue As Double
    Public vValue As Double
    Public InfoId As Short
    Public Histo() As Double
    Public Freq() As Integer
    Public NumberofIncrements As Integer
    Public HistogramIncrement As Double
    Public Freqmax As Integer
    Public Freqmin As Integer
    ''' <summary>
    ''' Reset to the Boolean False rather than to Nothing; as an Object it can still hold either.
    ''' </summary>
    Public ProportionScale As Object
    Public NDir(,) As Integer
    Public MajorAxisWasPicked(,) As Boolean
    Public MinorAxisWasPicked(,) As Boolean
    Public Minordirection(,) As Integer
    Public MajorDirection(,) As Integer
    Public ScreenerUse As Short
    Public SelectMajorAxisOn As Boolean
    Public SelectMinorAxisOn As Boolean
    Public SelectOn As Boolean
    Public SelectAxisOn As Boolean
    Public IvTail() As Short
    Public IvHead() As Short
    Public IvType() As Short
    Public tmin As Double
    Public tmax As Double
    Public glCutoffCounter As Integer
    Public CurrentConeCutoffCounter As Integer
    ''' <summary>
    ''' SetInitialParameters sets these limits to 0 lags, 4 directions and 10 cutoffs, and
    ''' ResetGlobalVariables returns all three to 0.
    ''' </summary>
    Public MaximumNumberOfLags As Short
    Public MaximumNumberOfDirections As Short
    Public MaximumNumberOfCutoffs As Short
    Public MaxDir As Short
    Public ICut As Double
    Public Epslon As Double
    Public MaxData As Integer
    Public Maxlg As Short
    Public MxVarg As Short
    Public Nvarg As Short
    Public Mvar As Double
    Public Dmxdlv As Double
    Public Dmaxlg As Double
    Public DmaxDir As Double
    Public DmaxVar As Double
    Public Dmxvarg As Double
    Public Dndir As Double
    Public dnd As Double
    Public Dnlag As Double
    Public Dnvarg As Double
    Public Divtail() As Double
    Public Divhead() As Double
    Public Divtype() As Double
    Public Dlagnumber As Double
    Public Azm() As Double
    Public Atol() As Double
    Public Bandwh() As Double
    Public Bandwd() As Double
    Public Dip() As Double
    Public Dtol() As Double
    Public XLag As Double
    Public XlTol As Double
    Public Dis() As Double
    Public Gam() As Double
    Public PostSampleNumberOfBlocks As Integer
    Public SmallestNumberofBlocks As Integer
    Public QualifiedSample() As Short
    Public NumberOfQualifyingSampleNodes As Integer

    ''' <summary>
    ''' Win32 call from user32 that moves, sizes and restacks a window in one call. hWndInsertAfter
    ''' picks the Z-order slot and wFlags select which of position, size and order are applied.
    ''' Handles are passed as 32-bit Integer here.
    ''' </summary>
    Public Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer

    Private mclsSADAConstants As New clsSADAConstants
    ''' <summary>
    ''' Created with New when the module is first initialized, not in SetInitialParameters. Neither
    ''' routine here replaces or disposes these two forms, so they outlive a reset.
    ''' </summary>
    Public gfrmPointQueryResults As New frmPointQuery
    Public gfrmLineReader As New frmLineReader
    ''' <summary>
    ''' Starts False, and nothing in this module changes it.
    ''' </summary>
    Public gbReadyForSADARelease As Boolean = False
    ''' <summary>
    ''' Bounds of 4 on each of three dimensions give 5 x 5 x 5 = 125 doubles, indexed 0 to 4.
    ''' ResetGlobalVariables sets it to Nothing and SetInitialParameters does not resize it, so it
    ''' stays Nothing after a reset until code elsewhere redimensions it.
    ''' </summary>
    Public rotmat(4, 4, 4) As Double

    ''' <summary>
    ''' The 2D viewer state (clsPictureProperties.TwoDimensionalViewerState) that shows the map
    ''' and its legend only, without annotations: 1, as clsEngineeringAnnotations draws none for it.
    ''' </summary>
    Public Enum TwoDimensionalViewerStates
        frm2dOnly = 1
    End Enum

    ''' <summary>
    ''' Picture contents named apart from clsPictureTypes. No picture type of the program is a
    ''' particle picture or a general model concept, so the code fixes no value: -1 and -2 keep
    ''' them distinct from every picture content.
    ''' </summary>
    Public Enum Entities
        gsParticles = -1
        gsGeneralModelConcept = -2
    End Enum

    ''' <summary>
    ''' Media IDs, the clsMediaTypes codes.
    ''' </summary>
    Public Enum MediumID
        Air = clsMediaTypes.Air
    End Enum

    ''' <summary>
    ''' Polygon styles, the clsGraphicalConstants codes: a circle is the ellipse.
    ''' </summary>
    Public Enum Style
        Circular = clsGraphicalConstants.Ellipse
    End Enum

    ''' <summary>
    ''' Returns the module's state to empty values between projects, mostly by assigning Nothing.
    ''' Its closing lines close the query tools' data file, may delete the interim file, and release
    ''' the query tools themselves. It recreates one object, the picture properties, and writes
    ''' glVerticalChoice = 1 and several True display flags instead of plain defaults.
    ''' </summary>
    Public Sub ResetGlobalVariables()
        ' Assigning Nothing to a value-type field gives its default, so Integer and Double fields
        ' become 0 and Boolean fields become False. Reference and array fields drop their object.
        glPreviousPictureContent = Nothing
        gcolResultDocuments = Nothing
        gclsThreeDEllipGridEfficiencyCheck = Nothing
        gclsMARSSIMQuickCheckData = Nothing
        gcolContinuousToCategory = Nothing
        gclsSmoothedDataSet = Nothing
        glComboIndexToStoredResultChemicalID = Nothing
        gcolRoseParameters = Nothing
        gbSADAIsEnding = False
        gcolInformationSets = Nothing
        gclsElevationGridSpecs = Nothing
        Dim gclsSADAConstants As New clsSADAConstants
        gclsPhotoToolProperties = Nothing
        gcolGISInternals = Nothing
        ' The handler stays in effect until the routine ends. From here on any statement that
        ' raises an error is skipped, and execution continues with the next line, so the rest of
        ' the reset always runs to the end.
        On Error Resume Next
        gdAnalyteAndCoAnalyteData = Nothing
        ' The step forms are hidden through gclsStepForms while it still refers to them, before
        ' the field is released.
        gclsStepForms.HideAllTheStepForms()
        gclsColorPreferencesForVariousItems = Nothing
        gclsStepForms = Nothing
        glComboIndexToSimulationMethodArray = Nothing
        gclsStoredModelResults = Nothing
        ' Set to 1 rather than 0, matching the value SetInitialParameters gives it.
        glVerticalChoice = 1
        gsInterviewStrings = Nothing
        gbAutoFitModels = Nothing
        gdCDFValue = Nothing
        gdCDFFreq = Nothing
        gclsCoreHoleInformation = Nothing
        glLastMarker = Nothing
        gbSuspendResizeRefresh = False
        gclsCanvasEvents = Nothing
        glTypeOfPictureInHistogram = Nothing
        gbUserDefinedSiteBoundariesAreInEffect = False
        Dim frmAForm As Form
        For Each frmAForm In gclsStepForms.CollectionOfStepForms
            frmAForm.Visible = False
        Next frmAForm
        gclsEngineeringAnnotations = Nothing
        gclsEventSupression = Nothing
        gclsUserDefinedSiteBoundaries = Nothing
        gbSuppressApplyToAllLayersQuestion = False
        gclsEventSupression.ControlledLoadOfSADAInterface = False
        glCurrentStep = Nothing
        NumberOfModelLines = Nothing
        gclsSelectionState = Nothing
        gclsEditableGridDefinition = Nothing
        gclsResult = Nothing
        gclsInterview = Nothing
        gclsRemedialDesign = Nothing
        glSteps = Nothing
        gclsCrossValidationInformation = Nothing
        gclsQuantileTestParameters = Nothing
        gclsNewSampleDesignParameters = Nothing
        gdRoseValues = Nothing
        gclsSignTestParameters = Nothing
        gclsWilcoxonRankSumTestParameters = Nothing
        gcolVariographySets = Nothing
        gcolLayerDesigns = Nothing
        gcolResults = Nothing
        gcolPolygonLevels = Nothing
        gclsActiveGridDefinition = Nothing
        gbSADAFileHasHardData = False
        gclsSelectionState.Interview = Nothing
        glComboIndexToInterpolationMethodArray = Nothing
        glComboIndexToSampleDesignIDMapping = Nothing
        ' True, matching the default SetInitialParameters sets.
        gbShowOnlyIncludedPolygons = True
        gdCurrentZValue = Nothing
        gclsCopyOfPolygonStructure = Nothing
        gclsActivePolygonStructure = Nothing
        gclsAlphaBetaData = Nothing
        ' gclsDataQueryTools is released only at the end of this routine. Its properties are
        ' therefore cleared here and below while the object still exists.
        gclsDataQueryTools.IncludeContaminantIfRegisteredForCurrentAnalysis = True
        gclsEcologicalRiskParameters = Nothing
        glTableIndexersCorrespondingToAlphabetizedNames = Nothing
        gbUseDefaultThreeDView = True
        gsRecentDataQueries = Nothing
        gsMaximumEndingDate = ""
        gsMinimumStartingDate = ""
        gbDataQueryRequired = False
        gclsPictureProperties = Nothing
        gclsSiteBoundaries = Nothing
        gclsDataExtent = Nothing
        gbIncludeHardData = Nothing
        glNumberOfHardDataPointers = Nothing
        gcolTitleFormats = Nothing
        gcolAxisFormats = Nothing
        gbANullPictureIsPresent = False
        gcolGeospatialParameters = Nothing
        ghScenarioParameterEditor = Nothing
        ghRiskBasedTable = Nothing
        ghRiskScenarios = Nothing
        ghRiskModel = Nothing
        ghToxicologicalEditor = Nothing
        gbAnalysiswasSetup = Nothing
        gsBenchmarkChoice = ""
        glAutoNumberDataIndex = Nothing
        gbViewThreeDimensional = Nothing
        gdPostRemediationBlockRisk = Nothing
        On Error Resume Next
        ' These three flags become True on reset, but SetInitialParameters does not set them.
        ' Before the first reset they hold the Boolean default False.
        gbShowNumberOfPairedPoints = True
        gbShowZeroPairedPoints = True
        gbShowZeroValuedPoints = True
        gsImportTableName = ""
        glFileType = Nothing
        gsLegendKey = Nothing
        gbUseOnlySelectedDataForInterpolation = Nothing
        gdDistance = Nothing
        gdEstimate = Nothing
        ' A new picture-properties object is created so that the zoom flag here and the six
        ' cross-section limits further down are set on a live object. The reset therefore leaves
        ' this field allocated, not Nothing.
        gclsPictureProperties = New clsPictureProperties
        gclsPictureProperties.ThePictureIsZoomed = False
        glPictureContent = Nothing
        ' The map keeps the points of the last picture that set them; the next project starts with none.
        TheMap.NumberOfData = Nothing
        glLabelFieldId = Nothing
        glSingleIDs = Nothing
        glNumberOfSingleIDs = Nothing
        gbUseColocatedDataOnly = Nothing
        gclsDataQueryTools.ContaminantIsIncluded = Nothing
        glBackGroundMatch = Nothing
        gclsDataQueryTools.NumberOfIncludedContaminants = Nothing
        glAnalysisIndexes = Nothing
        gclsDataQueryTools.MediaType = Nothing
        gsTheLoadingMessage = ""
        gsTheCalculatingMessage = ""
        gsTheDrawingMessage = ""
        gsTheFinishedMessage = ""
        gclsSelectionState.PreviouslySelectedAnalyte = Nothing
        gbThreeDimensionalFramework = False
        gclsSelectionState.InitialSetup = Nothing
        glSubChemicalID = Nothing
        gclsRemedialDesign.DecisionFrameworkScale = clsGeospatialConstants.BlockScale
        QualifiedSample = Nothing
        NumberOfQualifyingSampleNodes = Nothing
        LocalNumberofNonDetects = Nothing
        TheSADAFileName = ""
        SampleSpace = Nothing
        On Error Resume Next
        ' The data file is closed while the query tools still hold it, and only then is the
        ' reference dropped.
        gclsDataQueryTools.SADAFile.Close()
        gclsDataQueryTools.SADAFile = Nothing
        ChemicalDataBase = Nothing
        SampleDatabase = Nothing
        ScenarioDatabase = Nothing
        WorkingTableDef = Nothing
        SampleTableDef = Nothing
        WorkingTable = Nothing
        SampleTable = Nothing
        CurrentTable = Nothing
        CurrentRecordSet = Nothing
        ' Kill deletes the file only when the flag is set. The name is then emptied either way, so
        ' a second reset has no name left to delete.
        If gbKillTemporarySADAFile Then Kill(gsIterimSadaFileName)
        gsIterimSadaFileName = ""
        gbContaminantIsRegisteredForCurrentAnalysis = Nothing
        ChemicalID = Nothing
        gclsDataQueryTools.ContaminantNames = Nothing
        WorkspaceName = ""
        gclsDataQueryTools.CASNumbers = Nothing
        ScreeningValue = Nothing
        ' Stores an empty string in the Object field rather than Nothing.
        CurrentDirectory = ""
        DirectoryName = ""
        FileCandidate = ""
        PaintAnalyzeForm = Nothing
        gbThreeDimensional = Nothing
        Newz = Nothing
        ' Releases the whole 125-element array declared with the module.
        rotmat = Nothing
        gclsDataQueryTools.LogTransformed = Nothing
        gbGoAhead = Nothing
        SelectMajorAxisOn = Nothing
        SelectMinorAxisOn = Nothing
        ShapiroWilk = Nothing
        LocalDetectID = Nothing
        StatisticalResults = Nothing
        StatisticalNames = Nothing
        LocalStatisticalResults = Nothing
        NumberOfVariables = Nothing
        MaxVar = Nothing
        xValue = Nothing
        yValue = Nothing
        vValue = Nothing
        InfoId = Nothing
        Histo = Nothing
        Freq = Nothing
        NumberofIncrements = Nothing
        HistogramIncrement = Nothing
        Freqmax = Nothing
        Freqmin = Nothing
        ProportionScale = False
        NDir = Nothing
        MajorAxisWasPicked = Nothing
        MinorAxisWasPicked = Nothing
        Minordirection = Nothing
        MajorDirection = Nothing
        ScreenerUse = Nothing
        SelectOn = False
        SelectAxisOn = Nothing
        IvTail = Nothing
        IvHead = Nothing
        IvType = Nothing
        tmin = Nothing
        tmax = Nothing
        glCutoffCounter = Nothing
        CurrentConeCutoffCounter = Nothing
        MaximumNumberOfLags = Nothing
        MaximumNumberOfDirections = Nothing
        MaximumNumberOfCutoffs = Nothing
        gobjObjectCopy = Nothing
        gobjObjectName = Nothing
        ' These limits belong to the picture-properties object created earlier in this routine, so
        ' they are written as 0 on that new object.
        gclsPictureProperties.ZCrossMin = Nothing
        gclsPictureProperties.ZCrossMax = Nothing
        gclsPictureProperties.XCrossMin = Nothing
        gclsPictureProperties.XCrossMax = Nothing
        gclsPictureProperties.YCrossMin = Nothing
        gclsPictureProperties.YCrossMax = Nothing
        MaxDir = Nothing
        ICut = Nothing
        Epslon = Nothing
        MaxData = Nothing
        Maxlg = Nothing
        MxVarg = Nothing
        Nvarg = Nothing
        Mvar = Nothing
        Dmxdlv = Nothing
        DmaxDir = Nothing
        DmaxVar = Nothing
        Dmaxlg = Nothing
        Dmxvarg = Nothing
        dnd = Nothing
        Dnlag = Nothing
        Dndir = Nothing
        Dnvarg = Nothing
        Divtail = Nothing
        Divhead = Nothing
        Divtype = Nothing
        Dlagnumber = Nothing
        Azm = Nothing
        Atol = Nothing
        Bandwh = Nothing
        Bandwd = Nothing
        Dip = Nothing
        Dtol = Nothing
        XLag = Nothing
        XlTol = Nothing
        Dis = Nothing
        Gam = Nothing
        gclsRiskParameters = Nothing
        gdRiskMultiplier = Nothing
        gdRepresentativeConcentration = Nothing
        gsChemicalDatabaseName = ""
        gsScenarioDatabaseName = ""
        ' Released last because the lines above read and write its members and close its data file
        ' first.
        gclsDataQueryTools = Nothing
        gclsSADAConstants = Nothing

    End Sub

    ''' <summary>
    ''' Clears the user interface for a new project. It replaces the query tools and the HTML report
    ''' form with new objects, disposes the polygon point editor, hides step buttons and menus,
    ''' blanks the status panels, and resets the direct controls of each step form by type. Any
    ''' control or form that is not loaded is skipped by the error handler.
    ''' </summary>
    Public Sub ResetTheFormsAndTheirObjects()
        On Error Resume Next 'In the event that a form has not yet been loaded, this avoids an error.
        glComboIndexToInterviewArray = Nothing
        ' Discards any error raised so far, so Err reflects only failures from the steps below.
        Err.Clear()
        ' A fresh object replaces the one ResetGlobalVariables released, so later query code has
        ' an instance to work with.
        gclsDataQueryTools = New clsDataQueryTools
        gfrmHTMLReport.Hide()
        gfrmHTMLReport.Dispose()
        gfrmHTMLReport = Nothing 'remove the HTML form 
        gfrmHTMLReport = New frmEditHTMLReport 'and create a brand new one
        gfrmFindLabel.Visible = False
        ' Disposed and left Nothing here; SetInitialParameters creates a new editor.
        gfrmPolygonPointEditor.Dispose()
        gfrmPolygonPointEditor = Nothing
        gfrmTheMainForm.mnuViewThreeD.Checked = False

        gfrmTheMainForm.mnuShowReport.Checked = False

        ' The next, back, show-me and help buttons of the steps window are hidden until a step
        ' shows them again.
        gfrmStepsWindow.cmdNext.Visible = False
        gfrmStepsWindow.cmdBack.Visible = False
        gfrmStepsWindow.cmdShowMe.Visible = False

        gfrmStepsWindow.cmdHelp.Visible = False
        gfrmStepsWindow.HideInterviewStepLabels()
        gfrmStepsWindow.HideAllControlPanelObjects()

        gfrmTheMainForm.ClearOutMainFormControls()
        gfrmGraphicsViewer.ClearMyselfOut()
        gclsStepForms.SetSearchNeighborHood.MultipleModelGrid.Visible = False
        gfrmGraphicsViewer.Text = ""
        Dim ThisLabelIndex As Integer
        ' The viewer has two general message labels, indices 0 and 1, and both are hidden.
        For ThisLabelIndex = 0 To 1
            gfrmGraphicsViewer.lblGeneralMessage(ThisLabelIndex).Visible = False
        Next
        ' Restores the bare title, dropping any project name shown in it.
        gfrmTheMainForm.Text = "SADA"
        gfrmTheMainForm.CopyPolygonMenu.Enabled = False
        gfrmTheMainForm.PastePolygonMenu.Enabled = False

        gfrmTheMainForm.mnuHumanHealthRisk.Visible = False
        gfrmTheMainForm.mnuEcological.Visible = False

        gfrmTheMainForm.mnuCustom.Visible = False

        Dim iCounter As Integer
        Dim jCounter As Integer
        ' The panels are indexed from 1 here. With three panels, for example, the loop blanks
        ' panels 1, 2 and 3.
        For iCounter = 1 To gfrmTheMainForm.StatusBar1.Panels.Count
            gfrmTheMainForm.StatusBar1.Panels(iCounter).Text = ""
        Next iCounter
        On Error Resume Next
        gfrmStepsWindow.HideAllControlPanelObjects()
        ' Drops any error from the call above before the control loop starts.
        Err.Clear()
        Dim aform As Form
        Dim acontrol As System.Windows.Forms.Control
        ' A form's Controls collection holds only its direct children. Controls placed inside a
        ' panel or group box are not visited by this loop.
        For Each aform In gclsStepForms.CollectionOfStepForms
            For Each acontrol In aform.Controls
                If TypeOf acontrol Is BeeGrid10.SGGrid Then
                    Dim abeegrid As BeeGrid10.SGGrid
                    abeegrid = CType(acontrol, BeeGrid10.SGGrid)
                    ' Both bounds are inclusive. A grid with RowCount 3 and ColCount 2 has 4 x 3 =
                    ' 12 cells set to an empty string.
                    For iCounter = 0 To abeegrid.RowCount
                        For jCounter = 0 To abeegrid.ColCount
                            abeegrid.Array.Value(iCounter, jCounter) = ""
                        Next jCounter
                    Next iCounter
                    abeegrid.RefreshGroups(BeeGrid10.sgExpand.sgExpandAll)
                End If
                If TypeOf acontrol Is MSFlexGridLib.MSFlexGrid Then
                    Dim amsflex As MSFlexGridLib.MSFlexGrid
                    amsflex = CType(acontrol, MSFlexGridLib.MSFlexGrid)
                    amsflex.Clear()
                End If
                If TypeOf acontrol Is System.Windows.Forms.TextBox Then
                    Dim atextbox As System.Windows.Forms.TextBox
                    atextbox = CType(acontrol, System.Windows.Forms.TextBox)
                    atextbox.Text = ""
                End If
                If TypeOf acontrol Is System.Windows.Forms.RichTextBox Then
                    Dim arichtextbox As System.Windows.Forms.RichTextBox
                    arichtextbox = CType(acontrol, System.Windows.Forms.RichTextBox)
                    arichtextbox.Text = ""
                End If
                If TypeOf acontrol Is System.Windows.Forms.RadioButton Then
                    Dim aradiobutton As System.Windows.Forms.RadioButton
                    aradiobutton = CType(acontrol, System.Windows.Forms.RadioButton)
                    ' Setting Checked on a radio button unchecks its siblings in the same
                    ' container. The last radio button visited in each container is therefore the
                    ' one left checked.
                    aradiobutton.Checked = True
                End If
                If TypeOf acontrol Is System.Windows.Forms.CheckBox Then
                    Dim acheckbox As System.Windows.Forms.CheckBox
                    acheckbox = CType(acontrol, System.Windows.Forms.CheckBox)
                    acheckbox.Checked = False
                End If
                If TypeOf acontrol Is System.Windows.Forms.ToolBar Then
                    Dim atoolbar As System.Windows.Forms.ToolBar
                    atoolbar = CType(acontrol, System.Windows.Forms.ToolBar)
                    ' Toolbar buttons are indexed from 0 to Count - 1, and each is released from
                    ' the pushed state.
                    For iCounter = 0 To atoolbar.Buttons.Count - 1
                        atoolbar.Buttons.Item(iCounter).Pushed = False
                    Next iCounter
                End If
                If TypeOf acontrol Is System.Windows.Forms.PictureBox Then
                    Dim apicturebox As System.Windows.Forms.PictureBox
                    apicturebox = CType(acontrol, System.Windows.Forms.PictureBox)
                    ' Picture boxes are disabled rather than cleared.
                    apicturebox.Enabled = False
                End If
                If TypeOf acontrol Is System.Windows.Forms.ComboBox Then
                    Dim acombo As System.Windows.Forms.ComboBox
                    acombo = CType(acontrol, System.Windows.Forms.ComboBox)
                    acombo.Items.Clear()
                End If
                If TypeOf acontrol Is System.Windows.Forms.ListBox Then
                    Dim alistbox As System.Windows.Forms.ListBox
                    alistbox = CType(acontrol, System.Windows.Forms.ListBox)
                    alistbox.Items.Clear()
                End If
            Next acontrol
        Next aform
        ' Leaves Err empty for the caller whatever failed inside the loop.
        Err.Clear()
    End Sub
    ''' <summary>
    ''' Builds the objects and defaults a new session needs, in an order where later steps use
    ''' earlier ones. The step forms object must exist before its dummy form is placed, and the
    ''' steps window and graphics viewer must already exist because their position and 3D control
    ''' are read. A local constants object is passed to the legend-key expansion and released at the
    ''' end.
    ''' </summary>
    Public Sub SetInitialParameters()

        gcolResultDocuments = New colResultDocumentation
        gclsThreeDEllipGridEfficiencyCheck = New clsThreeDEllipGridParameters
        gclsMARSSIMQuickCheckData = New clsMARSSIMSampleDesign
        ' The quick-check sample design is identified by this fixed name.
        gclsMARSSIMQuickCheckData.Name = "MARSSIM Quick Check"
        gcolContinuousToCategory = New colContinuousToCategory
        gcolInformationSets = New colInformationSets
        gclsSmoothedDataSet = New clsInformationSet

        Dim anAnalysisType As clsAnalysisTypes
        Dim NoMediaData As clsMediaData
        Dim gclsGISInternal As clsGISInternal
        Dim gclsSADAConstants As New clsSADAConstants

        gclsGISInternal = New clsGISInternal
        gclsPrinterSettings = New PrinterSettings
        gbSADAIsEnding = False
        gcolRoseParameters = New colRoseParameters
        ' The rose collection starts with one default parameter set, stored under that set's own
        ' Key.
        Dim gclsRoseParameters As New clsRoseParameters
        gcolRoseParameters.Add(gclsRoseParameters, gclsRoseParameters.Key)
        gclsElevationGridSpecs = New clsGridDefinition
        gcolGISInternals = New colGISInternals
        gclsColorPreferencesForVariousItems = New clsColorPreferencesForVariousItems
        gclsPhotoToolProperties = New clsPhotoToolProperties
        gclsCoreHoleInformation = New clsCoreHoleInformation
        gclsStoredModelResults = New clsStoredModelResults
        anAnalysisType = New clsAnalysisTypes
        NoMediaData = New clsMediaData
        ExpandLegendKeysToIncludeNewContaminants(gsLegendKey, 0, gclsSADAConstants)

        ' Five auto-fit flags, indices 0 to 4, all False; and 36 interview strings, indices 0 to
        ' 35, each Nothing until filled.
        ReDim gbAutoFitModels(4)
        ReDim gsInterviewStrings(35)

        gclsStepForms = New clsStepForms
        ' The dummy form becomes the current step form, placed at the top of the screen flush
        ' against the steps window's right edge and as tall as that window. A steps window at Left
        ' 0 and Width 250, for example, puts the dummy form at Left 250.
        gclsStepForms.CurrentStepForm = gclsStepForms.DummyForm
        gclsStepForms.DummyForm.Top = 0
        gclsStepForms.DummyForm.Left = gfrmStepsWindow.Left + gfrmStepsWindow.Width
        gclsStepForms.DummyForm.Height = gfrmStepsWindow.Height

        ' Starts at 1 here, whereas a reset leaves it at 0 until this routine runs again.
        glLastMarker = 1
        glVerticalChoice = 1
        glTypeOfPictureInHistogram = 0
        gbUserDefinedSiteBoundariesAreInEffect = False

        gbSuspendResizeRefresh = False
        gclsCanvasEvents = New clsCanvasEvents
        gclsEventSupression = New clsEventSuppression
        gcolHTMLReports = New colHTMLReports
        ' Risk support files are looked for in a RiskModels folder under the application
        ' directory.
        gcolHTMLReports.RiskSupportDirectory = SADADirectoryLocation() & "\RiskModels"
        gclsEngineeringAnnotations = New clsEngineeringAnnotations
        ' Recreates the editor that ResetTheFormsAndTheirObjects disposes.
        gfrmPolygonPointEditor = New frmPolygonPointEditor
        glCurrentStep = 0
        gclsUserDefinedSiteBoundaries = New clsDataSpatialExtent
        gclsEventSupression.ControlledLoadOfSADAInterface = False
        gbUseColocatedDataOnly = False
        gbSuppressApplyToAllLayersQuestion = False
        gclsSelectionState = New clsSelectionState
        TheGraph = New clsGraphStructure
        gclsEditableGridDefinition = New clsGridDefinition
        gclsResult = New clsResult
        gclsInterview = New clsInterview
        Dim aform As Form = Nothing
        On Error Resume Next   'In the event a form has not yet been created, but we need to access the object
        gclsRemedialDesign = New clsRemedialDesign
        ' The same block scale that ResetGlobalVariables writes, so both routines leave the same
        ' decision framework scale.
        gclsRemedialDesign.DecisionFrameworkScale = clsGeospatialConstants.BlockScale

        gclsCrossValidationInformation = New clsCrossValidationInformation
        gclsCrossValidationInformation.ReportCrossValidationResults = True

        gclsQuantileTestParameters = New clsQuantileTestParameters
        gclsNewSampleDesignParameters = New clsSampleDesignParameters
        gclsSignTestParameters = New clsSignTestParameters
        gclsWilcoxonRankSumTestParameters = New clsWilcoxonRankSumParameters
        ' The standalone sign, Wilcoxon rank sum and quantile tests and the sample design's own
        ' sign and rank sum objects each get a distinct table name.
        gclsSignTestParameters.TableName = "Sign Test Parameters"
        gclsWilcoxonRankSumTestParameters.TableName = "Wilcoxon Rank Sum Parameters"
        gclsQuantileTestParameters.TableName = "Quantile Test Parameters"
        gclsNewSampleDesignParameters.SignTestParameters.TableName = "MARSSIM Sign Test Parameters"
        gclsNewSampleDesignParameters.WilcoxonRankSumParameters.TableName = "MARSSIM Wilcoxon Rank Sum Parameters"

        gbSADAFileHasHardData = False
        gclsSelectionState.Interview = 0
        gcolResults = New colResults
        gclsActiveGridDefinition = New clsGridDefinition
        gcolPolygonLevels = New colPolygonLevels
        gclsCopyOfPolygonStructure = Nothing
        gbShowOnlyIncludedPolygons = True
        ' gcolLayerDesigns is not created in this routine, so this line depends on a layer design
        ' collection built elsewhere.
        gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayerZOrder = 1
        glPolygonForm = 1
        gclsAlphaBetaData = New clsAlphaBetaData
        gclsEcologicalRiskParameters = New clsEcologicalRiskParameters
        gclsEcologicalRiskParameters.DecisionBasis = 1
        gsImportDataFile = ""
        gsMaximumEndingDate = ""
        gsMinimumStartingDate = ""
        gclsSiteBoundaries = New clsDataSpatialExtent
        gclsDataExtent = New clsDataSpatialExtent
        gclsPictureProperties = New clsPictureProperties
        ' Builds the interim file path that ResetGlobalVariables may later delete.
        gsIterimSadaFileName = SADADirectoryLocation() & "\" & AValidSADATempFileName()
        BuildDefaultLegendCollection(gcolLegends)

        gcolTitleFormats = New colTitles
        gcolAxisFormats = New colAxisFormats
        gcolGeospatialParameters = New colGeospatialParameters
        ' The only one of the five FSERAv5 handles that is created at start-up.
        ghScenarioParameterEditor = New FSERAv5.ScenarioParameterEditor()
        gbANullPictureIsPresent = False
        gclsRiskParameters = New clsRiskParameters
        ' ScenarioId is set to 0 again further down, so the routine ends with ScenarioId 0 and
        ' PathwayId 1.
        gclsRiskParameters.ScenarioId = 1
        gclsRiskParameters.PathwayId = 1
        gclsAnalysisTypes = New clsAnalysisTypes
        ' The analysis count comes from the constants class, and the General analysis starts
        ' selected.
        gclsAnalysisTypes.Number = clsAnalysisTypeConstants.NumberOfAnalysisTypes
        gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.General
        ReDim gbAnalysiswasSetup(5)
        gbAnalysiswasSetup(1) = True
        gbAnalysiswasSetup(2) = False
        gbAnalysiswasSetup(3) = False
        gbAnalysiswasSetup(4) = False
        gbAnalysiswasSetup(5) = False
        gcolDocumentations = New clsDocumentationObjects
        Dim liCounter As Integer
        ' Writes 24 entries, indices 1 to 24, each set to the same Scientific format.
        For liCounter = 1 To 24
            gsFormatStatisticalNumbers(liCounter) = "Scientific"
        Next liCounter
        'Until the window is loaded or shown, use the default settings.
        gclsPictureProperties = New clsPictureProperties

        glLabelFieldId = 0
        ' Fixed status messages; a reset empties all four.
        gsTheLoadingMessage = "Loading . . . "
        gsTheCalculatingMessage = "Calculating . . . "
        gsTheDrawingMessage = "Generating Graphic . . . "
        gsTheFinishedMessage = "Ready"

        ' Slots are filled by index, not in order, and the back-transformed names sit at 17 to 19
        ' after the spatial ones at 7 to 16.
        ReDim StatisticalNames(22)
        StatisticalNames(1) = "Mean"
        StatisticalNames(2) = "Variance"
        StatisticalNames(3) = "UCL95"
        StatisticalNames(4) = "Range"
        StatisticalNames(5) = "Minimum"
        StatisticalNames(6) = "Maximum"
        StatisticalNames(17) = "Back Transformed Mean"
        StatisticalNames(18) = "Back Transformed UCL95"
        StatisticalNames(19) = "Back Transformed Variance"
        StatisticalNames(7) = "Easting Minimum"
        StatisticalNames(8) = "Easting Maximum"
        StatisticalNames(9) = "Northing Minimum"
        StatisticalNames(10) = "Northing Maximum"
        StatisticalNames(11) = "Vertical Minimum"
        StatisticalNames(12) = "Vertical Maximum"
        StatisticalNames(13) = "Max Detect East"
        StatisticalNames(14) = "Max Detect North"
        StatisticalNames(15) = "Max Detect Vertical"
        StatisticalNames(16) = "Max Detect Value"
        StatisticalNames(22) = "Number of Data"
        StatisticalNames(21) = "Number of Detects"
        ' Workspaces(0) is the DAO engine's default workspace.
        WorkingSpace = DAODBEngine_definst.Workspaces(0)
        gclsRiskParameters.ScenarioId = 0
        gdRiskMultiplier = 1
        gsChemicalDatabaseName = SADADirectoryLocation() & "\ToxicologicalProfiles.mdb"
        gsScenarioDatabaseName = SADADirectoryLocation() & "\ScenarioParameters.mdb"
        ' A target risk of one in a million, 1E-6, with a target index of 1.
        gclsRiskParameters.TargetRisk = 0.000001
        gclsRiskParameters.TargetIndex = 1
        Dim sadaLocation As String
        sadaLocation = SADADirectoryLocation()
        CurrentDirectory = SADADirectoryLocation()
        GotoApplicationDirectory()

        ' The variogram limits start at 0 lags, 4 directions and 10 cutoffs, with 10 histogram
        ' increments and the cutoff counter at 0.
        MaximumNumberOfLags = 0
        MaximumNumberOfDirections = 4
        MaximumNumberOfCutoffs = 10
        NumberofIncrements = 10
        glCutoffCounter = 0

        GotoApplicationDirectory()
        MaxVar = 5
        gbGoAhead = False
        Dim azscale(1), ayscale(1), axscale(1), atscale(1) As Double
        ' The 3D options step form is given the graphics viewer's 3D view object, so the viewer
        ' must already be loaded.
        gclsStepForms.SetThreeDOptions.cview3d = gfrmGraphicsViewer.See3D1.getCView3D
        ' Releases the local constants object created for the legend-key call.
        gclsSADAConstants = Nothing
    End Sub
End Module
