Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmControlPanel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A step of the current interview was chosen, by its label, Next, Back or code. alStepIndex is
    ''' the step's position in the interview (1 to NumberOfSteps), not its step ID. The position
    ''' becomes glCurrentStep, its step ID becomes the selection state's CurrentStep, the label is
    ''' highlighted and the step's form is shown. The first step stands for the interview's base
    ''' picture (for point data the data plot, for a blank workspace the site), which is drawn
    ''' again. Step 35 has no form of its own: it asks for the background data set instead.
    ''' </summary>
    Public Sub AStepHasBeenClicked(ByVal alStepIndex As Integer)
        Dim lStepID As Integer
        Dim liLabel As Integer
        Dim lbOk As Boolean

        If gclsInterview Is Nothing Then Exit Sub
        If alStepIndex < 1 Or alStepIndex > gclsInterview.NumberOfSteps Then Exit Sub

        If alStepIndex = 1 Then Call DrawTheBasePicture()

        lStepID = gclsInterview.StepID(alStepIndex)
        glCurrentStep = alStepIndex
        gclsSelectionState.CurrentStep = lStepID

        ' The chosen step is shown in white, the other steps keep the labels' yellow.
        For liLabel = 1 To mcolStepLabels.Count
            If liLabel = alStepIndex Then
                mcolStepLabels(CStr(liLabel)).ForeColor = System.Drawing.Color.White
            Else
                mcolStepLabels(CStr(liLabel)).ForeColor = System.Drawing.Color.Yellow
            End If
        Next liLabel

        With mclsSADAConstants.InterviewSteps
            Select Case lStepID
                Case .SetBackGround
                    ' The match is kept per contaminant and written to the Background Matches
                    ' table, so the choice is saved with the workspace. The background sets the
                    ' user has included are offered: no analysis registers them.
                    If ChemicalID >= 1 And ChemicalID <= gclsDataQueryTools.NumberOfContaminants Then
                        Call GetBackgroundDataMatch(gclsDataQueryTools.ContaminantNames, _
                                                    gclsDataQueryTools.MediaTypeContaminantArray, _
                                                    gclsDataQueryTools.ContaminantMayBeIncluded, _
                                                    gclsDataQueryTools.NumberOfMediaContaminants(clsMediaTypes.BackGroundMedia), _
                                                    glBackGroundMatch(ChemicalID))
                        Call ConstructBackGroundMatchTable(gclsDataQueryTools.SADAFile, gclsDataQueryTools.NumberOfContaminants, gclsDataQueryTools.ContaminantNames, glBackGroundMatch, lbOk)
                    End If
                    Exit Sub
                Case .SetSoftDataSupport
                    Call SetSoftDataSupport()
                Case .FormatPicture
                    gclsStepForms.FormatPicture.SetupTheFormatForm(gbANullPictureIsPresent)
                Case .AssessHelperAnalytes
                    ' The helpers chosen on the previous step are read from its form first.
                    If ChemicalID > 0 Then
                        gclsStepForms.ChooseHelperAnalytes.LoadForm(gcolGeospatialParameters(CStr(ChemicalID)))
                        gclsStepForms.AssessHelperData.UpdateFormWithSelectionSpecificParameters(gcolGeospatialParameters(CStr(ChemicalID)), _
                                                                                             gclsDataQueryTools.ContaminantNames, _
                                                                                             gclsDataQueryTools.NumberOfMediaContaminants, _
                                                                                             gclsDataQueryTools.MediaTypeContaminantArray, _
                                                                                             gclsDataQueryTools.MediaData, _
                                                                                             gclsDataQueryTools.SADAFile)
                    End If
            End Select
        End With

        Call gclsInterview.SetVisiblePropertiesForStepID(gclsSelectionState, ChemicalID > gclsDataQueryTools.NumberOfContaminants, _
                                                         gclsSelectionState.GUISelectedSampleChoice, _
                                                         gclsStepForms.ChooseSampleDesign.mlMethodForChoosingNumberOfSamples, _
                                                         gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, _
                                                         gcolLayerDesigns.CurrentLayerDesign, gclsStepForms, glPictureContent, _
                                                         gclsEnvironmentalPreferences)
        gclsStepForms.CurrentStepForm.AutoScrollPosition = New System.Drawing.Point(0, 0)
    End Sub

    ''' <summary>
    ''' Draws again the picture the interview's first step stands for (for point data the data
    ''' plot); the current step stays. Nothing happens while a contaminant switch suppresses it or
    ''' during the initial setup.
    ''' </summary>
    Public Sub ReturnToBasePicture()
        If gclsEventSupression.SuppressReturnToBasePicture Then Exit Sub
        If gclsSelectionState.InitialSetup Then Exit Sub
        If gclsInterview.NumberOfSteps < 1 Then Exit Sub

        Call DrawTheBasePicture()
    End Sub

    Private Sub DrawTheBasePicture()
        Dim lPictureContent As Integer
        Dim lclsErrorReport As clsErrorReport = Nothing

        lPictureContent = gclsInterview.DeterminePictureTypeBasedOnFirstStepValue(WhatIsTheFirstStep(), gclsSelectionState.interview, _
                                                                                gclsAnalysisTypes, gclsDataQueryTools.DataSubTypes(ChemicalID))
        If lPictureContent > 0 Then
            Call gfrmTheMainForm.InitiateMajorMappingFunctions(lPictureContent, lclsErrorReport, gcolResultDocuments.TemporaryLogFile, glPreviousPictureContent)
            SetDocumentFormatEnabledProperties(glPictureContent, gbANullPictureIsPresent)
        End If
    End Sub

    ''' <summary>
    ''' The counterpart of the step forms' UpdateFormWith* fills: reads what the step forms hold
    ''' back into the parameter objects of the current contaminant. HalfwayLoad reads the forms it
    ''' covers; the forms with a full load of their own (site setup, grid, map arithmetic, user
    ''' model) follow. abOk comes back True.
    ''' </summary>
    Public Sub LoadTheForm(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsCrossValidation As clsCrossValidationInformation, _
                           ByRef acolCurrentLayers As colLayer, ByRef aclsSelectionState As clsSelectionState, _
                           ByRef alPictureContent As Integer, ByRef aclsSignTestParameters As clsSignTestParameters, _
                           ByRef aclsWilcoxonRankSumTestParameters As clsWilcoxonRankSumParameters, ByRef acolLayerDesigns As colLayerDesigns, _
                           ByRef aclsStepForms As clsStepForms, ByRef abShowOnlyIncludedPolygons As Boolean, _
                           ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef alChemicalId As Integer, _
                           ByRef acolVariographySets As colVariographySets, ByRef aclsPhotoToolProperties As clsPhotoToolProperties, _
                           ByRef aclsCrossValidationInformation As clsCrossValidationInformation, _
                           ByRef acolGeospatialParameters As colGeospatialParameters, ByRef aclsActiveGridDefinition As clsGridDefinition, _
                           ByRef aclsEditableGridDefinition As clsGridDefinition, ByRef aclsNewSampleDesignParameters As clsSampleDesignParameters, _
                           ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, _
                           ByRef adEcologicalDoseCriteria As Double, ByRef abLogTransformed As Boolean, _
                           ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef abAnalysisBasedDecisionFramework As Boolean, _
                           ByRef asContaminantName As String, ByRef alCutoffCounter As Integer, _
                           ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsRiskParameters As clsRiskParameters, _
                           ByRef ahRiskScenarios As FSERAv5.HumanHealthScenarioChoices, ByRef alAnalysisIndexes() As Integer, _
                           ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef adRiskMultiplier As Double, _
                           ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsResult As clsResult, ByRef abOk As Boolean, _
                           ByRef alCorrelationModelStructureIDIndex() As Integer, ByRef alMediaType() As Integer, _
                           ByRef aclsElevationGridDefinition As clsGridDefinition, ByRef alComboIndexToStoredResultChemicalID() As Integer, _
                           ByRef asContaminantNames() As String, ByRef aclsPictureProperties As clsPictureProperties)

        Call HalfwayLoad(aclsDataQueryTools, alChemicalId, acolVariographySets, aclsStepForms, aclsSiteBoundaries, _
                         aclsPhotoToolProperties, aclsCrossValidation, acolGeospatialParameters, aclsActiveGridDefinition, _
                         aclsEditableGridDefinition, aclsNewSampleDesignParameters, aclsSelectionState, acolLayerDesigns, _
                         aclsRemedialDesign, aclsEcologicalRiskParameters, adEcologicalDoseCriteria, abLogTransformed, _
                         abUseOnlySelectedDataForInterpolation, abAnalysisBasedDecisionFramework, alCutoffCounter, _
                         aclsCrossValidationInformation, acolCurrentLayers, aclsDataQueryTools.MediaData.MediaId, _
                         aclsStoredModelResults, alCorrelationModelStructureIDIndex, aclsElevationGridDefinition, _
                         alComboIndexToStoredResultChemicalID, aclsPictureProperties)

        aclsStepForms.SetEmptyFileExtents.LoadForm(acolLayerDesigns, abShowOnlyIncludedPolygons, abUseOnlySelectedDataForInterpolation, aclsSiteBoundaries, abOk)
        aclsStepForms.EditUserModel.LoadTheform()

        ' The grid step computes the grid from its boxes, so they must hold a usable size or
        ' count; a grid not set up yet keeps what HalfwayLoad gave it.
        With aclsStepForms.SetGridSpecs
            If .optSpecifyGridBySize.Checked Then
                If IsNumeric(.txtSizeEasting.Text) And IsNumeric(.txtSizeNorthing.Text) Then
                    If CDbl(.txtSizeEasting.Text) > 0 And CDbl(.txtSizeNorthing.Text) > 0 Then .LoadTheform(aclsEditableGridDefinition, aclsSiteBoundaries)
                End If
            Else
                If IsNumeric(.txtNumberEasting.Text) And IsNumeric(.txtNumberNorthing.Text) Then
                    If CDbl(.txtNumberEasting.Text) >= 1 And CDbl(.txtNumberNorthing.Text) >= 1 Then .LoadTheform(aclsEditableGridDefinition, aclsSiteBoundaries)
                End If
            End If
        End With

        ' The map arithmetic form names a stored model only in the map arithmetic interview.
        If alChemicalId > 0 And aclsSelectionState.interview = 31 Then
            If aclsStepForms.StepMapAlgebra.cmbThisMapFunctions.SelectedIndex >= 0 Then
                aclsStepForms.StepMapAlgebra.LoadTheform(acolGeospatialParameters(CStr(alChemicalId)), alChemicalId, aclsStoredModelResults.SimpleSpatialModelResults)
            End If
        End If

        abOk = True
    End Sub

    ''' <summary>
    ''' Writes the current result to the file the user chose (Standard SADA Export). The file type
    ''' comes from its name: .asc is an ESRI ASCII grid, hdr.adf an ArcView grid, .2grd and .3grd
    ''' EarthVision grids; any other name gets the comma delimited export that suits the picture on
    ''' screen.
    ''' </summary>
    Public Sub SetupExport(ByRef asFilePath As String, ByRef asFileName As String)
        Dim lsFullName As String
        Dim lsFolder As String
        Dim lsName As String
        Dim lsBaseName As String
        Dim lclsErrorReport As New clsErrorReport
        Dim lbExported As Boolean

        ' The dialog's split name is joined again. A name that holds its own full path wins.
        lsFullName = System.IO.Path.Combine(asFilePath, asFileName)
        lsFolder = System.IO.Path.GetDirectoryName(lsFullName)
        lsName = System.IO.Path.GetFileName(lsFullName)
        lsBaseName = System.IO.Path.GetFileNameWithoutExtension(lsName)

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Select Case True
            Case LCase(VB.Right(lsName, 4)) = ".asc"
                ExportModelToAsciiRaster(glPictureContent, gclsDataQueryTools, gcolResultDocuments, lsFullName)
            Case LCase(lsName) = "hdr.adf", LCase(VB.Right(lsName, 5)) = ".2grd", LCase(VB.Right(lsName, 5)) = ".3grd"
                If Not ContainsEstimatedValues(glPictureContent, gclsDataQueryTools.MediaData.MediaId, gclsNewSampleDesignParameters.NewSampleDesignID) Then
                    MsgBox("Your current result does not contain any contoured values.")
                Else
                    ' The grid is written as an .idw file first, which the converters read and then
                    ' delete.
                    If LCase(lsName) = "hdr.adf" Then
                        ExportGridto2DIDW(System.IO.Path.Combine(lsFolder, "hdr"))
                        ConvertIDWtoESRI("hdr.idw", lsFolder, lsName, lsFolder)
                    ElseIf LCase(VB.Right(lsName, 5)) = ".2grd" Then
                        ExportGridto2DIDW(System.IO.Path.Combine(lsFolder, lsBaseName))
                        ConvertIDWtoEV2D(lsFolder, lsBaseName & ".idw", lsFolder, lsName)
                    Else
                        ExportGridto2DIDW(System.IO.Path.Combine(lsFolder, lsBaseName))
                        ConvertIDWtoEV3D(lsFolder, lsBaseName & ".idw", lsFolder, lsName)
                    End If
                End If
            Case Else
                lbExported = True
                With mclsSADAConstants.PictureTypes
                    Select Case glPictureContent
                        Case .ScreenByAnalysis, .ScreenByConcentration
                            ExportDataScreen(lsFullName)
                        Case .DataPlot, .SumOfFractions, .PointRiskMap, .PointDoseMap, .RatioMap
                            ExportData(gcolInformationSets.PrimaryInformationSet.StandardSampledData, _
                                       gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.PointValues, lsFullName, _
                                       gclsDataQueryTools.ContaminantNames(ChemicalID))
                        Case .SmoothedDataPlot
                            ExportData(gclsSmoothedDataSet.StandardSampledData, _
                                       gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.PointValues, lsFullName, _
                                       gclsDataQueryTools.ContaminantNames(ChemicalID))
                        Case .CrossValidationMap
                            ExportCrossValidation(lsFullName)
                        Case .OrdinaryCorrelationPlot
                            ExportCorrelation(lsFullName)
                        Case .RoseVariographyDiagram
                            ExportRoseResults(lsFullName, gdRoseValues, gcolRoseParameters.CurrentRoseParameterSet, mclsSADAConstants, lclsErrorReport)
                        Case .GridMap
                            ExportGrid(lsFullName)
                        Case .HistogramPlot, .HistogramOfModelResults
                            ExportHistogram(lsFullName)
                        Case .CDFPictureForData, .CDFPictureForModeledValues
                            ExportCDFValues(gdCDFValue, gdCDFFreq, lsFullName)
                        Case .CostBenefitPlot, .SoftCostBenefitMap
                            If gclsRemedialDesign.DecisionFrameworkScale = eDecisionFrameworkScale.Block Then
                                ExportBlockCost(lsFullName, gclsRemedialDesign)
                            Else
                                ExportSiteCost(lsFullName, gclsRemedialDesign)
                            End If
                        Case .ElevationMap
                            ExportElevation(lsFullName, gcolInformationSets.PrimaryInformationSet.ElevationModel)
                        Case .MultipleVerticalProfilePlot
                            ExportVerticalProfile(lsFullName, gclsCoreHoleInformation)
                        Case .NewSampleMap
                            ExportNewSampleLocations(lsFullName)
                        Case Else
                            If ContainsEstimatedValues(glPictureContent, gclsDataQueryTools.MediaData.MediaId, gclsNewSampleDesignParameters.NewSampleDesignID) Then
                                ExportEstimationsFullFormat(lsFullName)
                            Else
                                lbExported = False
                                MsgBox("The current picture holds no values that can be exported.")
                            End If
                    End Select
                End With
                If lbExported And System.IO.File.Exists(lsFullName) Then
                    MsgBox("Export complete.")
                End If
        End Select

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

End Class
