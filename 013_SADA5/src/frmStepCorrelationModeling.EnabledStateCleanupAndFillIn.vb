' Partial form code that drives the correlation-modeling dialog: it decides which controls are
' enabled, blanks grid and text cells that fail a numeric check, builds the cutoff combo with its
' index map into the variography set, validates selections before plotting, and copies Major/Minor
' variography parameters into the grid. Enabled state is worked out from both variable combos, the
' canvas event state, the pooling and hard-data flags, and the current variable IDs. The same grid
' layout is assumed by the cleanup and fill-in routines: column 1 is Major, column 2 is Minor,
' rows 0–1 hold label and caption, and later rows hold numbers.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32


Partial Public Class frmStepCorrelationModeling
  Inherits System.Windows.Forms.Form

  ' Index of first variable selected for analysis.


#Region "Boilerplate code - it is used for forms instantiation"

  ''' <summary>
  ''' Lazily creates the shared form instance and creates it again once the old one is disposed, so
  ''' callers always get a live form; m_InitializingDefInstance is True only while the constructor
  ''' runs.
  ''' </summary>
  Public Shared Property DefInstance() As frmStepCorrelationModeling
    Get
      If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
        ' The flag is raised around the constructor call and lowered right after it, so it marks
        ' only the span of construction.
        m_InitializingDefInstance = True
        m_vb6FormDefInstance = New frmStepCorrelationModeling()
        m_InitializingDefInstance = False
      End If
      DefInstance = m_vb6FormDefInstance
    End Get
    Set(ByVal Value As frmStepCorrelationModeling)
      ' Replaces the shared instance as given, with no disposal or check, so the next Get returns
      ' this value unless it is Nothing or disposed.
      m_vb6FormDefInstance = Value
    End Set
  End Property
#End Region

  ''' <summary>
  ''' The arguments are passed ByRef but only read. Several controls read the Enabled value of a
  ''' control set earlier in the With block, so the order of assignments inside it matters.
  ''' </summary>
  Public Sub SetEnabledPropertyForControls(ByRef aclsCanvasEvents As clsCanvasEvents, _
  ByRef abDataAreNotPooled As Boolean, _
  ByRef abSADAFileHasHardData As Boolean, _
  ByRef alPictureContent As Integer, _
  ByRef alNumberofModelLines As Integer)

    ' Summary: Sets the Enabled Property of various controls on the form,
    '   using the permissions, which are determined by current form selections
    '   of variables, etc.

    Dim lclsSADAConstants As New clsSADAConstants

    ' True only when both variable combos hold at least one item; every control below requires it.
    Dim lbVariablesAreAvailable As Boolean
    Dim lbCanvasEventInProgress As Boolean
    '---------------------------------------

    lbVariablesAreAvailable = Not (cmbSecondVariable.Items.Count = 0 Or cmbFirstVariable.Items.Count = 0)

    ' Despite its name, this is True when no canvas event is in progress, and that is the
    ' condition the gates below test.
    lbCanvasEventInProgress = Not (aclsCanvasEvents.CanvasEventInProgress)

    With Me
      ' Auto-fit and show-modeling need only an idle canvas and available variables; pooling does
      ' not matter for them.
      .cmdVariogramAutoFit.Enabled = (lbCanvasEventInProgress) And (lbVariablesAreAvailable)

      .cmdShowCorrelationModeling.Enabled = (lbCanvasEventInProgress) And (lbVariablesAreAvailable)

      ' Parameter grids can be edited only for unpooled data.
      .grdCorrelationModelParameters.Enabled = (lbCanvasEventInProgress) And (abDataAreNotPooled) _
          And (lbVariablesAreAvailable)

      .grdVariographyParameters.Enabled = (lbCanvasEventInProgress) And (abDataAreNotPooled) _
          And (lbVariablesAreAvailable)

      .TypeOfVariogramFrame.Enabled = (lbCanvasEventInProgress) And (abSADAFileHasHardData) _
          And (lbVariablesAreAvailable)

      ' Cutoffs are offered only when the primary and secondary variable IDs are equal, i.e. for a
      ' variable paired with itself; cokriging of two different variables disables the cutoff
      ' combo.
      .cmbCutoff.Enabled = (lbCanvasEventInProgress) And (abDataAreNotPooled) _
          And (mlPrimaryVariableID = mlSecondaryVariableID) _
          And (lbVariablesAreAvailable)

      ' Reads cmbCutoff.Enabled, so it must come after the assignment above; moving it earlier
      ' would use the previous state.
      .cmdEditIndicatorCutoffs.Enabled = (.cmbCutoff.Enabled) And lbVariablesAreAvailable

      .lblVariographyType.Enabled = (.cmbCutoff.Enabled) And lbVariablesAreAvailable

      .TypeOfVariogramFrame.Enabled = (lbCanvasEventInProgress) And (abSADAFileHasHardData) _
          And (lbVariablesAreAvailable)

      ' Direction can be chosen only when the first entry of cmbPreviousSemivariography is
      ' selected.
      .cmbDirection.Enabled = (cmbPreviousSemivariography.SelectedIndex = 0) And (lbCanvasEventInProgress) _
          And (abDataAreNotPooled) And (lbVariablesAreAvailable)

      .lblExperimentalVariogram.Enabled = (lbCanvasEventInProgress) And (.cmbDirection.Enabled) _
          And lbVariablesAreAvailable

      .ExperimentalVariographyFrame.Enabled = (lbCanvasEventInProgress) And (abDataAreNotPooled) And lbVariablesAreAvailable

      ' Both model combos also depend on the model grid's AllowEdit, so locking that grid locks
      ' the model choice too.
      .cmbFirstCorrelationModel.Enabled = (lbCanvasEventInProgress) And (abDataAreNotPooled) _
          And (grdCorrelationModelParameters.AllowEdit) And lbVariablesAreAvailable

      .cmbSecondCorrelationModel.Enabled = (lbCanvasEventInProgress) And (abDataAreNotPooled) _
          And (grdCorrelationModelParameters.AllowEdit() And lbVariablesAreAvailable)

      ' Unlike the other controls, this button ignores canvas events and pooling and follows only
      ' the variography grid's AllowEdit.
      .cmdDefaultSemiParameters.Enabled = (grdVariographyParameters.AllowEdit) And lbVariablesAreAvailable

      .txtNugget.Enabled = (lbCanvasEventInProgress) And (abDataAreNotPooled) _
          And lbVariablesAreAvailable

      .lblNugget.Enabled = (lbCanvasEventInProgress) And (.txtNugget.Enabled) _
          And lbVariablesAreAvailable

      .lblCorrelationModel.Enabled = (lbCanvasEventInProgress) And (.cmbFirstCorrelationModel.Enabled) _
          And lbVariablesAreAvailable

      ' Graphical edit stays enabled during a canvas event if that event is the
      ' correlation-modeling edit tool itself, so the user can keep using it. It also needs a
      ' variogram on the canvas, only the first model in use, and at least one model line; for
      ' example, with zero model lines it is disabled.
      .cmdGraphicalEdit.Enabled = (lbCanvasEventInProgress Or _
         aclsCanvasEvents.CorrelationModelingEditToolIsActivated) And _
         (alPictureContent = lclsSADAConstants.CANVAS_VARIOGRAM) And _
         (TheGraph.OnlyFirstCorrelationModelIsUsed = True) And _
          ((alNumberofModelLines > 0) And _
         lbVariablesAreAvailable)

    End With

    lclsSADAConstants = Nothing

  End Sub

  ''' <summary>
  ''' Columns 1 and 2 are cleaned in both grids: column 1 is model 1 and the Major direction, column
  ''' 2 is model 2 and the Minor direction. The nugget text box is cleaned last.
  ''' </summary>
  Public Sub CleanUpTheForm()

    ' Summary: This procedure is called when the form is shown.
    '  It cleans-up the form entries by removing character strings.

    Dim llModelIndex As Integer

    'Correlation model parameters combo boxes

    llModelIndex = 1
    CleanupParametersForParticularModel(llModelIndex)

    'Variography parameters combo boxes
    CleanupVariographyParametersForSpecifiedDirection(llModelIndex)

    ' Similar for Model 2
    llModelIndex = 2
    CleanupParametersForParticularModel(llModelIndex)
    CleanupVariographyParametersForSpecifiedDirection(llModelIndex)

    ' A nugget that fails the numeric check is emptied rather than corrected.
    If (HalfwayCheckPassesForDoubleParameter(txtNugget.Text) = False) Then
      txtNugget.Text = ""
    End If

  End Sub

  ''' <summary>
  ''' Checks rows 0 through 6 of one column of the correlation model grid; any cell that fails
  ''' HalfwayCheckPassesForDoubleParameter is set to an empty string, and passing cells are left
  ''' untouched.
  ''' </summary>
  Public Sub CleanupParametersForParticularModel(ByRef alModelColumn As Integer)

    ' Summary: This procedure is called when the form is shown.
    '  It cleans-up the form entries by removing character strings.

    Dim lsPartialStringFromCell As String

    'Correlation model parameters combo boxes

    lsPartialStringFromCell = CStr(grdCorrelationModelParameters.Array.Value(0, alModelColumn))
    If (HalfwayCheckPassesForDoubleParameter(lsPartialStringFromCell) = False) Then grdCorrelationModelParameters.Array.Value(0, alModelColumn) = ""

    lsPartialStringFromCell = CStr(grdCorrelationModelParameters.Array.Value(1, alModelColumn))
    If (HalfwayCheckPassesForDoubleParameter(lsPartialStringFromCell) = False) Then grdCorrelationModelParameters.Array.Value(1, alModelColumn) = ""

    lsPartialStringFromCell = CStr(grdCorrelationModelParameters.Array.Value(2, alModelColumn))
    If (HalfwayCheckPassesForDoubleParameter(lsPartialStringFromCell) = False) Then grdCorrelationModelParameters.Array.Value(2, alModelColumn) = ""

    lsPartialStringFromCell = CStr(grdCorrelationModelParameters.Array.Value(3, alModelColumn))
    If (HalfwayCheckPassesForDoubleParameter(lsPartialStringFromCell) = False) Then grdCorrelationModelParameters.Array.Value(3, alModelColumn) = ""

    lsPartialStringFromCell = CStr(grdCorrelationModelParameters.Array.Value(4, alModelColumn))
    If (HalfwayCheckPassesForDoubleParameter(lsPartialStringFromCell) = False) Then grdCorrelationModelParameters.Array.Value(4, alModelColumn) = ""

    lsPartialStringFromCell = CStr(grdCorrelationModelParameters.Array.Value(5, alModelColumn))
    If (HalfwayCheckPassesForDoubleParameter(lsPartialStringFromCell) = False) Then grdCorrelationModelParameters.Array.Value(5, alModelColumn) = ""

    lsPartialStringFromCell = CStr(grdCorrelationModelParameters.Array.Value(6, alModelColumn))
    If (HalfwayCheckPassesForDoubleParameter(lsPartialStringFromCell) = False) Then grdCorrelationModelParameters.Array.Value(6, alModelColumn) = ""

  End Sub

  ''' <summary>
  ''' Rows 0 and 1 are skipped because they hold the direction label and caption text (see
  ''' FillInVariographyParameters). Only the numeric rows 2 to 9 and the Z bandwidth row are
  ''' checked.
  ''' </summary>
  Public Sub CleanupVariographyParametersForSpecifiedDirection(ByRef alDirectionIndex As Integer)

    ' Summary: This procedure is called when the form is shown.
    '  It cleans-up the form entries by removing character strings.

    Dim lsPartialStringFromCell As String


    'Variography parameters combo boxes
    lsPartialStringFromCell = CStr(grdVariographyParameters.Array.Value(2, alDirectionIndex))
    If (HalfwayCheckPassesForDoubleParameter(lsPartialStringFromCell) = False) Then grdVariographyParameters.Array.Value(2, alDirectionIndex) = ""

    lsPartialStringFromCell = CStr(grdVariographyParameters.Array.Value(3, alDirectionIndex))
    If (HalfwayCheckPassesForDoubleParameter(lsPartialStringFromCell) = False) Then grdVariographyParameters.Array.Value(3, alDirectionIndex) = ""

    lsPartialStringFromCell = CStr(grdVariographyParameters.Array.Value(4, alDirectionIndex))
    If (HalfwayCheckPassesForDoubleParameter(lsPartialStringFromCell) = False) Then grdVariographyParameters.Array.Value(4, alDirectionIndex) = ""

    lsPartialStringFromCell = CStr(grdVariographyParameters.Array.Value(5, alDirectionIndex))
    If (HalfwayCheckPassesForDoubleParameter(lsPartialStringFromCell) = False) Then grdVariographyParameters.Array.Value(5, alDirectionIndex) = ""

    lsPartialStringFromCell = CStr(grdVariographyParameters.Array.Value(6, alDirectionIndex))
    If (HalfwayCheckPassesForDoubleParameter(lsPartialStringFromCell) = False) Then grdVariographyParameters.Array.Value(6, alDirectionIndex) = ""

    lsPartialStringFromCell = CStr(grdVariographyParameters.Array.Value(7, alDirectionIndex))
    If (HalfwayCheckPassesForDoubleParameter(lsPartialStringFromCell) = False) Then grdVariographyParameters.Array.Value(7, alDirectionIndex) = ""

    lsPartialStringFromCell = CStr(grdVariographyParameters.Array.Value(8, alDirectionIndex))
    If (HalfwayCheckPassesForDoubleParameter(lsPartialStringFromCell) = False) Then grdVariographyParameters.Array.Value(8, alDirectionIndex) = ""

    lsPartialStringFromCell = CStr(grdVariographyParameters.Array.Value(9, alDirectionIndex))
    If (HalfwayCheckPassesForDoubleParameter(lsPartialStringFromCell) = False) Then grdVariographyParameters.Array.Value(9, alDirectionIndex) = ""

    ' The Z bandwidth row index comes from mclVariographyZBand rather than a literal, and the
    ' fill-in routine uses the same constant.
    lsPartialStringFromCell = CStr(grdVariographyParameters.Array.Value(mclVariographyZBand, alDirectionIndex))
    If (HalfwayCheckPassesForDoubleParameter(lsPartialStringFromCell) = False) Then grdVariographyParameters.Array.Value(mclVariographyZBand, alDirectionIndex) = ""

  End Sub

  ''' <summary>
  ''' Rebuilds cmbCutoff and the map alComboToCutoffIndicator, where map entry k belongs to combo
  ''' item k-1, since the combo is zero-based and the map starts at 1. Each entry holds an indicator
  ''' cutoff number, 0 for no transform, or the normal-score or unit transform code. alCutoffCounter
  ''' receives the starting cutoff. The interview type picks the branch; an interview that matches
  ''' no case leaves the combo empty and the counter unchanged.
  ''' </summary>
  Public Sub FillInCutoffs(ByRef aclsVariographySet As clsVariographySet, _
  ByRef alComboToCutoffIndicator() As Integer, _
  ByRef alCutoffCounter As Integer, _
  ByRef aclsSelectionState As clsSelectionState, _
  ByRef aclsSADAConstants As clsSADAConstants)

    Dim lclsVariographyCutoff As New clsVariographyCutoff
    Dim llCutoffIndex As Integer
    Dim llComboIndex As Integer
    Dim lclsInterviewTypes As clsInterviewTypes
    Dim lclsGeospatialConstants As clsGeospatialConstants

    '------------------------------------------------------------------

    ReDim alComboToCutoffIndicator(aclsVariographySet.TotalNumberOfTransforms())

    ' The ByRef array was just reallocated without Preserve, so the caller's old mapping is gone;
    ' its size comes from TotalNumberOfTransforms. Clearing the combo keeps it in step with the
    ' fresh map.
    cmbCutoff.Items.Clear()

    lclsInterviewTypes = aclsSADAConstants.InterviewTypes
    lclsGeospatialConstants = aclsSADAConstants.GeospatialConstants

    ' added cases 7-12 because cokriging variogram structure is not in three
    ' dimensions. This is a hack.
    Select Case aclsSelectionState.interview
      ' For the simulation interview, the simulation choice selects either a single normal-score
      ' entry or the indicator cutoff list; any other choice leaves the combo empty.
      Case lclsInterviewTypes.InterviewIndicatorAndNormalScoreSemivariograms
        Select Case aclsSelectionState.GUISelectedSimulationChoice
          Case lclsGeospatialConstants.SimulationParameters.TRANSFORM_AND_SIMULATE_NS
            cmbCutoff.Items.Add("Normal Score")
            llComboIndex = 1
            alComboToCutoffIndicator(llComboIndex) = aclsSADAConstants.GeospatialConstants.SimulationParameters.NORMAL_SCORE_TRANSFORM
            alCutoffCounter = aclsSADAConstants.GeospatialConstants.SimulationParameters.NORMAL_SCORE_TRANSFORM
            cmbCutoff.SelectedIndex = 0
          Case lclsGeospatialConstants.SimulationParameters.TRANSFORM_AND_SIMULATE_IND_KRIG
            ' When no indicator cutoffs exist, one with cutoff 0.0 is added to the variography set
            ' itself, so the loop below yields at least one combo item.
            If aclsVariographySet.IndicatorTransformCount = 0 Then
              lclsVariographyCutoff.ReSetClass(aclsSADAConstants.MissingParameterValue, 2)
              lclsVariographyCutoff.Cutoff = 0.0
              aclsVariographySet.AddIndicatorCutoff(lclsVariographyCutoff)
            End If
            ' llComboIndex starts at 0 here and is raised before each store, so with three cutoffs
            ' the map becomes (1)=1, (2)=2, (3)=3, matching combo items 0–2.
            For llCutoffIndex = 1 To aclsVariographySet.IndicatorTransformCount
              cmbCutoff.Items.Add(("IC = " _
                  & CStr(aclsVariographySet.IndicatorTransform(llCutoffIndex).Cutoff)))
              llComboIndex = llComboIndex + 1
              alComboToCutoffIndicator(llComboIndex) = llCutoffIndex
            Next llCutoffIndex
            alCutoffCounter = 1
            cmbCutoff.SelectedIndex = 0
        End Select '   GUISelectedSimulationChoice
      ' The estimation-family interviews share one cutoff setup, chosen by the interpolation
      ' method; an unmatched method leaves the combo empty.
      Case clsInterviewTypes.EstimationInterview, clsInterviewTypes.VarianceInterview, clsInterviewTypes.ProbabilityInterview, clsInterviewTypes.ContouredRiskInterview, clsInterviewTypes.DoseInterview, clsInterviewTypes.RemedialInterview, clsInterviewTypes.UpdateProbabilityInterview, clsInterviewTypes.UpdateGeobayesianVarianceInterview, clsInterviewTypes.CostBenefitPlotInterview, clsInterviewTypes.NewSampleInterview, clsInterviewTypes.MARSSIMDefineElevatedAreaInterview
        Select Case aclsSelectionState.GUISelectedInterpolationChoice
          ' Universal kriging uses no transform: a single "None" item mapped to 0, with counter 0.
          Case lclsGeospatialConstants.EstimationParameters.ESTIMATE_UK
            cmbCutoff.Items.Add("None")
            llComboIndex = 1
            alComboToCutoffIndicator(llComboIndex) = 0
            alCutoffCounter = 0
            cmbCutoff.SelectedIndex = 0
          Case lclsGeospatialConstants.EstimationParameters.ESTIMATE_IC_KRIGING
            If aclsVariographySet.IndicatorTransformCount = 0 Then
              lclsVariographyCutoff.ReSetClass(aclsSADAConstants.MissingParameterValue, 2)
              lclsVariographyCutoff.Cutoff = 0.0
              aclsVariographySet.AddIndicatorCutoff(lclsVariographyCutoff)
            End If

            For llCutoffIndex = 1 To aclsVariographySet.IndicatorTransformCount
              cmbCutoff.Items.Add("IC = " & CStr(aclsVariographySet.IndicatorTransform(llCutoffIndex).Cutoff))
              llComboIndex = llComboIndex + 1
              alComboToCutoffIndicator(llComboIndex) = llCutoffIndex
            Next llCutoffIndex

            alCutoffCounter = 1
            cmbCutoff.SelectedIndex = 0
          ' For cokriging, the combo has one entry chosen by the cokriging data transform: "None"
          ' (0) when no transform is applied, otherwise the unit transform code.
          Case lclsGeospatialConstants.EstimationParameters.ESTIMATE_COKRIG
            llComboIndex = 1
            If aclsSelectionState.GUISelectedCokrigingDataTransform = lclsGeospatialConstants.ESTIMATE_COK_NODATA_TRANSFORM Then
              cmbCutoff.Items.Add("None")
              alComboToCutoffIndicator(llComboIndex) = 0
              alCutoffCounter = 0
            Else
              cmbCutoff.Items.Add("Unit Transform")
              alComboToCutoffIndicator(llComboIndex) = lclsGeospatialConstants.SimulationParameters.UNIT_TRANSFORM
              alCutoffCounter = lclsGeospatialConstants.SimulationParameters.UNIT_TRANSFORM
            End If
            cmbCutoff.SelectedIndex = 0
          ' Indicator cokriging variants repeat the indicator-kriging logic: seed a 0.0 cutoff if
          ' none exist, list every cutoff, and start the counter at 1.
          Case lclsGeospatialConstants.EstimationParameters.ESTIMATE_IC_COK
            If aclsVariographySet.IndicatorTransformCount = 0 Then
              lclsVariographyCutoff.ReSetClass(aclsSADAConstants.MissingParameterValue, 2)
              lclsVariographyCutoff.Cutoff = 0.0
              aclsVariographySet.AddIndicatorCutoff(lclsVariographyCutoff)
            End If
            For llCutoffIndex = 1 To aclsVariographySet.IndicatorTransformCount

              cmbCutoff.Items.Add(("IC = " _
                  & CStr(aclsVariographySet.IndicatorTransform(llCutoffIndex).Cutoff)))
              llComboIndex = llComboIndex + 1
              alComboToCutoffIndicator(llComboIndex) = llCutoffIndex
            Next llCutoffIndex
            alCutoffCounter = 1
            cmbCutoff.SelectedIndex = 0
          Case lclsGeospatialConstants.EstimationParameters.ESTIMATE_INDICATOR_COK
            If aclsVariographySet.IndicatorTransformCount = 0 Then
              lclsVariographyCutoff.ReSetClass(aclsSADAConstants.MissingParameterValue, 2)
              lclsVariographyCutoff.Cutoff = 0.0
              aclsVariographySet.AddIndicatorCutoff(lclsVariographyCutoff)
            End If
            For llCutoffIndex = 1 To aclsVariographySet.IndicatorTransformCount
              cmbCutoff.Items.Add(("IC = " _
                  & CStr(aclsVariographySet.IndicatorTransform(llCutoffIndex).Cutoff)))
              llComboIndex = llComboIndex + 1
              alComboToCutoffIndicator(llComboIndex) = llCutoffIndex
            Next llCutoffIndex
            alCutoffCounter = 1
            cmbCutoff.SelectedIndex = 0
        End Select '   GUISelectedInterpolationChoice
      ' Cross-validation lists every option: None, each indicator cutoff, Normal Score, then Unit
      ' Transform. With two cutoffs the map is (1)=0, (2)=1, (3)=2, (4)=normal-score code,
      ' (5)=unit code. alCutoffCounter is not assigned in this branch.
      Case lclsInterviewTypes.CrossValidateNormalScoreKDE
        cmbCutoff.Items.Add("None")
        llComboIndex = 1
        alComboToCutoffIndicator(llComboIndex) = 0
        For llCutoffIndex = 1 To aclsVariographySet.IndicatorTransformCount
          cmbCutoff.Items.Add("IC = " _
              & CStr(aclsVariographySet.IndicatorTransform(llCutoffIndex).Cutoff))
          llComboIndex = llComboIndex + 1
          alComboToCutoffIndicator(llComboIndex) = llCutoffIndex
        Next llCutoffIndex
        cmbCutoff.Items.Add("Normal Score")
        llComboIndex = llComboIndex + 1
        alComboToCutoffIndicator(llComboIndex) = aclsSADAConstants.GeospatialConstants.SimulationParameters.NORMAL_SCORE_TRANSFORM
        cmbCutoff.Items.Add("Unit Transform")
        llComboIndex = llComboIndex + 1
        alComboToCutoffIndicator(llComboIndex) = aclsSADAConstants.GeospatialConstants.SimulationParameters.UNIT_TRANSFORM
        cmbCutoff.SelectedIndex = 0
    End Select  ' interview

    ' Only the local reference is released; the constants object still belongs to
    ' aclsSADAConstants.
    lclsGeospatialConstants = Nothing

  End Sub

  ''' <summary>
  ''' abOk starts True and is turned False by the first failed check, which has already shown its
  ''' message. Direction index 0 checks isotropic parameters, 1 checks anisotropic, 2 checks both,
  ''' and 3 checks neither.
  ''' </summary>
  Public Sub CheckConeForm(ByRef abThreeDimensional As Boolean, _
  ByRef abAutoFitVariogramValues As Boolean, _
  ByRef abOk As Boolean, _
  ByRef aclsSADAConstants As clsSADAConstants)

    Dim lclsErrorReport As New clsErrorReport
    Dim lclsSADASelectConstants As clsSADAConstants
    Dim lbModelIsIsotropic As Boolean

    '---------------------------------------------------------------

    abOk = True

    ' Check to make sure variables are selected:
    If cmbFirstVariable.Items.Count = 0 Then
      MsgBox("You don't have any primary data selected to assess correlation structure.")
      abOk = False
    ElseIf cmbSecondVariable.Items.Count = 0 Then
      MsgBox("You don't have any secondary data selected to assess correlation structure.")
      abOk = False
    Else

      ' The isotropic check runs first, and its failure exits at once so the anisotropic check
      ' cannot add a second message.
      If (cmbDirection.SelectedIndex = 0) Or (cmbDirection.SelectedIndex = 2) Then
        lbModelIsIsotropic = True
        CheckParametersForSpecifiedDirection(abThreeDimensional, lbModelIsIsotropic, abOk, aclsSADAConstants)
        If (abOk = False) Then Exit Sub
      End If

      If (cmbDirection.SelectedIndex = 1) Or (cmbDirection.SelectedIndex = 2) Then
        lbModelIsIsotropic = False
        CheckParametersForSpecifiedDirection(abThreeDimensional, lbModelIsIsotropic, abOk, aclsSADAConstants)
      End If

      ' The message treats direction index 3 as no variography, so index 3 with both model combos
      ' at index 0 means nothing would be plotted.
      If (cmbFirstCorrelationModel.SelectedIndex = 0) And (cmbSecondCorrelationModel.SelectedIndex = 0) And _
          (cmbDirection.SelectedIndex = 3) Then
        MsgBox("You have not chosen to plot anything. Both variography and model selections are set to nothing/not used.")
        abOk = False
      Else
        lclsSADASelectConstants = New clsSADAConstants
        ' Model parameters are checked only for manual fitting; with auto-fit the parameters will
        ' be replaced by fitted values.
        If Not (abAutoFitVariogramValues) Then
          ' Manually fitting model

          ' Since we are not using the AutoFit procedure, we must determine
          '   if the current parameter values for the currently selected
          '   correlation models will result in an "unreasonable" model.
          CheckCorrelationModelParameters(abOk, abThreeDimensional, lclsErrorReport, lclsSADASelectConstants)
          If (abOk = False) Then Exit Sub
        End If
      End If
    End If

  End Sub

  ''' <summary>
  ''' Writes the Major direction into column 1 and the Minor direction into column 2. Row 0 is the
  ''' label, row 1 the caption, and rows 2–9 plus the Z bandwidth row are numeric. A value equal to
  ''' MissingParameterValue is not written, so that cell keeps whatever it held before.
  ''' </summary>
  Public Sub FillInVariographyParameters(ByRef aclsVariographyCutoff As clsVariographyCutoff, _
  ByRef aclsSADAConstants As clsSADAConstants)

    ' Summary: Update variogram parameters info on the user form

    'Update Variography formgrid

    grdVariographyParameters.Array.Value(0, 1) = "Major"
    ' Label and caption are always written; only the numeric rows are guarded by the missing-value
    ' test.
    grdVariographyParameters.Array.Value(1, 1) = aclsVariographyCutoff.Major.Caption

    If (aclsVariographyCutoff.Major.LagNumber <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(2, 1) = aclsVariographyCutoff.Major.LagNumber

    If (aclsVariographyCutoff.Major.LagLength <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(3, 1) = aclsVariographyCutoff.Major.LagLength

    If (aclsVariographyCutoff.Major.LagTolerance <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(4, 1) = aclsVariographyCutoff.Major.LagTolerance

    If (aclsVariographyCutoff.Major.HorizontalAngle <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(5, 1) = aclsVariographyCutoff.Major.HorizontalAngle

    If (aclsVariographyCutoff.Major.HorizontalAngleTolerance <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(6, 1) = aclsVariographyCutoff.Major.HorizontalAngleTolerance

    If (aclsVariographyCutoff.Major.HorizontalBandwidth <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(7, 1) = aclsVariographyCutoff.Major.HorizontalBandwidth

    If (aclsVariographyCutoff.Major.ZAngle <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(8, 1) = aclsVariographyCutoff.Major.ZAngle

    If (aclsVariographyCutoff.Major.ZAngleTolerance <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(9, 1) = aclsVariographyCutoff.Major.ZAngleTolerance

    If (aclsVariographyCutoff.Major.ZBandwidth <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(mclVariographyZBand, 1) = aclsVariographyCutoff.Major.ZBandwidth

    '-------------------------------------------------------------------------------------------

    grdVariographyParameters.Array.Value(0, 2) = "Minor"
    ' Same row layout as the Major block above, so the cleanup routine can treat both columns the
    ' same way.
    grdVariographyParameters.Array.Value(1, 2) = aclsVariographyCutoff.Minor.Caption


    If (aclsVariographyCutoff.Minor.LagNumber <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(2, 2) = aclsVariographyCutoff.Minor.LagNumber

    If (aclsVariographyCutoff.Minor.LagLength <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(3, 2) = aclsVariographyCutoff.Minor.LagLength

    If (aclsVariographyCutoff.Minor.LagTolerance <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(4, 2) = aclsVariographyCutoff.Minor.LagTolerance

    If (aclsVariographyCutoff.Minor.HorizontalAngle <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(5, 2) = aclsVariographyCutoff.Minor.HorizontalAngle

    If (aclsVariographyCutoff.Minor.HorizontalAngleTolerance <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(6, 2) = aclsVariographyCutoff.Minor.HorizontalAngleTolerance

    If (aclsVariographyCutoff.Minor.HorizontalBandwidth <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(7, 2) = aclsVariographyCutoff.Minor.HorizontalBandwidth

    If (aclsVariographyCutoff.Minor.ZAngle <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(8, 2) = aclsVariographyCutoff.Minor.ZAngle

    If (aclsVariographyCutoff.Minor.ZAngleTolerance <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(9, 2) = aclsVariographyCutoff.Minor.ZAngleTolerance

    If (aclsVariographyCutoff.Minor.ZBandwidth <> aclsSADAConstants.MissingParameterValue) Then _
        grdVariographyParameters.Array.Value(mclVariographyZBand, 2) = aclsVariographyCutoff.Minor.ZBandwidth


  End Sub

End Class
