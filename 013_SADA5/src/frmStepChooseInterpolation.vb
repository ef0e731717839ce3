' Drives the step where the user picks an interpolation method and its settings, moving values
' between the form's controls, a geospatial parameters object and the selection state.
' FillInTheInterpolationMethodComboBox, called from UpdateFormWithSelectionSpecificParameters,
' first fills the stored-results list and then builds a 1-based array that maps each method combo
' position to a method constant, so combo index i always pairs with array element i + 1.
' UpdateFormWithSelectionSpecificParameters pushes parameters into the controls with event
' handling switched off. CleanUpForm, CheckInterpolationForm and
' HalfwayLoadInterpolationParameters serve the path back: they clear rejected text, validate, and
' copy the controls into the parameters object. The event handlers keep the global selection state
' in step with the controls; some are gated by mbThisFormIsPermittedToRespondToEvents and others
' by global setup flags.
Option Strict Off
Option Explicit On
''' <summary>
''' The form is an MDI child of the main form, and its Closing handler cancels every close request,
''' so the instance stays alive and keeps its control values between uses.
''' </summary>
Public Class frmStepChooseInterpolation
    Inherits System.Windows.Forms.Form
	
	'---------------------------------------------------------------------------------------
	' Module    : frmStepChooseInterpolation
	' DateTime  : 5/26/2004
	'---------------------------------------------------------------------------------------
	'
	Const mclHelpContextID As Integer = 3503

    ''' <summary>
    ''' While False, the stored-model, cokriging option, cokriging transform and intrinsic model
    ''' handlers ignore changes. UpdateFormWithSelectionSpecificParameters lowers it while it sets
    ''' controls from code, so that filling the form does not write back into global state. The
    ''' method combo, mean/percentile and percentile text handlers do not read this flag.
    ''' </summary>
    Public mbThisFormIsPermittedToRespondToEvents As Boolean = False
	
	Private mlTableIndexersCorrespondingToAlphabetizedNames() As Integer
    Private mclsChooseInterpolationSpecificSelectionState As New clsSelectionState

	'-------------------------------------------------------- LocalConstants ---------------------------------------------
	
    Private mclsSADAConstants As clsSADAConstants
    ''' <summary>
    ''' Starts True, so it is already set while InitializeComponent builds and sizes the controls;
    ''' the constructor lowers it only once construction is done.
    ''' </summary>
    Public SuppressAllFormsResizeEvent As Boolean = True
    '-------------------------------------------------------- LocalConstants ---------------------------------------------
	
	' If the  method chosen requires inputs then we parse those inputs and
	' store them as local variables in the class module Geospatialparm.  These
	' local variables in turn will be packed for Nuview. When the form is
	' first loaded we reset the input fields appropriately

    Public Sub New()

        ' This call is required by the SADA Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        MdiParent = gfrmTheMainForm
        ' The parent is assigned before the flag is lowered, so any resize caused by attaching to
        ' the main form still sees the flag raised.
        SuppressAllFormsResizeEvent = False

    End Sub

	''' <summary>
	''' Returns 1 for mean and 2 for percentile, the same codes that EstimationOption and
	''' GUISelectedPercentileKrigingID use. If neither option is checked, the function keeps its
	''' default value of 0.
	''' </summary>
	Public Function TypeOfGeostatisticalResult_mean_percentile_SelectedOnThisForm() As Integer
		'---------------------------------------------------------------------------------------
		' Procedure : TypeOfGeostatisticalResult_mean_percentile_SelectedOnThisForm
		' DateTime  : 2/16/2005 14:12
		' Purpose   : Figures out if the "mean" or "percentile" choice is controlled by the user
		'---------------------------------------------------------------------------------------
		'
        If optEstimateUsingMean.Checked Then TypeOfGeostatisticalResult_mean_percentile_SelectedOnThisForm = 1
        If optEstimateUsingPercentile.Checked Then TypeOfGeostatisticalResult_mean_percentile_SelectedOnThisForm = 2


	End Function
	
	''' <summary>
	''' SelectedIndex is zero-based and the mapping array is filled from element 1, so combo entry 0
	''' reads element 1. With nothing selected (-1) the lookup reads element 0, which the fill
	''' routine never assigns.
	''' </summary>
	Function TypeOfInterpolationCurrentlySelectedOnThisForm() As Integer
		'---------------------------------------------------------------------------------------
		' Procedure : TypeOfInterpolationCurrentlySelectedOnThisForm
		' DateTime  : 3/19/2004 13:57
		' Purpose: This returns the interpolation method currently selected on this form.
		'---------------------------------------------------------------------------------------
		'
		' cmbInterpolationMethod.ListIndex is zero based whereas the lowest geostatistical interpolator
		' number is 1. so...
		
		TypeOfInterpolationCurrentlySelectedOnThisForm = modGlobalVariables.glComboIndexToInterpolationMethodArray(Me.cmbInterpolationMethod.SelectedIndex + 1)
		
		
	End Function
	
	''' <summary>
	''' abOk starts True and is lowered by any failed rule. A message box is shown for each failure,
	''' so the caller only needs to test abOk afterwards. The method is looked up the same way as in
	''' TypeOfInterpolationCurrentlySelectedOnThisForm, through the passed mapping array at
	''' SelectedIndex + 1.
	''' </summary>
	Sub CheckInterpolationForm(ByRef alComboIndexToInterpolationMethodArray() As Integer, ByRef abThreeDimensional As Boolean, ByRef abDataArePooled As Boolean, ByRef abOk As Boolean)
		'---------------------------------------------------------------------------------------
		' Procedure : CheckInterpolationForm
		' DateTime  : 7/30/2004 11:29
		' Purpose   : Need to make sure that the percentile is in the interval (0,1).
		'---------------------------------------------------------------------------------------
		'
		Dim liValue, lCount As Integer
		Dim sValue As String
        Dim aclsSADAConstants = New clsSADAConstants
		
		abOk = True
		
		' Make sure that NN is not used for 3D data
		If alComboIndexToInterpolationMethodArray(Me.cmbInterpolationMethod.SelectedIndex + 1) = clsGeospatialConstants.NaturalNeighbor Then
            If abThreeDimensional And Not abDataArePooled Then
                MsgBox("Natural neighbor can only be used with two dimensional data sets. This means that all point values have exactly the same depth coordinate regardless of whatever layering scheme may be used.")
                abOk = False
            End If
		End If
		
		' For nearest neighbor, each failing exaggeration box is reset to 1 and the sub returns at
		' once. Only one problem is reported per call, and the user has to try again to reach the
		' next check.
		If alComboIndexToInterpolationMethodArray(Me.cmbInterpolationMethod.SelectedIndex + 1) = clsGeospatialConstants.NearestNeighbor Then

            ' Assigning the integer 1 to Text relies on Option Strict Off, which converts it to
            ' the string "1".
            If Me.txtXExaggeration.Text = "" Then
                MsgBox("You must specify a valid number for the easting exaggeration. Resetting this value to one.")
                Me.txtXExaggeration.Text = 1
                abOk = False
                Return
            End If

			If Me.txtYExaggeration.Text = "" Then
                MsgBox("You must specify a valid number for the northing exaggeration. Resetting this value to one.")
                Me.txtYExaggeration.Text = 1
                abOk = False
                Return
			End If
			
			If Me.txtZExaggeration.Text = "" Then
                MsgBox("You must specify a valid number for the vertical exaggeration. Resetting this value to one.")
                Me.txtZExaggeration.Text = 1
                abOk = False
                Return
			End If
            
            ' The three empty-text checks come before these comparisons, so CDbl is never handed
            ' an empty box here. Values below 1 fail: for example "0.5" is reset to 1, while "1"
            ' and "2.5" pass.
            If CDbl(Me.txtXExaggeration.Text) < 1 Then
                MsgBox("The exaggeration in the easting for nearest neighbor is less than one. This is not permitted. Resetting this value to one.")
                Me.txtXExaggeration.Text = 1
                abOk = False
                Return
            End If

            If CDbl(Me.txtYExaggeration.Text) < 1 Then
                MsgBox("The exaggeration in the northing for nearest neighbor is less than one. This is not permitted. Resetting this value to one.")
                Me.txtYExaggeration.Text = 1
                abOk = False
                Return
            End If

            If CDbl(Me.txtZExaggeration.Text) < 1 Then
                MsgBox("The exaggeration in the vertical for nearest neighbor is less than one. This is not permitted. Resetting this value to one.")
                Me.txtZExaggeration.Text = 1
                abOk = False
                Return
            End If

        End If

        ' The percentile is checked only for ordinary kriging, indicator kriging and cokriging,
        ' and only when the percentile option is chosen. Unlike the nearest neighbor branch, a bad
        ' value here is neither reset nor followed by an early return.
        If alComboIndexToInterpolationMethodArray(Me.cmbInterpolationMethod.SelectedIndex + 1) = clsGeospatialConstants.Ordinarykriging Or _
        alComboIndexToInterpolationMethodArray(Me.cmbInterpolationMethod.SelectedIndex + 1) = clsGeospatialConstants.IndicatorKriging Or _
         alComboIndexToInterpolationMethodArray(Me.cmbInterpolationMethod.SelectedIndex + 1) = clsGeospatialConstants.Cokriging Then
            If optEstimateUsingPercentile.Checked Then
                If txtPercentile.Text = "" Then
                    MsgBox("You must enter a numerical percentile value between 0 and 1 for your geostatistical modeling options.")
                    abOk = False
                ElseIf Not IsNumeric(txtPercentile.Text) Then
                    MsgBox("You must enter a numerical percentile value between 0 and 1 for your geostatistical modeling options.")
                    abOk = False
                ElseIf CDbl(txtPercentile.Text) <= 0 Or CDbl(txtPercentile.Text) >= 1 Then
                    MsgBox("You must enter a numerical percentile value between 0 and 1 for your geostatistical modeling options.")
                    abOk = False
                Else
                End If
            Else
            End If
        Else
        End If

    End Sub
	
	''' <summary>
	''' Loads the form from one contaminant's geospatial parameters and mirrors each value into the
	''' passed selection state. It rebuilds the method and stored-model lists first, then the
	''' cokriging, estimation, percentile, inverse distance and exaggeration controls.
	''' </summary>
	Public Sub UpdateFormWithSelectionSpecificParameters( _
	ByRef acmbInterpolations As System.Windows.Forms.ComboBox, _
	ByRef alChemicalID As Integer, _
	ByRef alNumberOfContaminants As Integer, _
	ByRef aclsGeospatialParameters As clsGeospatialParameters, _
	ByRef abThreeDimensional As Boolean, _
	ByRef alInterviewID As Integer, _
	ByRef alSampleChoice As Integer, _
	ByRef alComboIndexToInterpolationMethodArray() As Integer, _
	ByRef abUsePercentileEverywhere As Boolean, _
	ByRef adbSADAFile As DAO.Database, _
	ByRef aclsStoredModelResult As clsStoredModelResults, _
	ByRef aclsSelectionState As clsSelectionState, _
	ByRef asContaminantNames() As String, _
	ByVal abContaminantMayBeIncluded() As Boolean, _
    ByRef alMediaTypeContaminantArray(,) As Integer, _
    ByRef alNumberOfMediaContaminants() As Integer, _
    ByRef aclsMediaData As clsMediaData, _
    ByRef alComboIndexToStoredResultChemicalid() As Integer, _
    ByRef alDataSubType As Integer)

        Dim aclsSADAConstants As clsSADAConstants = New clsSADAConstants
        ' Event handling is switched off before any control is set, so the gated handlers do not
        ' copy half-loaded values into the global selection state.
        mbThisFormIsPermittedToRespondToEvents = False

        ' This call must come first: it fills both combos, may switch a stored-result choice that
        ' is no longer available over to nearest neighbor, and sets
        ' GUISelectedInterpolationChoice. It receives the caller's inclusion flags, before the
        ' ReDim below replaces the local array.
        FillInTheInterpolationMethodComboBox(adbSADAFile, aclsStoredModelResult, cmbStoredModels, acmbInterpolations, _
        alChemicalID, alNumberOfContaminants, aclsGeospatialParameters, abThreeDimensional, alInterviewID, alSampleChoice, _
        alComboIndexToInterpolationMethodArray, alComboIndexToStoredResultChemicalid, aclsSelectionState, abContaminantMayBeIncluded, _
        alDataSubType)

        ' The stored option is used directly as a combo index, so it must be a valid item
        ' position, or -1 for no selection.
        Me.cmbCokrigingOption.SelectedIndex = aclsGeospatialParameters.CokrigingModelOption
        aclsSelectionState.GUISelectedCokrigingModelChoice = aclsGeospatialParameters.CokrigingModelOption
        Me.cmbIntrinsicModel.SelectedIndex = aclsGeospatialParameters.IntrinsicModelVariable
        aclsSelectionState.GUISelectedIntrinsicVariableChoice = aclsGeospatialParameters.IntrinsicModelVariable
        ' A transform option of 0 checks the "no transform" button, and any other value checks the
        ' unit transform button. For example, 1 selects unit.
        Me.optNoCokrigingTransform.Checked = (aclsGeospatialParameters.CokrigingDataTransformOption = 0)
        Me.optUnitCokrigingTransform.Checked = Not (Me.optNoCokrigingTransform.Checked)

	
		Dim lIndex As Integer
		' locate the appropriate coanalytes (in a new array: the parameter is ByVal, so the caller's
		' inclusion flags, which are saved with the workspace, stay as they are)
		ReDim abContaminantMayBeIncluded(alNumberOfContaminants)
		' Each CoAnalyteList entry, read from 1 to NumberOfCoAnalytes, must lie between 0 and
		' alNumberOfContaminants. With zero co-analytes, no flag is set.
		For lIndex = 1 To aclsGeospatialParameters.NumberOfCoAnalytes
			abContaminantMayBeIncluded(aclsGeospatialParameters.CoAnalyteList(lIndex)) = True
		Next lIndex
		
		' EstimationOption 1 checks mean and 2 checks percentile. Any other value leaves both
		' buttons and the selection state as they were. The radio handlers are not gated by the
		' events flag, so this also updates the global selection state.
		If aclsGeospatialParameters.EstimationOption = 1 Then
			Me.optEstimateUsingMean.Checked = True
			aclsSelectionState.GUISelectedPercentileKrigingID = 1
		End If
		
		If aclsGeospatialParameters.EstimationOption = 2 Then
			Me.optEstimateUsingPercentile.Checked = True
			aclsSelectionState.GUISelectedPercentileKrigingID = 2
		End If
		
		' -999 marks "no percentile". The number is written to the text box through Option Strict
		' Off conversion and read back with CDbl. The box's TextChanged handler also runs here,
		' because it does not read the events flag.
		If aclsGeospatialParameters.EstimationPercentile <> -999 Then
			Me.txtPercentile.Text = aclsGeospatialParameters.EstimationPercentile
			aclsSelectionState.GUISelectedKrigingPercentileValue = CDbl(Me.txtPercentile.Text)
		Else
			Me.txtPercentile.Text = ""
			aclsSelectionState.GUISelectedKrigingPercentileValue = 0
		End If
		
		If abUsePercentileEverywhere Then
			Me.chkUseForAllContaminants.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			Me.chkUseForAllContaminants.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		
		' Unlike the percentile, a -999 power leaves whatever text the box already holds.
		If aclsGeospatialParameters.InverseDistancePower <> -999 Then
			Me.txtInverseDistancePower.Text = aclsGeospatialParameters.InverseDistancePower
		End If

        ' Each exaggeration is raised to at least 1 in the parameters object itself, so the stored
        ' values agree with the rule enforced in CheckInterpolationForm. For example, 0 becomes 1
        ' and 3 stays 3.
        aclsGeospatialParameters.NearestNeighborExaggerations.X = System.Math.Max(1, aclsGeospatialParameters.NearestNeighborExaggerations.X)
        aclsGeospatialParameters.NearestNeighborExaggerations.Y = System.Math.Max(1, aclsGeospatialParameters.NearestNeighborExaggerations.Y)
        aclsGeospatialParameters.NearestNeighborExaggerations.Z = System.Math.Max(1, aclsGeospatialParameters.NearestNeighborExaggerations.Z)

        Me.txtXExaggeration.Text = aclsGeospatialParameters.NearestNeighborExaggerations.X
        Me.txtYExaggeration.Text = aclsGeospatialParameters.NearestNeighborExaggerations.Y
        Me.txtZExaggeration.Text = aclsGeospatialParameters.NearestNeighborExaggerations.Z
	
		' Event handling is switched back on only after every control has been set.
		mbThisFormIsPermittedToRespondToEvents = True

        aclsSADAConstants = Nothing

    End Sub
	
	''' <summary>
	''' Only lowers and raises the events flag, so after a call the flag is always True.
	''' </summary>
	Sub UpdateFormWithSelectionPersistentParameters()
		'---------------------------------------------------------------------------------------
		' Procedure : UpdateFormWithSelectionPersistentParameters
		' DateTime  : 4/20/2004 13:32
		' Purpose   :This is only called once.
		'---------------------------------------------------------------------------------------
		'
		mbThisFormIsPermittedToRespondToEvents = False
		
		
		
		mbThisFormIsPermittedToRespondToEvents = True
		
		
	End Sub
	
	''' <summary>
	''' Blanks every numeric box whose text the helper rejects. HalfwayLoadInterpolationParameters
	''' then treats a blank box as its default (-999 for percentile and power, 1 for the
	''' exaggerations) instead of converting the rejected text.
	''' </summary>
	Public Sub CleanUpForm()
        If Not modMiscellaneousCode.HalfwayCheckPassesForDoubleParameter(Me.txtPercentile.Text) Then Me.txtPercentile.Text = ""
        If Not modMiscellaneousCode.HalfwayCheckPassesForDoubleParameter(Me.txtXExaggeration.Text) Then Me.txtXExaggeration.Text = ""
        If Not modMiscellaneousCode.HalfwayCheckPassesForDoubleParameter(Me.txtYExaggeration.Text) Then Me.txtYExaggeration.Text = ""
        If Not modMiscellaneousCode.HalfwayCheckPassesForDoubleParameter(Me.txtZExaggeration.Text) Then Me.txtZExaggeration.Text = ""
        If Not modMiscellaneousCode.HalfwayCheckPassesForDoubleParameter(Me.txtInverseDistancePower.Text) Then Me.txtInverseDistancePower.Text = ""
	End Sub
	
	''' <summary>
	''' Copies the controls back into the geospatial parameters object, the reverse of
	''' UpdateFormWithSelectionSpecificParameters. The same -999 and 1 defaults are used, so a round
	''' trip of an empty box gives the same stored value again.
	''' </summary>
	Sub HalfwayLoadInterpolationParameters(ByRef alInterviewtype As Integer, _
	ByRef alChemicalID As Integer, _
	ByRef alNumberOfContaminants As Integer, _
	ByRef aclsGeospatialParameters As clsGeospatialParameters, _
	ByRef aclsSelectionState As clsSelectionState, _
	ByRef abUsePercentileForAllContaminants As Boolean, _
	ByRef aclsStoredModels As clsStoredModelResults, _
	ByRef alComboIndexToStoredResultsChemicalID() As Integer)

        '
        ' To cut down on slow getattr calls
        Dim aclsSADAConstants As New clsSADAConstants
        '
        ' The following values are rendered irrelevant if a stored model
        ' is given
        aclsGeospatialParameters.StoredSimpleModelName = Me.cmbStoredModels.Text

        ' Combo positions are stored as option values, the same numbers
        ' UpdateFormWithSelectionSpecificParameters uses as indexes.
        aclsGeospatialParameters.CokrigingModelOption = Me.cmbCokrigingOption.SelectedIndex
        ' If neither transform button is checked, the previous transform option is kept.
        If Me.optNoCokrigingTransform.Checked Then aclsGeospatialParameters.CokrigingDataTransformOption = 0
        If Me.optUnitCokrigingTransform.Checked Then aclsGeospatialParameters.CokrigingDataTransformOption = 1
        aclsGeospatialParameters.IntrinsicModelVariable = Me.cmbIntrinsicModel.SelectedIndex

        ' A missing mapping gives chemical ID 0. Otherwise the stored-model combo index + 1 picks
        ' the entry, matching the 1-based array built by the alphabetizing call in
        ' FillInTheStoredResultsComboBox.
        If alComboIndexToStoredResultsChemicalID Is Nothing Then
            aclsGeospatialParameters.StoredSimpleModelChemicalID = 0
        Else
            aclsGeospatialParameters.StoredSimpleModelChemicalID = alComboIndexToStoredResultsChemicalID(Me.cmbStoredModels.SelectedIndex + 1)
        End If

        ' The stored model object is fetched only when the combo shows a name; otherwise
        ' StoredSimpleModel keeps its previous value.
        If Not Me.cmbStoredModels.Text = "" Then aclsGeospatialParameters.StoredSimpleModel = aclsStoredModels.SimpleSpatialModelResults(aclsGeospatialParameters.StoredSimpleModelChemicalID)

        ' A chemical ID above the contaminant count always gets nearest neighbor, whatever the
        ' combo shows.
        If alChemicalID > alNumberOfContaminants Then

            aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.NearestNeighbor

        Else

            ' Otherwise the scheme comes from the selection state, which the method combo handler
            ' and the fill routine keep in step with the combo.
            aclsGeospatialParameters.ChosenInterpolationScheme = aclsSelectionState.GUISelectedInterpolationChoice

        End If

        If Me.optEstimateUsingMean.Checked Then aclsGeospatialParameters.EstimationOption = 1
        If Me.optEstimateUsingPercentile.Checked Then aclsGeospatialParameters.EstimationOption = 2

        ' An empty box stores -999, the same marker UpdateFormWithSelectionSpecificParameters
        ' checks when it refills the box.
        If Not Me.txtPercentile.Text = "" Then
            aclsGeospatialParameters.EstimationPercentile = CDbl(Me.txtPercentile.Text)
        Else
            aclsGeospatialParameters.EstimationPercentile = -999
        End If

        ' Only CheckState 1 (Checked) counts as true; Indeterminate and Unchecked both give False.
        abUsePercentileForAllContaminants = (Me.chkUseForAllContaminants.CheckState = 1)

        If Not Me.txtInverseDistancePower.Text = "" Then
            aclsGeospatialParameters.InverseDistancePower = CDbl(Me.txtInverseDistancePower.Text)
        Else
            aclsGeospatialParameters.InverseDistancePower = -999
        End If

        ' CInt rounds to a whole number with banker's rounding. For example, "2.5" is stored as 2
        ' and "2.6" as 3, and an empty box stores 1.
        If Not Me.txtXExaggeration.Text = "" Then
            aclsGeospatialParameters.NearestNeighborExaggerations.X = CInt(Me.txtXExaggeration.Text)
        Else
            aclsGeospatialParameters.NearestNeighborExaggerations.X = 1
        End If

        If Not Me.txtYExaggeration.Text = "" Then
            aclsGeospatialParameters.NearestNeighborExaggerations.Y = CInt(Me.txtYExaggeration.Text)
        Else
            aclsGeospatialParameters.NearestNeighborExaggerations.Y = 1
        End If

        If Not Me.txtZExaggeration.Text = "" Then
            aclsGeospatialParameters.NearestNeighborExaggerations.Z = CInt(Me.txtZExaggeration.Text)
        Else
            aclsGeospatialParameters.NearestNeighborExaggerations.Z = 1
        End If

        aclsSADAConstants = Nothing
		
    End Sub
	
	''' <summary>
	''' Reacts to a user change of method by updating the selection state, then rebuilding the
	''' dependent parts of the interface in order: the correlation form, the report button, the
	''' menus, the interview steps, step visibility and the layer design.
	''' </summary>
	Private Sub cmbInterpolationMethod_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbInterpolationMethod.SelectedIndexChanged
		'---------------------------------------------------------------------------------------
		' Procedure : cmbInterpolationMethod_SelectedIndexChanged
		' DateTime  : 3/17/2004 08:57
		'---------------------------------------------------------------------------------------

        Dim aclsSADAConstants As clsSADAConstants = New clsSADAConstants

        ' Both global flags must be False. The handler is skipped during initial setup and while
        ' the steps window is filling forms, and this form's own events flag is not consulted.
        If Not gclsSelectionState.InitialSetup And Not gfrmStepsWindow.mbFillingInTheForm Then

            ' This must run first, because every call below reads GUISelectedInterpolationChoice
            ' from the global selection state.
            ReadInTheInterpolationMethodFromTheComboBox(gclsSelectionState, glComboIndexToInterpolationMethodArray)
            ' The correlation form's variable lists and transforms follow the method, as they follow the interview.
            Call gclsStepForms.SetCorrelationModelingParameters.FillInTheFormWithSelectionSpecificParameters(ChemicalID, gclsDataQueryTools.NumberOfContaminants, gcolGeospatialParameters(CStr(ChemicalID)), glCorrelationModelStructureIDIndex, glCutoffCounter, gcolVariographySets, gbShowNumberOfPairedPoints, gbShowZeroValuedPoints, gbShowZeroPairedPoints, gclsDataQueryTools.ContaminantNames, gclsDataQueryTools.MediaType, gclsDataQueryTools.DataSubTypes, gclsDataQueryTools.SADAFile, gclsSelectionState, gclsCanvasEvents, glPictureContent, NumberOfModelLines)

            'Check for the legality of the add to report option
            gfrmTheMainForm.mbEnableTheAddToReportButton = gfrmTheMainForm.mbEnableTheAddToReportButton And Not gfrmTheMainForm.InterpolationChangeWouldAffectAutoDocumetation(glPictureContent)

            ' The add-to-report flag can only drop here: it is ANDed with the negated test, so
            ' this handler never turns it back on. The menu and toolbar refresh that follows picks
            ' up the new value.
            gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

            ' The two calls differ only in the sample design argument. When no design is selected
            ' (-1) they pass 0; otherwise they pass the mapping entry at the zero-based combo
            ' index.
            If gclsStepForms.ChooseSampleDesign.cmbSampleDesigns.SelectedIndex = -1 Then

                gfrmStepsWindow.SetupInterviewSteps(gclsInterview, gclsSelectionState.interview, glSteps, gbSADAFileHasHardData, _
                ChemicalID > gclsDataQueryTools.NumberOfContaminants, gclsEventSupression, gclsSelectionState, _
               gclsDataQueryTools.DataTypes(ChemicalID), gclsDataQueryTools.DataSubTypes(ChemicalID), _
                gfrmGraphicsViewer.See3D1.Visible, gclsDataQueryTools.MediaData.MediaID, _
                gclsAnalysisTypes.SelectedAnalysis, gbThreeDimensional, 0, _
               DetermineIfWeShowBackgroundStepInMARSSIMAnalysis(gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign))
            Else
                gfrmStepsWindow.SetupInterviewSteps(gclsInterview, gclsSelectionState.interview, glSteps, gbSADAFileHasHardData, _
              ChemicalID > gclsDataQueryTools.NumberOfContaminants, gclsEventSupression, gclsSelectionState, _
               gclsDataQueryTools.DataTypes(ChemicalID), gclsDataQueryTools.DataSubTypes(ChemicalID), _
                gfrmGraphicsViewer.See3D1.Visible, gclsDataQueryTools.MediaData.MediaID, _
                gclsAnalysisTypes.SelectedAnalysis, gbThreeDimensional, glComboIndexToSampleDesignIDMapping(gclsStepForms.ChooseSampleDesign.cmbSampleDesigns.SelectedIndex), _
               DetermineIfWeShowBackgroundStepInMARSSIMAnalysis(gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign))
            End If

            ' Step visibility is set after the steps are rebuilt, so it applies to the new step
            ' list.
            gclsInterview.SetVisiblePropertiesForStepID(gclsSelectionState, (ChemicalID > gclsDataQueryTools.NumberOfContaminants), _
              0, gclsStepForms.ChooseSampleDesign.mlMethodForChoosingNumberOfSamples, _
              gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, _
              gcolLayerDesigns.CurrentLayerDesign, _
             gclsStepForms, _
              glPictureContent, _
              gclsEnvironmentalPreferences)

            If gclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.UseStoredResult Then
                If gcolGeospatialParameters(ChemicalID).StoredSimpleModel Is Nothing Then
                End If
            End If

            ' The layer design is checked last, after the selection state and the step list
            ' reflect the new method.
            gclsStepForms.SetEmptyFileExtents.DetermineIfTheSelectedLayerDesignIsTheRightOneAndChangeItIfNot( _
           gcolLayerDesigns, gsLayerDesignComboBoxToClassArray, gclsAnalysisTypes, gclsSelectionState, _
            gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gclsStoredModelResults, gcolGeospatialParameters(ChemicalID), gclsResult, _
             ChemicalID, gclsCanvasEvents, mclsSADAConstants, gclsDataQueryTools.DataSubTypes(ChemicalID))

        End If
	End Sub
	
	''' <summary>
	''' Fills the stored-model combo with the stored results whose chemical IDs are flagged as
	''' includable, sorted by name, and returns a 1-based map from combo position + 1 to chemical
	''' ID.
	''' </summary>
	Sub FillInTheStoredResultsComboBox( _
	ByRef adbSADAFile As DAO.Database, _
	ByRef aclsStoredModelResults As clsStoredModelResults, _
	ByRef acmbStoredModelComboBox As System.Windows.Forms.ComboBox, _
	ByRef alStoredResultComboBoxIndexToChemicalID() As Integer, _
	ByRef aclsSADAConstants As clsSADAConstants, _
	ByRef abContaminantMayBeIncluded() As Boolean)
		'---------------------------------------------------------------------------------------
		' Procedure : FillInTheStoredResultsComboBox
		' DateTime  : 4/7/2009
		'---------------------------------------------------------------------------------------

        On Error Resume Next
		
		Dim lStoredResultComboBoxIndex As Integer
		
		Dim lTempStoredResultChemicalId() As Integer
		
		Dim sResultNames() As String
		
		Dim sTempResultNames() As String
		
		Dim lTempArrayIndex As Integer
		
		Dim lNumberOfResults As Integer
		
		Dim lArrayIndex As Integer
		
		Dim lChemicalIdArray() As Integer
		
		Dim lStoredResultChemicalID As Integer
		
		lStoredResultComboBoxIndex = 0
		
		' Names and chemical IDs come back as parallel arrays, and both are read from index 1.
		aclsStoredModelResults.ReturnRelevantResultNames(7, sResultNames, lChemicalIdArray)
		
		lNumberOfResults = sResultNames.GetUpperBound(0)
		
		lTempArrayIndex = 0
		
		' Only includable results are copied. For example, results for IDs 3, 5 and 8 with flags
		' set for 3 and 8 give temporary arrays whose elements 1 and 2 hold the entries for 3 and
		' 8.
		For lArrayIndex = 1 To lNumberOfResults
			lStoredResultChemicalID = lChemicalIdArray(lArrayIndex)
			If abContaminantMayBeIncluded(lStoredResultChemicalID) Then
				
				lTempArrayIndex = lTempArrayIndex + 1
				' Each match grows both arrays by one, keeping them 1-based with element 0 unused.
				ReDim Preserve sTempResultNames(lTempArrayIndex)
				ReDim Preserve lTempStoredResultChemicalId(lTempArrayIndex)
				sTempResultNames(lTempArrayIndex) = sResultNames(lArrayIndex)
				lTempStoredResultChemicalId(lTempArrayIndex) = lChemicalIdArray(lArrayIndex)
			End If
		Next lArrayIndex
		
		' The combo is cleared even when nothing matches, so an empty result leaves an empty list.
		acmbStoredModelComboBox.Items.Clear()
		
		If lTempArrayIndex > 0 Then
			
			' The sorted names overwrite sResultNames, and the caller's map receives the matching
			' IDs. Combo item k then corresponds to map element k + 1, which is how
			' HalfwayLoadInterpolationParameters reads it.
			AlphabetizeAListOfNamesContaminantNamesSimpleForm(adbSADAFile, sTempResultNames, lTempStoredResultChemicalId, sResultNames, alStoredResultComboBoxIndexToChemicalID)
			
			For lArrayIndex = 1 To lTempArrayIndex
				acmbStoredModelComboBox.Items.Add(sResultNames(lArrayIndex))
			Next lArrayIndex
			
			' Selecting the first item raises cmbStoredModels_SelectedIndexChanged, which does
			' nothing while the events flag is False, as it is during
			' UpdateFormWithSelectionSpecificParameters.
			acmbStoredModelComboBox.SelectedIndex = 0
			
		End If
		
	End Sub
	
	''' <summary>
	''' Acts only when the saved scheme is "use stored result". If the saved name is Nothing, empty,
	''' or absent from the combo, it warns and switches to nearest neighbor. It then selects either
	''' the saved entry or the first entry.
	''' </summary>
	Sub DealWithAvailableStoredModelsAndTheGeospatialClass(ByRef alInterviewType As Integer, _
	ByRef aclsGeospatialParameters As clsGeospatialParameters, _
	ByRef acmbStoredModelComboBox As System.Windows.Forms.ComboBox)
		
        ' To cut down on slow getattr calls
        Dim aclsSADAConstants As New clsSADAConstants
		
		Dim lStoredModelSampleChoice As Integer
		
		Dim sMessage As String

        If aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.UseStoredResult Then

            sMessage = "You previously used a stored model that is not available under the current interview " & _
                "or may have been deleted: switching to nearest neighbor."

            If aclsGeospatialParameters.StoredSimpleModelName Is Nothing Then

                MsgBox(sMessage)
                aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.NearestNeighbor

            ElseIf aclsGeospatialParameters.StoredSimpleModelName = "" Then

                MsgBox(sMessage)
                aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.NearestNeighbor

            Else

                sMessage = "You previously used a stored model result called " & aclsGeospatialParameters.StoredSimpleModelName & _
                    ". This stored result is not available under the current interview or may have been deleted: switching to nearest neighbor."

                ' Items.Contains compares the saved name with the combo strings by equality, so a
                ' name differing only in case counts as missing.
                If Not acmbStoredModelComboBox.Items.Contains(aclsGeospatialParameters.StoredSimpleModelName) Then

                    MsgBox(sMessage)
                    aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.NearestNeighbor

                Else

                End If

            End If

            If aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.UseStoredResult Then

                ' This branch is reached only when the Contains test above passed, so IndexOf
                ' finds the saved name.
                lStoredModelSampleChoice = acmbStoredModelComboBox.Items.IndexOf(aclsGeospatialParameters.StoredSimpleModelName)
                acmbStoredModelComboBox.SelectedIndex = lStoredModelSampleChoice

            Else

                ' After a switch to nearest neighbor, the first stored result is selected if there
                ' is one.
                If acmbStoredModelComboBox.Items.Count > 0 Then acmbStoredModelComboBox.SelectedIndex = 0

            End If
        Else
        End If

        aclsSADAConstants = Nothing

    End Sub
	
	''' <summary>
	''' Rebuilds the stored-model list, reconciles a stored-result choice, then builds the method
	''' combo and its mapping array for the current interview and data subtype. Finally it selects
	''' the saved scheme or falls back to the first listed one.
	''' </summary>
	Sub FillInTheInterpolationMethodComboBox( _
	ByRef adbSADAFile As DAO.Database, _
	ByRef aclsStoredModelResults As clsStoredModelResults, _
	ByRef acmbStoredModelComboBox As System.Windows.Forms.ComboBox, _
	ByRef acmbInterpolations As System.Windows.Forms.ComboBox, _
	ByRef alChemicalID As Integer, _
	ByRef alNumberOfContaminants As Integer, _
	ByRef aclsGeospatialParameters As clsGeospatialParameters, _
	ByRef abThreeDimensional As Boolean, _
	ByRef alInterviewID As Integer, _
	ByRef alSampleChoice As Integer, _
	ByRef alComboIndexToInterpolationMethodArray() As Integer, _
	ByRef alComboIndexToStoredResultChemicalID() As Integer, _
	ByRef aclsSelectionState As clsSelectionState, _
	ByRef abContaminantMayBeIncluded() As Boolean, _
	ByRef alDataSubType As Integer)

        Dim lIndex As Integer
        Dim lNumber_of_interpolators As Integer
        Dim bDesignatedInterpolationSchemeIsOnTheList As Boolean
        Dim bStuffIsStoredInTheStoredModelCombobox As Boolean
        Dim sNames() As String
        ' To cut down on slow getattr calls
        Dim aclsGeospatialConstants As New clsGeospatialConstants
        Dim aclsSADAConstants As New clsSADAConstants
		
		
		FillInTheStoredResultsComboBox(adbSADAFile, aclsStoredModelResults, acmbStoredModelComboBox, _
		alComboIndexToStoredResultChemicalID, aclsSADAConstants, abContaminantMayBeIncluded)
		
		
		
		' Set the following subrotine so that
		DealWithAvailableStoredModelsAndTheGeospatialClass(7, aclsGeospatialParameters, acmbStoredModelComboBox)

        ' DealWithAvailableStoredModelsAndTheGeospatialClass only changes the selection and never
        ' adds or removes items, so this count still reflects the freshly filled list. "Use stored
        ' result" is offered only when it is non-zero.
        bStuffIsStoredInTheStoredModelCombobox = acmbStoredModelComboBox.Items.Count > 0

        With aclsGeospatialConstants
            '
            ' Load the names of the interpolators.

            ReDim sNames(12)

            sNames(5) = "Natural Neighbor"
            sNames(2) = "Inverse Distance"
            sNames(3) = "Ordinary Kriging"
            sNames(4) = "Indicator Kriging"
            sNames(1) = "Nearest Neighbor"
            sNames(6) = "Use stored result"
            sNames(9) = "Ordinary Cokriging"
            sNames(10) = "Indicator Cokriging"
            sNames(11) = "Markov-Bayes"
            sNames(12) = "Geobayesian update"

            acmbInterpolations.Items.Clear()

            ' A chemical ID above the contaminant count gets a single "Not applicable" entry
            ' mapped to natural neighbor. This branch skips the reconciliation below and leaves
            ' GUISelectedInterpolationChoice unchanged.
            If alChemicalID > alNumberOfContaminants Then

                lNumber_of_interpolators = 1
                ReDim alComboIndexToInterpolationMethodArray(lNumber_of_interpolators)
                alComboIndexToInterpolationMethodArray(1) = clsGeospatialConstants.NaturalNeighbor
                acmbInterpolations.Items.Add("Not applicable")
                acmbInterpolations.SelectedIndex = 0
            Else
                ' Load the proper set of interpolators.
                Select Case alInterviewID
                    ' Probability interviews offer the three kriging methods, plus "use stored
                    ' result" as entry 4 when stored results exist.
                    Case clsInterviewTypes.ProbabilityInterview

                        lNumber_of_interpolators = 3
                        If bStuffIsStoredInTheStoredModelCombobox Then lNumber_of_interpolators = 4

                        ReDim alComboIndexToInterpolationMethodArray(lNumber_of_interpolators)

                        alComboIndexToInterpolationMethodArray(1) = clsGeospatialConstants.Ordinarykriging
                        alComboIndexToInterpolationMethodArray(2) = clsGeospatialConstants.IndicatorKriging
                        alComboIndexToInterpolationMethodArray(3) = clsGeospatialConstants.Cokriging
                        If bStuffIsStoredInTheStoredModelCombobox Then alComboIndexToInterpolationMethodArray(4) = clsGeospatialConstants.UseStoredResult

                    ' Variance interviews offer ordinary kriging and cokriging, plus "use stored
                    ' result" as entry 3 when stored results exist.
                    Case clsInterviewTypes.VarianceInterview

                        lNumber_of_interpolators = 2
                        If bStuffIsStoredInTheStoredModelCombobox Then lNumber_of_interpolators = 3

                        ReDim alComboIndexToInterpolationMethodArray(lNumber_of_interpolators)
                        alComboIndexToInterpolationMethodArray(1) = clsGeospatialConstants.Ordinarykriging
                        alComboIndexToInterpolationMethodArray(2) = clsGeospatialConstants.Cokriging
                        If bStuffIsStoredInTheStoredModelCombobox Then alComboIndexToInterpolationMethodArray(3) = clsGeospatialConstants.UseStoredResult

                    ' For new sample interviews the list depends on the data subtype. Subtype 10
                    ' offers Markov-Bayes only, and 2 or 3 add cokriging. Subtypes 4 and 6 offer
                    ' the full set, leaving out natural neighbor for 3D data; any other subtype
                    ' offers only nearest neighbor.
                    Case clsInterviewTypes.NewSampleInterview

                        With aclsSADAConstants
                            Select Case alDataSubType
                                Case 10
                                    lNumber_of_interpolators = 1
                                    ReDim alComboIndexToInterpolationMethodArray(lNumber_of_interpolators)
                                    alComboIndexToInterpolationMethodArray(1) = clsGeospatialConstants.MarkovBayes
                                Case 2, 3
                                    lNumber_of_interpolators = 2
                                    ReDim alComboIndexToInterpolationMethodArray(lNumber_of_interpolators)
                                    alComboIndexToInterpolationMethodArray(1) = clsGeospatialConstants.MarkovBayes
                                    alComboIndexToInterpolationMethodArray(2) = clsGeospatialConstants.Cokriging
                                Case 4, 6
                                    If abThreeDimensional Then
                                        lNumber_of_interpolators = 5
                                        If bStuffIsStoredInTheStoredModelCombobox Then
                                            lNumber_of_interpolators = 6
                                        End If
                                        ReDim alComboIndexToInterpolationMethodArray(lNumber_of_interpolators)
                                        alComboIndexToInterpolationMethodArray(1) = clsGeospatialConstants.InverseDistance
                                        alComboIndexToInterpolationMethodArray(2) = clsGeospatialConstants.Ordinarykriging
                                        alComboIndexToInterpolationMethodArray(3) = clsGeospatialConstants.IndicatorKriging
                                        alComboIndexToInterpolationMethodArray(4) = clsGeospatialConstants.Cokriging
                                        alComboIndexToInterpolationMethodArray(5) = clsGeospatialConstants.NearestNeighbor

                                        If bStuffIsStoredInTheStoredModelCombobox Then alComboIndexToInterpolationMethodArray(6) = clsGeospatialConstants.UseStoredResult
                                    Else
                                        lNumber_of_interpolators = 6
                                        If bStuffIsStoredInTheStoredModelCombobox Then
                                            lNumber_of_interpolators = 7
                                        End If
                                        ReDim alComboIndexToInterpolationMethodArray(lNumber_of_interpolators)
                                        alComboIndexToInterpolationMethodArray(1) = clsGeospatialConstants.NaturalNeighbor
                                        alComboIndexToInterpolationMethodArray(2) = clsGeospatialConstants.InverseDistance
                                        alComboIndexToInterpolationMethodArray(3) = clsGeospatialConstants.Ordinarykriging
                                        alComboIndexToInterpolationMethodArray(4) = clsGeospatialConstants.IndicatorKriging
                                        alComboIndexToInterpolationMethodArray(5) = clsGeospatialConstants.Cokriging
                                        alComboIndexToInterpolationMethodArray(6) = clsGeospatialConstants.NearestNeighbor

                                        If bStuffIsStoredInTheStoredModelCombobox Then alComboIndexToInterpolationMethodArray(7) = clsGeospatialConstants.UseStoredResult

                                    End If
                                Case Else
                                    lNumber_of_interpolators = 1
                                    ReDim alComboIndexToInterpolationMethodArray(lNumber_of_interpolators)
                                    alComboIndexToInterpolationMethodArray(1) = clsGeospatialConstants.NearestNeighbor
                            End Select
                        End With
                    ' Other interviews follow the same subtype rules, except that 2 and 3 offer
                    ' Markov-Bayes alone, and 4 and 6 always include natural neighbor.
                    ' CheckInterpolationForm later rejects natural neighbor for unpooled 3D data.
                    Case Else
                        With aclsSADAConstants
                            Select Case alDataSubType
                                Case 10
                                    lNumber_of_interpolators = 1
                                    ReDim alComboIndexToInterpolationMethodArray(lNumber_of_interpolators)
                                    alComboIndexToInterpolationMethodArray(1) = clsGeospatialConstants.MarkovBayes
                                Case 2, 3
                                    lNumber_of_interpolators = 1
                                    ReDim alComboIndexToInterpolationMethodArray(lNumber_of_interpolators)
                                    alComboIndexToInterpolationMethodArray(1) = clsGeospatialConstants.MarkovBayes
                                Case 4, 6
                                    lNumber_of_interpolators = 6
                                    If bStuffIsStoredInTheStoredModelCombobox Then
                                        lNumber_of_interpolators = 7
                                    End If
                                    ReDim alComboIndexToInterpolationMethodArray(lNumber_of_interpolators)
                                    alComboIndexToInterpolationMethodArray(1) = clsGeospatialConstants.NaturalNeighbor
                                    alComboIndexToInterpolationMethodArray(2) = clsGeospatialConstants.InverseDistance
                                    alComboIndexToInterpolationMethodArray(3) = clsGeospatialConstants.Ordinarykriging
                                    alComboIndexToInterpolationMethodArray(4) = clsGeospatialConstants.IndicatorKriging
                                    alComboIndexToInterpolationMethodArray(5) = clsGeospatialConstants.Cokriging
                                    alComboIndexToInterpolationMethodArray(6) = clsGeospatialConstants.NearestNeighbor
                                    If bStuffIsStoredInTheStoredModelCombobox Then alComboIndexToInterpolationMethodArray(7) = clsGeospatialConstants.UseStoredResult

                                Case Else
                                    lNumber_of_interpolators = 1
                                    ReDim alComboIndexToInterpolationMethodArray(lNumber_of_interpolators)
                                    alComboIndexToInterpolationMethodArray(1) = clsGeospatialConstants.NearestNeighbor
                            End Select
                        End With

                End Select

                ' Combo item i - 1 shows the name for mapping element i, which keeps the index + 1
                ' rule used by every lookup in this form.
                For lIndex = 1 To lNumber_of_interpolators
                    acmbInterpolations.Items.Add(sNames(alComboIndexToInterpolationMethodArray(lIndex)))
                Next lIndex

                ' Try to set the interpolation scheme to the value in the result class.

                bDesignatedInterpolationSchemeIsOnTheList = False
                ' The first element matching the saved scheme is selected. Setting SelectedIndex
                ' may raise the method combo handler, which does its work only when the global
                ' setup flags allow it.
                For lIndex = 1 To lNumber_of_interpolators
                    If aclsGeospatialParameters.ChosenInterpolationScheme = alComboIndexToInterpolationMethodArray(lIndex) Then
                        acmbInterpolations.SelectedIndex = lIndex - 1
                        bDesignatedInterpolationSchemeIsOnTheList = True
                        Exit For
                    End If
                Next lIndex

                ' If the interpolation scheme stored in the class is not
                ' on the list then set it to the first available.

                If Not bDesignatedInterpolationSchemeIsOnTheList Then
                    ' Subtypes 0, 2 and 10 switch silently. For example, a saved ordinary kriging
                    ' choice with subtype 10 becomes Markov-Bayes without a message.
                    Select Case alDataSubType
                        Case 0, 2, 10
                            ' No message in these cases.
                        Case Else
                            ' The message looks up the old scheme's name by its value, so that
                            ' value must lie between 0 and 12.
                            MsgBox("You current choice (" & sNames(aclsGeospatialParameters.ChosenInterpolationScheme) & ") cannot be used with this analysis. " & _
                                   "Switching to the first valid modeling scheme (" & sNames(alComboIndexToInterpolationMethodArray(1)) & "). You may wish to switch to another valid model. " & _
                                   "Look under the step choose interpolation method (this step not visible for variance mapping as OK is the only valid interpolant).")
                    End Select
                    ' The fallback is always mapping element 1, the first combo entry.
                    aclsGeospatialParameters.ChosenInterpolationScheme = alComboIndexToInterpolationMethodArray(1)
                    acmbInterpolations.SelectedIndex = 0
                End If

                ' The selection state mirrors the final scheme, whether the saved choice was kept
                ' or replaced.
                aclsSelectionState.GUISelectedInterpolationChoice = aclsGeospatialParameters.ChosenInterpolationScheme

            End If

        End With

    End Sub
	
	''' <summary>
	''' Reads combo index + 1 from the mapping array, the same lookup
	''' TypeOfInterpolationCurrentlySelectedOnThisForm uses on the global array.
	''' </summary>
	Sub ReadInTheInterpolationMethodFromTheComboBox(ByRef aclsSelectionState As clsSelectionState, ByRef alComboIndexToInterpolationMethodArray() As Integer)
		
		aclsSelectionState.GUISelectedInterpolationChoice = alComboIndexToInterpolationMethodArray(Me.cmbInterpolationMethod.SelectedIndex + 1)
		
	End Sub
	
    Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        ' The help button's Tag supplies the help identifier passed to ShowHelpFile.
        ShowHelpFile(Me, Me.cmdHelp.Tag)
    End Sub

    Private Sub frmStepInterpolationChoice_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


    End Sub
	
	Private Sub frmStepInterpolationChoice_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed


    End Sub
	
	Private Sub frmStepInterpolationChoice_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Every close request is cancelled, so the form object and its control values survive.
		e.Cancel = True
	End Sub
	
	''' <summary>
	''' The method combo is disabled while a canvas event is in progress or when the data are
	''' pooled. For example, pooled data keeps it disabled whatever the canvas state.
	''' </summary>
	Public Sub SetEnabledPropertiesForControls(ByRef aclsCanvasEvents As clsCanvasEvents, ByRef abPooledData As Boolean, ByRef aclsMediaData As clsMediaData)
		'---------------------------------------------------------------------------------------
		' Procedure : SetEnabledPropertiesForControls
		' DateTime  : 12/20/2005 11:22
		'---------------------------------------------------------------------------------------
		'
		' Enable the interpolation combo step unless we are: searching on a map (see Form_Activate)
		' or we are denied access to pooled data by the lack of public tables.
		Dim aclsMediaTypes As New clsMediaTypes
		With Me
			.cmbInterpolationMethod.Enabled = Not (aclsCanvasEvents.CanvasEventInProgress Or abPooledData)
		End With
	End Sub
	
	''' <summary>
	''' Sets the same combo rule as SetEnabledPropertiesForControls, plus the inverse distance label
	''' and the intrinsic model group.
	''' </summary>
	Public Sub SetEnabledPropertiesForAllControls(ByRef aclsCanvasEvents As clsCanvasEvents, ByRef abPooledData As Boolean, ByRef aclsMediaData As clsMediaData)
		'---------------------------------------------------------------------------------------
		' Procedure : SetEnabledPropertiesForAllControls
		' DateTime  : 12/20/2005 11:22
		'---------------------------------------------------------------------------------------
		'
		' Enable the interpolation combo step unless we are: searching on a map (see Form_Activate)
		' or we are denied access to pooled data by the lack of public tables.
		Dim aclsMediaTypes As New clsMediaTypes
		With Me
			.cmbInterpolationMethod.Enabled = Not (aclsCanvasEvents.CanvasEventInProgress Or abPooledData)
			' The label is enabled only while a canvas event is in progress and the data are not
			' pooled.
			.lblInverseDistancePower.Enabled = (aclsCanvasEvents.CanvasEventInProgress And Not abPooledData)
            ' The intrinsic group is enabled only with no canvas event and cokriging option index
            ' 0, so changing that option re-runs this method from its handler.
            .grpIntrinisicOption.Enabled = Not (aclsCanvasEvents.CanvasEventInProgress) And Me.cmbCokrigingOption.SelectedIndex = 0
		End With
	End Sub
	
	Private Sub cmbStoredModels_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStoredModels.SelectedIndexChanged
		
		If mbThisFormIsPermittedToRespondToEvents Then

            ' A new stored model can change which layer design fits, so the layer design is
            ' checked again.
            gclsStepForms.SetEmptyFileExtents.DetermineIfTheSelectedLayerDesignIsTheRightOneAndChangeItIfNot( _
              gcolLayerDesigns, gsLayerDesignComboBoxToClassArray, gclsAnalysisTypes, gclsSelectionState, _
              gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gclsStoredModelResults, gcolGeospatialParameters(ChemicalID), gclsResult, _
              ChemicalID, gclsCanvasEvents, mclsSADAConstants, gclsDataQueryTools.DataSubTypes(ChemicalID))

        End If
	End Sub
	
	Private Sub cmbCokrigingOption_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCokrigingOption.SelectedIndexChanged
		If mbThisFormIsPermittedToRespondToEvents Then
			' The state is updated before the enabled states are recomputed, so the intrinsic
			' group follows the new option at once.
			gclsSelectionState.GUISelectedCokrigingModelChoice = Me.cmbCokrigingOption.SelectedIndex
            ' Pooled data is signalled by a chemical ID above the contaminant count, the same test
            ' used in the method combo handler.
            Me.SetEnabledPropertiesForAllControls(gclsCanvasEvents, ChemicalID > gclsDataQueryTools.NumberOfContaminants, gclsDataQueryTools.MediaData)
		End If
	End Sub
	
	Private Sub optNoCokrigingTransform_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNoCokrigingTransform.CheckedChanged
		If mbThisFormIsPermittedToRespondToEvents Then
			' Switching radio buttons raises CheckedChanged on both buttons. Both handlers call
			' the same method, which reads the buttons rather than the sender, so both calls give
			' the same result.
			Me.CokrigingDataTransformOptionChanged()
		End If
		
	End Sub
	
	''' <summary>
	''' Writes 0 for no transform and 1 for unit transform, the codes
	''' HalfwayLoadInterpolationParameters stores as CokrigingDataTransformOption. If neither button
	''' is checked, the state is left unchanged.
	''' </summary>
	Sub CokrigingDataTransformOptionChanged()
		
		If Me.optNoCokrigingTransform.Checked Then gclsSelectionState.GUISelectedCokrigingDataTransform = 0
		If Me.optUnitCokrigingTransform.Checked Then gclsSelectionState.GUISelectedCokrigingDataTransform = 1
		
	End Sub

	Private Sub optUnitCokrigingTransform_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUnitCokrigingTransform.CheckedChanged
		If mbThisFormIsPermittedToRespondToEvents Then
			Me.CokrigingDataTransformOptionChanged()
		End If
		
	End Sub
	
	Private Sub cmbIntrinsicModel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIntrinsicModel.SelectedIndexChanged
        ' The combo position is stored as the intrinsic variable choice, the same number
        ' UpdateFormWithSelectionSpecificParameters uses as an index.
        If mbThisFormIsPermittedToRespondToEvents Then gclsSelectionState.GUISelectedIntrinsicVariableChoice = Me.cmbIntrinsicModel.SelectedIndex
	End Sub
	
	Private Sub frmStepChooseInterpolation_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Resizing passes this window's bounds to every step window, so all step forms share one
        ' size and position. The Nothing test covers resize events raised before the step forms
        ' collection exists.
        If Not (gclsStepForms Is Nothing) Then
            With gclsStepForms
                .SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
            End With
        End If
	End Sub
	
	Private Sub ThisFormJustGotMovede(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        ' Moving is handled the same way as resizing, so a drag also moves the other step windows.
        If Not (gclsStepForms Is Nothing) Then
            With gclsStepForms
                .SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
            End With
        End If
	End Sub
	
	Private Sub optEstimateUsingPercentile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optEstimateUsingPercentile.CheckedChanged
        ' Not gated by the events flag, only by the global state existing, so these buttons update
        ' the state even while the form is filled from code. The codes are 1 for mean and 2 for
        ' percentile.
        If Not (gclsSelectionState Is Nothing) Then
            If Me.optEstimateUsingPercentile.Checked Then
                gclsSelectionState.GUISelectedPercentileKrigingID = 2
            Else
                gclsSelectionState.GUISelectedPercentileKrigingID = 1
            End If
        End If
	End Sub
	
	
	Private Sub optEstimateUsingMean_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optEstimateUsingMean.CheckedChanged
        ' Mirrors the percentile handler. When a switch raises both handlers, each one sets the
        ' same final code.
        If Not (gclsSelectionState Is Nothing) Then
            If Me.optEstimateUsingMean.Checked Then
                gclsSelectionState.GUISelectedPercentileKrigingID = 1
            Else
                gclsSelectionState.GUISelectedPercentileKrigingID = 2
            End If
        End If
    End Sub

    Private Sub txtPercentile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPercentile.TextChanged
        If Not (gclsSelectionState Is Nothing) Then
            ' The value is reset to 0 first, so empty or non-numeric text leaves 0. For example,
            ' "0.9" stores 0.9 and "abc" stores 0; range checks happen only in
            ' CheckInterpolationForm.
            gclsSelectionState.GUISelectedKrigingPercentileValue = 0
            If Not (Me.txtPercentile.Text = "") Then

                If IsNumeric(Me.txtPercentile.Text) Then gclsSelectionState.GUISelectedKrigingPercentileValue = CDbl(Me.txtPercentile.Text)

            End If
        End If
    End Sub


End Class
