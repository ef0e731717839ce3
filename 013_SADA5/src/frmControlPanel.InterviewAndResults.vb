' Partial control-panel form code that reacts when the user picks a new interview and turns that
' choice into step labels, help context IDs, a picture type and, finally, a drawn result.
' InterviewListHasChangedEvent reads the interview from the main form's combo box into
' gclsSelectionState, rebuilds the steps and refreshes the step forms for the current ChemicalID.
' ShowResultsNow later maps that interview to a picture content code through
' DeterminePictureContentForPrimaryInterviewFunction and, once HalfwayCheck allows it, draws the
' result. The remaining routines lay out, enable or disable the step labels and buttons, and
' replay the current step when the data level changes. Most of the shared state is in global
' objects such as gclsSelectionState, gclsDataQueryTools and glSteps, so these routines depend on
' those being set before they run.
Option Strict Off
Option Explicit On

Imports System.Math
Imports SADA5.clsSADAConstants
Imports Microsoft.VisualBasic.Compatibility
Imports System.Web.HttpUtility
Partial Friend Class frmControlPanel
    Inherits System.Windows.Forms.Form

    Private WithEvents FormSomething As frmTheMainForm

    ''' <summary>
    ''' Lazily creates one shared instance of the form and creates it again once the old one is
    ''' disposed. The setter replaces the stored instance directly and does no checking.
    ''' </summary>
    Public Shared Property DefInstance() As frmControlPanel
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag is True only while the constructor runs, so code that reads it can tell
                ' that the shared instance is still being built.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmControlPanel()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmControlPanel)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Passes all five arguments ByRef to the background-data form, so anything ShowTheForm writes
    ''' into the names, inclusion flags, counts or the match value reaches the caller. A new form is
    ''' built for each call and is unloaded as soon as ShowTheForm returns.
    ''' </summary>
    Public Sub GetBackgroundDataMatch(ByRef asContaminantNames() As String, _
                                      ByRef alMediaTypeContaminantArray(,) As Integer, _
                                      ByRef abContaminantIsIncluded() As Boolean, _
                                      ByRef alNumberOfBackGroundContaminants As Integer, _
                                      ByRef alBackgroundMatch As Integer)
        Dim frmSetBackGroundData As New frmSetBackGroundData
        Call frmSetBackGroundData.ShowTheForm(asContaminantNames, _
                                              alMediaTypeContaminantArray, _
                                              abContaminantIsIncluded, _
                                              alNumberOfBackGroundContaminants, _
                                              alBackgroundMatch)
        frmSetBackGroundData.UnloadTheForm()
        frmSetBackGroundData = Nothing
    End Sub

    Public Sub InterviewListHasChangedEvent()
        ' Errors are skipped line by line, so a failure in one refresh step does not stop the
        ' later ones.
        On Error Resume Next

        ' The combo index is shifted by one because glComboIndexToInterviewArray is read as
        ' 1-based. For example, the first combo entry (index 0) reads element 1.
        gclsSelectionState.interview = glComboIndexToInterviewArray(gfrmTheMainForm.cmbInterviewComboBox.SelectedIndex + 1)
        gclsSelectionState.interview = gclsSelectionState.interview
        ' The fifth argument is True when ChemicalID lies past the last real contaminant. The
        ' sample design lookup uses the combo's SelectedIndex without the +1 shift, so that
        ' mapping array is read as 0-based.
        Me.SetupInterviewSteps(gclsInterview, _
                                   gclsSelectionState.interview, _
                                   glSteps, _
                                   gbSADAFileHasHardData, _
                                   (ChemicalID > gclsDataQueryTools.NumberOfContaminants), _
                                   gclsEventSupression, _
                                   gclsSelectionState, _
                                   gclsDataQueryTools.DataTypes(ChemicalID), _
                                   gclsDataQueryTools.DataSubTypes(ChemicalID), _
                                   gfrmGraphicsViewer.See3D1.Visible, _
                                   gclsDataQueryTools.MediaData.MediaId, _
                                   gclsAnalysisTypes.SelectedAnalysis, _
                                   gbThreeDimensional, _
                                   glComboIndexToSampleDesignIDMapping(gclsStepForms.ChooseSampleDesign.cmbSampleDesigns.SelectedIndex), _
                                       DetermineIfWeShowBackgroundStepInMARSSIMAnalysis(gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign))

        ' The per-contaminant forms are refreshed only for a positive ChemicalID, because both
        ' calls below index gcolGeospatialParameters and DataSubTypes by that ID.
        If ChemicalID > 0 Then
            Call gclsStepForms.ChooseInterpolationScheme.UpdateFormWithSelectionSpecificParameters(gclsStepForms.ChooseInterpolationScheme.cmbInterpolationMethod, _
                                                                                                   ChemicalID, _
                                                                                                   gclsDataQueryTools.NumberOfContaminants, _
                                                                                                   gcolGeospatialParameters(CStr(ChemicalID)), _
                                                                                                   gbThreeDimensional, _
                                                                                                   gclsSelectionState.interview, _
                                                                                                   gclsSelectionState.GUISelectedSampleChoice, _
                                                                                                   glComboIndexToInterpolationMethodArray, _
                                                                                                   gcolGeospatialParameters.UseSamePercentileValueForAllContaminants, _
                                                                                                   gclsDataQueryTools.SADAFile, _
                                                                                                   gclsStoredModelResults, _
                                                                                                   gclsSelectionState, _
                                                                                                   gclsDataQueryTools.ContaminantNames, _
                                                                                                   gclsDataQueryTools.ContaminantMayBeIncluded, _
                                                                                                   gclsDataQueryTools.MediaTypeContaminantArray, _
                                                                                                   gclsDataQueryTools.NumberOfMediaContaminants, _
                                                                                                   gclsDataQueryTools.MediaData, _
                                                                                                   glComboIndexToStoredResultChemicalID, _
                                                                                                   gclsDataQueryTools.DataSubTypes(ChemicalID))
            ' The correlation form's variable lists follow the interview, so they are refilled too.
            Call gclsStepForms.SetCorrelationModelingParameters.FillInTheFormWithSelectionSpecificParameters(ChemicalID, gclsDataQueryTools.NumberOfContaminants, gcolGeospatialParameters(CStr(ChemicalID)), glCorrelationModelStructureIDIndex, glCutoffCounter, gcolVariographySets, gbShowNumberOfPairedPoints, gbShowZeroValuedPoints, gbShowZeroPairedPoints, gclsDataQueryTools.ContaminantNames, gclsDataQueryTools.MediaType, gclsDataQueryTools.DataSubTypes, gclsDataQueryTools.SADAFile, gclsSelectionState, gclsCanvasEvents, glPictureContent, NumberOfModelLines)
        End If

        ' Menus, toolbar and help IDs are updated last, so they reflect the interview already
        ' stored in gclsSelectionState.
        gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
        Me.SetHelpContextIdBasedOnInterviewID(gclsSelectionState.interview, _
                                              gclsAnalysisTypes)
    End Sub
    ''' <summary>
    ''' Maps an interview ID to the picture content code that ShowResultsNow passes to the mapping
    ''' routines. Any interview not listed returns 0, which is the Integer default. So does a
    ''' gridded-model interview whose data subtype is neither one of the four user-defined kinds nor
    ''' a stored model.
    ''' </summary>
    Public Function DeterminePictureContentForPrimaryInterviewFunction(ByRef alInterviewID As Integer, _
                                                                       ByRef aclsAnalysisType As clsAnalysisTypes, _
                                                                       ByRef alDataSubType As Integer) As Integer
        Dim lPictureContent As Integer
        Dim oControlPanel As New clsSADAConstants

        With oControlPanel
            Select Case alInterviewID
                Case .InterviewTypes.DrawElevationMap
                    lPictureContent = .PictureTypes.ElevationMap
                Case .InterviewTypes.DrawGriddedModelInterview
                    ' For a gridded model, the picture type depends on the data subtype rather
                    ' than on the interview alone.
                    Select Case alDataSubType
                        Case .DataSubTypes.StandardEstimates, .DataSubTypes.StandardProbability, .DataSubTypes.Geobayesian, .DataSubTypes.HabitatQuality
                            lPictureContent = .PictureTypes.UserDefinedModelPlot
                        Case .DataSubTypes.StoredModel
                            lPictureContent = .PictureTypes.StoredModelPlot
                    End Select
                Case .InterviewTypes.ShowGalleryResultsInterview
                    lPictureContent = .PictureTypes.PlotResultsGallery
                Case .InterviewTypes.StaticRemedialInterview
                    lPictureContent = .PictureTypes.SoftAreaOfConcernMap
                Case .InterviewTypes.StaticCostBenefitPlotInterview
                    lPictureContent = .PictureTypes.SoftCostBenefitMap
                Case .InterviewTypes.LISAMapInteriew
                    lPictureContent = .PictureTypes.LISAMap
                Case .InterviewTypes.EmptyPlotInterview, .InterviewTypes.SetupMySite
                    lPictureContent = .PictureTypes.EmptyPlotMap
                Case .InterviewTypes.OrdinaryCorrelationInterview
                    lPictureContent = .PictureTypes.OrdinaryCorrelationPlot
                ' The same interview gives two pictures: a concentration screen when the General
                ' analysis is selected, and an analysis screen for any other analysis.
                Case .InterviewTypes.ScreenByAnalysisInterview
                    If aclsAnalysisType.SelectedAnalysis = .AnalysisTypeConstants.General Then
                        lPictureContent = .PictureTypes.ScreenByConcentration
                    Else
                        lPictureContent = .PictureTypes.ScreenByAnalysis
                    End If
                Case .InterviewTypes.PointRiskInterview
                    lPictureContent = .PictureTypes.PointRiskMap
                Case .InterviewTypes.PointDoseInterview
                    lPictureContent = .PictureTypes.PointDoseMap
                Case .InterviewTypes.ContouredRiskInterview
                    lPictureContent = .PictureTypes.ContouredRiskMap
                Case .InterviewTypes.DoseInterview
                    lPictureContent = .PictureTypes.DoseMap
                Case .InterviewTypes.VarianceInterview
                    lPictureContent = .PictureTypes.VarianceMap
                Case .InterviewTypes.GridInterview
                    lPictureContent = .PictureTypes.GridMap
                Case .InterviewTypes.MapAlgebra
                    lPictureContent = .PictureTypes.MapMath
                Case .InterviewTypes.EstimationInterview
                    lPictureContent = .PictureTypes.EstimationMap
                Case .InterviewTypes.GeostatisticalSimulationInterview
                    lPictureContent = .PictureTypes.GeostatisticalSimulationMap
                Case .InterviewTypes.ProbabilityInterview
                    lPictureContent = .PictureTypes.ProbabilityMap
                Case .InterviewTypes.UpdateProbabilityInterview
                    lPictureContent = .PictureTypes.BayesianBasedProbabilityMap
                Case .InterviewTypes.DrawGeobayesianVariance
                    lPictureContent = .PictureTypes.NRCPriorSigmaMap
                Case .InterviewTypes.UpdateGeobayesianVarianceInterview
                    lPictureContent = .PictureTypes.BayesianBasedVarianceMap
                Case .InterviewTypes.RemedialInterview
                    lPictureContent = .PictureTypes.RemedialMap
                Case .InterviewTypes.CostBenefitPlotInterview
                    lPictureContent = .PictureTypes.CostBenefitPlot
                Case .InterviewTypes.NewSampleInterview
                    lPictureContent = .PictureTypes.NewSampleMap
                Case .InterviewTypes.DataPlotInterview
                    lPictureContent = .PictureTypes.DataPlot
                Case .InterviewTypes.RatioMapInterview
                    lPictureContent = .PictureTypes.RatioMap
                Case .InterviewTypes.SmoothTheDataInterview
                    lPictureContent = .PictureTypes.SmoothedDataPlot
                Case .InterviewTypes.SumOfFractions
                    lPictureContent = .PictureTypes.SumOfFractions
            End Select
        End With

        oControlPanel = Nothing

        Return lPictureContent
    End Function
    ''' <summary>
    ''' Walks backward from TheEndingPoint to the nearest "|" and returns the text after it up to
    ''' and including TheEndingPoint. For example, with "a|bc|def" and an ending point of 8, the
    ''' scan passes f, e and d, finds "|" at 5, starts at 6 and returns "def" with a length of 3.
    ''' </summary>
    Public Sub GetTheExpressionString(ByRef TheWholeString As String, ByRef TheEndingPoint As Integer, ByRef TheExpressionString As String, ByRef TheExpressionStringLength As Integer)
        'This function will, given that TheWholestring contains two or more | true false variables, and given that TheEndingpoint is the
        'point in thewholeexpressionstring at which the expression ends, take the substring and pass it back to the function that called it.
        Dim ExpressionStringBeginningCharacter As Integer
        Dim CharacterCounterVariable As Integer
        TheExpressionStringLength = 0

        ' Each character passed before the separator adds one to the length. The separator itself
        ' is not counted.
        For CharacterCounterVariable = TheEndingPoint To 1 Step -1

        If (Mid(TheWholeString, CharacterCounterVariable, 1)) = "|" Then
            ExpressionStringBeginningCharacter = CharacterCounterVariable + 1
            Exit For
        Else
            TheExpressionStringLength = TheExpressionStringLength + 1
        End If

        Next CharacterCounterVariable
        TheExpressionString = Mid(TheWholeString, ExpressionStringBeginningCharacter, (TheEndingPoint - ExpressionStringBeginningCharacter) + 1)
    End Sub
    ''' <summary>
    ''' Turns every step label from 1 to the upper bound of glSteps back on. ShowResultsNow calls
    ''' this after a picture is drawn.
    ''' </summary>
    Public Sub SetDocumentFormatEnabledProperties(ByRef alPictureContent As Integer, ByRef abANullPictureIsPresent As Boolean)
        Dim liStepCounter As Integer
        For liStepCounter = 1 To UBound(glSteps)
            mcolStepLabels(CStr(liStepCounter)).Enabled = True
        Next
    End Sub
    ''' <summary>
    ''' Picks one help context ID for the interview and, for some interviews, for the selected
    ''' analysis type, and then applies it to every control on this form. Any case that sets nothing
    ''' leaves the ID at 0, and 0 is still applied.
    ''' </summary>
    Public Sub SetHelpContextIdBasedOnInterviewID(ByRef alInterviewID As Integer, _
                                                  ByRef aclsAnalysisTypes As clsAnalysisTypes)
        Dim loControlPanel As New clsSADAConstants
        Dim llHelpContextID As Integer

        Select Case alInterviewID
            Case 24
                llHelpContextID = 5009
            Case 1
                llHelpContextID = 1002
            Case 32, 33
                llHelpContextID = 0
            ' These Ifs are not exclusive, so a later match overrides an earlier one. A custom
            ' analysis whose SelectedAnalysis is 3 ends at 1003, while SelectedAnalysis 4 wins
            ' over custom because its test comes last.
            Case 2
                If aclsAnalysisTypes.SelectedAnalysis = 3 Then
                    llHelpContextID = 3004
                End If
                If aclsAnalysisTypes.SelectedAnalysis = 2 Then
                    llHelpContextID = 4510
                End If
                If aclsAnalysisTypes.SelectedAnalysis = 1 _
                Or aclsAnalysisTypes.CurrentAnalysisIsCustom Then
                    llHelpContextID = 1003
                End If
                If aclsAnalysisTypes.SelectedAnalysis = 4 Then
                    llHelpContextID = 5002
                End If
            ' Only analyses 2 and 3 set an ID here. Any other analysis leaves 0.
            Case 3
                If aclsAnalysisTypes.SelectedAnalysis = 3 Then
                    llHelpContextID = 3005
                End If
                If aclsAnalysisTypes.SelectedAnalysis = 2 Then
                    llHelpContextID = 4511
                End If
            Case 4
                llHelpContextID = 3006
            Case 5
                llHelpContextID = 3505
            Case 7
                llHelpContextID = 3513
            Case 8
                llHelpContextID = 3514
            ' The analysis-4 test comes last, so it overrides the shared value even for a custom
            ' analysis.
            Case 9
                If aclsAnalysisTypes.SelectedAnalysis = 1 _
                Or aclsAnalysisTypes.SelectedAnalysis = 3 _
                Or aclsAnalysisTypes.SelectedAnalysis = 2 _
                Or aclsAnalysisTypes.CurrentAnalysisIsCustom Then
                    llHelpContextID = 2503
                End If
                If aclsAnalysisTypes.SelectedAnalysis = 4 Then
                    llHelpContextID = 5004
                End If
            Case 10
                If aclsAnalysisTypes.SelectedAnalysis = 3 Then
                    llHelpContextID = 3007
                End If
                If aclsAnalysisTypes.SelectedAnalysis = 2 Then
                    llHelpContextID = 4512
                End If
            Case 31
                llHelpContextID = 0
            Case 11
                llHelpContextID = 3008
            ' Here the order is reversed from case 9: the shared 2504 test comes after the
            ' analysis-4 test, so a custom analysis with SelectedAnalysis 4 ends at 2504, not
            ' 5003.
            Case 12
                If aclsAnalysisTypes.SelectedAnalysis = 4 Then
                    llHelpContextID = 5003
                End If
                If aclsAnalysisTypes.SelectedAnalysis = 2 _
                Or aclsAnalysisTypes.SelectedAnalysis = 3 _
                Or aclsAnalysisTypes.SelectedAnalysis = 1 _
                Or aclsAnalysisTypes.CurrentAnalysisIsCustom Then
                    llHelpContextID = 2504
                End If
            Case 13
                llHelpContextID = 1503
            Case 14
                llHelpContextID = 1505
            Case 15
                llHelpContextID = 1506
            Case 16
                llHelpContextID = 1508
            Case 17
                llHelpContextID = 2505
            Case 18
                llHelpContextID = 6537
            Case 19
                llHelpContextID = 1001
            Case 20
                llHelpContextID = 1509
            Case 21
                llHelpContextID = 1510
            Case 22
                llHelpContextID = 3515
            ' These interviews fall through with the ID still at 0.
            Case 23
            Case 25
            Case Else
                ' Intentionally Blank.
        End Select

        ' Call routine in ModMiscellaneousCode.bas:
        Call SetHelpContextIDForEveryObjectOnAForm(Me, llHelpContextID)
    End Sub
    ''' <summary>
    ''' Opens the soft-model change for the primary information set's user-defined model and the
    ''' current ChemicalID.
    ''' </summary>
    Public Sub SetSoftDataSupport()
        ' Starts False, so unless ChangeSoftModel sets it to True through its ByRef argument, the
        ' steps window returns to its base picture.
        Dim lbOKButtonPressed As Boolean
        Call ChangeSoftModel(gclsDataQueryTools.SADAFile, _
                             gcolInformationSets.PrimaryInformationSet.UserDefinedModel, _
                             gclsDataQueryTools.MediaData, _
                             gclsDataQueryTools.ContaminantNames, _
                             gclsDataQueryTools.MediaTypeContaminantArray, _
                             gclsDataQueryTools.NumberOfMediaContaminants, _
                             gclsDataQueryTools.ContaminantIsIncluded, _
                             ChemicalID, _
                             lbOKButtonPressed)
        ' If user quite the soft data selection game, the we need to revert back to step 0.
        If Not lbOKButtonPressed Then gfrmStepsWindow.ReturnToBasePicture()
    End Sub
    ''' <summary>
    ''' Draws the result of the current interview. The picture content is worked out from the
    ''' interview, the analysis and the contaminant's data subtype. HalfwayCheck then decides
    ''' through gbGoAhead whether to go on, the steps window loads its halfway state, and one of two
    ''' drawing paths runs. Nothing happens while gclsSelectionState is in initial setup.
    ''' </summary>
    Public Sub ShowResultsNow(ByRef aclsErrorReport As clsErrorReport)
        Dim lPictureContent As Integer
        Dim loSADAConstants As New clsSADAConstants
        Dim loPolygonLevel As New clsPolygonLevel
        Dim lbIndicatorCrossTestPassed As Boolean
        If Not (gclsSelectionState.InitialSetup) Then
            lPictureContent = DeterminePictureContentForPrimaryInterviewFunction( _
                gclsSelectionState.Interview, _
                gclsAnalysisTypes, _
                gclsDataQueryTools.DataSubTypes(ChemicalID))

            ' The picture content is computed before this gate, but nothing is drawn or loaded
            ' unless HalfwayCheck leaves gbGoAhead True.
            Call HalfwayCheck(gbGoAhead)
            If Not gbGoAhead Then Exit Sub

            Call gfrmStepsWindow.HalfwayLoad(gclsDataQueryTools, _
                                             ChemicalID, _
                                             gcolVariographySets, _
                                             gclsStepForms, _
                                             gclsSiteBoundaries, _
                                             gclsPhotoToolProperties, _
                                             gclsCrossValidationInformation, _
                                             gcolGeospatialParameters, _
                                             gclsActiveGridDefinition, _
                                             gclsEditableGridDefinition, _
                                             gclsNewSampleDesignParameters, _
                                             gclsSelectionState, _
                                             gcolLayerDesigns, _
                                             gclsRemedialDesign, _
                                             gclsEcologicalRiskParameters, _
                                             gdEcologicalDoseCriteria(ChemicalID), _
                                             gclsDataQueryTools.LogTransformed(ChemicalID), _
                                             gbUseOnlySelectedDataForInterpolation, _
                                             gbAnalysisBasedDecisionFramework, _
                                             glCutoffCounter, _
                                             gclsCrossValidationInformation, _
                                             gcolLayerDesigns.CurrentLayerDesign.Layers, _
                                             gclsDataQueryTools.MediaData.MediaId, _
                                             gclsStoredModelResults, _
                                             glCorrelationModelStructureIDIndex, _
                                             gclsElevationGridSpecs, _
                                             glComboIndexToStoredResultChemicalID, _
                                             gclsPictureProperties)

            ' Analysis 5 together with interview 24 takes the elevated-area detection path instead
            ' of the general mapping call. The computed picture content is used only by the other
            ' branch.
            If gclsAnalysisTypes.SelectedAnalysis = 5 And _
               gclsSelectionState.Interview = 24 Then
                ' Detect the Elevated Areas in the CurrentAnalysis CLAYER
                ' Function will also temporarily align the grid nodes
                Call DetectAMARSSIMElevatedArea( _
                    gclsDataQueryTools, _
                    gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, _
                    ChemicalID, _
                    glBackGroundMatch(ChemicalID), _
                    gclsDataQueryTools.ContaminantNames, _
                    gcolLayerDesigns.CurrentLayerDesign.Layers, _
                    gcolHTMLReports.CurrentReportDirectory(), _
                    gcolHTMLReports.CurrentWorkingReportName(), _
                    lbIndicatorCrossTestPassed)
            Else
                ' glPreviousPictureContent is handed over together with the new content, so the
                ' mapping code can compare the two.
                Call gfrmTheMainForm.InitiateMajorMappingFunctions(lPictureContent, aclsErrorReport, gcolResultDocuments.TemporaryLogFile, glPreviousPictureContent)

            End If
            ' Runs on both branches, so the step labels are re-enabled after every drawing attempt
            ' that passed the gate.
            SetDocumentFormatEnabledProperties(glPictureContent, gbANullPictureIsPresent)
        End If
    End Sub
    ''' <summary>
    ''' Shows one label for each step string from index 1 up to the upper bound; element 0 is not
    ''' displayed. Labels are found by their number as a string key, all are aligned to label "1",
    ''' and the buttons are moved to sit below the last label.
    ''' </summary>
    Public Sub LoadInterviewSteps(ByRef asStepStrings() As String)
        ' Errors are skipped line by line, so a missing label key or a bad index leaves the
        ' remaining layout steps to run.
        On Error Resume Next
        Dim liStringCount As Integer, liLastLabel As Integer
        liLastLabel = UBound(asStepStrings)
        ' Every label is hidden first, so labels left over from a longer previous interview do not
        ' stay visible.
        Call HideInterviewStepLabels()
        For liStringCount = 1 To liLastLabel
            mcolStepLabels(CStr(liStringCount)).Text = asStepStrings(liStringCount)
            mcolStepLabels(CStr(liStringCount)).Left = mcolStepLabels("1").Left
            ' Labels are stacked 1.1 label heights apart. For example, if label 1 has Top 100 and
            ' Height 20, label 3 gets Top 100 + 2 × 20 × 1.1 = 144.
            mcolStepLabels(CStr(liStringCount)).Top = mcolStepLabels("1").Top + ((liStringCount - 1) * mcolStepLabels("1").Height * 1.1)
            mcolStepLabels(CStr(liStringCount)).Visible = True
            mcolStepLabels(CStr(liStringCount)).Enabled = True ' Re-enable the labels if they were turned off.
        Next
        ' Next is placed a quarter of a label height below the bottom of the last label. Back and
        ' Help share its Top, and Show Me sits one button height plus a quarter below them.
        cmdNext.Top = mcolStepLabels(CStr(liLastLabel)).Top + mcolStepLabels(CStr(liLastLabel)).Height * 1.25
        cmdBack.Top = cmdNext.Top
        cmdHelp.Top = cmdBack.Top
        cmdShowMe.Top = cmdBack.Top + cmdBack.Height * 1.25
    End Sub
    ''' <summary>
    ''' A single flag drives every control: while a canvas event is in progress, the buttons and all
    ''' numbered step labels are disabled. They are enabled again when it ends.
    ''' </summary>
    Public Sub SetEnabledPropertyForControls(ByRef aclsCanvasEvents As clsCanvasEvents, ByRef aclsMediaData As clsMediaData)
        ' This subroutine allows for disabling of control when geofile voxel
        ' based graphical user interface events are occuring.
        Dim i As Integer
        Dim lbEnabledProperty As Boolean
        lbEnabledProperty = Not aclsCanvasEvents.CanvasEventInProgress
        cmdBack.Enabled = lbEnabledProperty
        cmdNext.Enabled = lbEnabledProperty
        cmdShowMe.Enabled = lbEnabledProperty
        ' Labels are looked up by the keys "1" up to the collection count, so the keys must run
        ' without gaps from 1.
        For i = 1 To mcolStepLabels.Count
            mcolStepLabels(CStr(i)).Enabled = lbEnabledProperty
        Next
        ' The point-information grid stays disabled for user-defined model media even when no
        ' canvas event is running.
        gfrmPointQueryResults.grdPointInformation.Enabled = lbEnabledProperty And _
                                                            Not (aclsMediaData.MediaId = clsMediaTypes.UserDefinedModel)
    End Sub
    ''' <summary>
    ''' Clears the point information and replays the current step. This happens only when the
    ''' current picture, or a results-gallery result, is a data view or is built on a grid
    ''' definition. Other pictures are left as they are.
    ''' </summary>
    Public Sub RedrawDueToDataLevelChange()
        Dim lCurrentStep As Short = CShort(glCurrentStep)
        ' Or and And here are not short-circuit operators, so every test in the condition is
        ' evaluated, including the gclsResult tests, even when an earlier test already decides the
        ' result.
        If IsaDataViewMap(glPictureContent, gclsNewSampleDesignParameters.NewSampleDesignID) _
            Or IsBasedOnAGridDefinition(glPictureContent, _
                                        gclsNewSampleDesignParameters.NewSampleDesignID, _
                                        gclsDataQueryTools.MediaData.MediaId) _
            Or ((gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia) _
                 And (IsaDataViewMap(gclsResult.ResultType, gclsResult.SampleDesignID) _
                        Or IsBasedOnAGridDefinition(gclsResult.ResultType, _
                                             gclsResult.SampleDesignID, _
                                             gclsDataQueryTools.MediaData.MediaId))) Then
            ' perform proper step

            ' Ok, things on the screen have changed radically. In any sort of spot, you're going
            ' to need to clear the info from PointQueryResults.gotPointInformation or you are going
            ' to be in trouble.
            gfrmPointQueryResults.grdPointInformation.Clear()

            ' Replays the current step after the grid is cleared, so the point information is rebuilt
            ' for the new data level.
            gfrmStepsWindow.AStepHasBeenClicked(lCurrentStep)
        End If
    End Sub
End Class
