' Moves sample-design settings between the parameter objects and this form's controls in both
' directions, checks the entered text, and decides which controls are enabled.
' UpdateFormWithSelectionPersistentParameters and UpdateFormWithSelectionSpecificParameters fill
' the controls from data. While they run, mbThisFormIsPermittedToRespondToEvents is False, so the
' option handlers ignore the Checked changes they cause. HalfwayCheckForm cleans up and checks the
' text boxes, and HalfwayLoadTheForm then reads the controls back into a
' clsSampleDesignParameters. The form fields mlMethodForChoosingNumberOfSamples,
' mbInitialSampleDesigns and mbSimulatedSampling carry values from the loading step to the
' reading-back step, and -999 marks a missing value in several places.
#Region "Imports statements"

Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports DAO
#End Region
Partial Public Class frmStepSampleDesign
    Inherits System.Windows.Forms.Form

#Region "Methods"

    '**************************************************************
    Public Sub LoadElipGrid(ByRef aclsElipGrid As clsElipGrid, ByRef adMissingVal As Double)
        '**************************************************************
        '**************************************************************
        ' Note that mclsElipGrid is loaded elsewhere
        Dim lclsSADAConstants As New clsSADAConstants
        '**************************************************************

        '**************************************************************
        rbtnRandom.Checked = aclsElipGrid.EllipseIsRandomlyLocated
        ' The two radio buttons always start as opposites here, but a missing Angle further down
        ' can still force rbtnRandom on.
        rbtnDegree.Checked = Not aclsElipGrid.EllipseIsRandomlyLocated
        ' Every field below is compared with adMissingVal, and a missing value becomes an empty
        ' box; the caller in this class passes -999.
        If aclsElipGrid.XLength <> adMissingVal Then
            txtbxXlength.Text = CStr(aclsElipGrid.XLength)
        Else
            txtbxXlength.Text = ""
        End If
        If aclsElipGrid.YLength <> adMissingVal Then
            ' A Y length is shown only for the vertical grid type; for any other type the box is
            ' cleared even when a value is stored.
            If aclsElipGrid.GridType = ElipGridType.vertical Then
                txtbxYLength.Text = CStr(aclsElipGrid.YLength)
            Else
                txtbxYLength.Text = ""
            End If
        Else
            txtbxYLength.Text = ""
        End If
        If aclsElipGrid.Angle <> adMissingVal Then
            ' An angle of 99 is shown as a blank box, the same as a missing one. When Angle is
            ' missing, the degree box is left as it was and only the Random option is forced on.
            If aclsElipGrid.Angle <> 99 Then
                txtbxDegrees.Text = CStr(aclsElipGrid.Angle)
            Else
                txtbxDegrees.Text = ""
            End If
        Else
            rbtnRandom.Checked = True
        End If
        If aclsElipGrid.GridType <> adMissingVal Then
            ' GridType is one-based while the combo index is zero-based, so GridType 1 selects the
            ' first entry. A missing type also selects the first entry. The combo must already
            ' hold at least GridType items, or setting SelectedIndex throws.
            cmbxGridType.SelectedIndex = aclsElipGrid.GridType - 1
        Else
            cmbxGridType.SelectedIndex = 0
        End If
        If aclsElipGrid.Probability <> adMissingVal Then
            ' The probability is stored as a fraction and shown as a percentage to two decimals,
            ' so 0.9 is shown as 90.
            txtbxProbabilityGoal.Text = CStr(System.Math.Round(100 * aclsElipGrid.Probability, 2))
        Else
            txtbxProbabilityGoal.Text = ""
        End If
        ' Ratio is not compared with adMissingVal, and either branch puts the ratio itself in the
        ' box, so a ratio of 1 is shown as 1.
        If aclsElipGrid.Ratio <> 1 Then
            txtbxRatio.Text = CStr(aclsElipGrid.Ratio)
        Else
            txtbxRatio.Text = CStr(1)
        End If
        If aclsElipGrid.HotSpotArea <> adMissingVal Then
            txtbxHotSpotArea.Text = CStr(aclsElipGrid.HotSpotArea)
        Else
            txtbxHotSpotArea.Text = ""
        End If
        If aclsElipGrid.AxisLength <> adMissingVal Then
            txtbxHotSpotAxisLength.Text = CStr(aclsElipGrid.AxisLength)
        Else
            txtbxHotSpotAxisLength.Text = ""
        End If
        If aclsElipGrid.Shape <> adMissingVal Then
            txtbxHotSpotShape.Text = CStr(aclsElipGrid.Shape)
        Else
            txtbxHotSpotShape.Text = ""
        End If

        '**************************************************************
        'UPGRADE_NOTE: Object lclsSADAConstants may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        lclsSADAConstants = Nothing
        '**************************************************************
    End Sub

    '**************************************************************
    Public Sub HalfwayLoadTheForm(ByRef aclsNewSampleDesignParameters As clsSampleDesignParameters, _
      ByRef aclsSelectionState As clsSelectionState, _
      ByRef acolLayerDesigns As colLayerDesigns)
        '**************************************************************
        '**************************************************************
        ' Note that global variables mclsElipGrid are assigned elsewhere
        ' Note that mclsThreeDimensionalEllipgridEllipses is not declared or assigned here - not done anywhere


        Dim lbSwitch As Boolean
        '**************************************************************

        '**************************************************************
        Dim lclsSADAConstants As New clsSADAConstants
        '**************************************************************

        '**************************************************************
        ' Initialize data structure entries
        '**************************************************************
        HalfwayLoadNumberOfNewSamples(aclsNewSampleDesignParameters.NumberOfNewSamples)
        ' The order matters only where one step reads what another writes. The 2D ellipgrid step
        ' fills mclsElipGrid, which the Clone call on the next line then uses.
        HalfwayLoadRandomSeed(aclsNewSampleDesignParameters)
        HalfwayLoadTieBreakerOptions(aclsNewSampleDesignParameters)
        ' Runs before the Clone call below, so that mclsElipGrid holds the values just read from
        ' the controls when Clone runs with the stored 2D parameters.
        HalfwayLoadTwoDEllipgridParameters(mclsElipGrid, lclsSADAConstants.MissingParameterValue)
        mclsElipGrid.Clone(aclsNewSampleDesignParameters.TwoDimensionalEllipgridParameters)
        HalfwayLoadRadialNestedParameters(aclsNewSampleDesignParameters.RadialSampleDesign)
        HalfwayLoadSimpleGridStyle(aclsNewSampleDesignParameters)
        HalfwayLoadSubCellConstraint(aclsNewSampleDesignParameters)

        ' Items(SelectedIndex) throws when cmbStoredDesigns has no selection (index -1), so a
        ' stored design must be selected before this method runs.
        aclsNewSampleDesignParameters.StoredSampleDesigns.CurrentlySelectedDesignName = _
            CStr(cmbStoredDesigns.Items(cmbStoredDesigns.SelectedIndex))

        ' The three form fields used here were set from the same parameter object by
        ' UpdateFormWithSelectionPersistentParameters, so they return unchanged unless other code
        ' altered them.
        aclsNewSampleDesignParameters.CoreSample = chkCoreSample.Checked
        aclsNewSampleDesignParameters.InitialSampleDesign = mbInitialSampleDesigns
        aclsNewSampleDesignParameters.ShowSamplesOnOtherLayers = chkShowSamplesOnOtherLayers.Checked
        aclsNewSampleDesignParameters.SimulatedSampling = mbSimulatedSampling
        aclsNewSampleDesignParameters.MethodForChoosingNumberOfSamples = mlMethodForChoosingNumberOfSamples
        ' With no sample design chosen in the combo, the design ID becomes isdtNone. Otherwise it
        ' comes from the selection state rather than from the combo index.
        If cmbSampleDesigns.SelectedIndex <> -1 Then
            aclsNewSampleDesignParameters.NewSampleDesignID = aclsSelectionState.GUISelectedSampleChoice
            ' The ellipse hot spot search design is kept only for simulated sampling; for real
            ' sampling it is stored as the plain 2D ellipgrid design.
            If Not aclsNewSampleDesignParameters.SimulatedSampling Then
                If aclsNewSampleDesignParameters.NewSampleDesignID = enumSampleDesignType.isdtElipseHotSpotSearch Then
                    aclsNewSampleDesignParameters.NewSampleDesignID = enumSampleDesignType.isdt2DElipGrid
                End If
            End If
        Else
            aclsNewSampleDesignParameters.NewSampleDesignID = enumSampleDesignType.isdtNone
        End If

        LoadThreeDEllipGridParameters(aclsNewSampleDesignParameters.ThreeDimensionalEllipgridParameters)
        HalfwayLoadGridSpecs(txtSizeEasting, txtSizeNorthing, _
                              txtNumberEasting, txtNumberNorthing, _
                              aclsNewSampleDesignParameters.ActiveGridDefinitionForSampleDesign, _
                              lbSwitch)

        ' CDbl throws on text that is not numeric. HalfwayCheckForm is the method here that tests
        ' this box with IsNumeric and clears abOk when the test fails.
        If txtNewSampleSeparationDistance.Text <> "" Then
            aclsNewSampleDesignParameters.MinimumSeparationDistance = CDbl(txtNewSampleSeparationDistance.Text)
        Else
            aclsNewSampleDesignParameters.MinimumSeparationDistance = lclsSADAConstants.MissingParameterValue
        End If

        aclsNewSampleDesignParameters.UseMinimumSeparationCriteria = chkNewSampleSeparation.Checked
        ' This second assignment replaces the one above, so a blank box finally stores 0 and not
        ' the missing value. UpdateFormWithSelectionPersistentParameters shows any value of 0 or
        ' less as a blank box, so a blank entry stays blank after a save and reload.
        If txtNewSampleSeparationDistance.Text <> "" Then
            aclsNewSampleDesignParameters.MinimumSeparationDistance = CDbl(txtNewSampleSeparationDistance.Text)
        Else
            aclsNewSampleDesignParameters.MinimumSeparationDistance = 0.0#
        End If
        ' The same vertical interpolation option from the layer designs is copied into both the 3D
        ' ellipgrid parameters and the general parameters, so the two always agree after a load.
        aclsNewSampleDesignParameters.ThreeDimensionalEllipgridParameters.PointInLayerToSample = acolLayerDesigns.VerticalInterpolationOptionForAllLayerDesigns
        aclsNewSampleDesignParameters.PointToSampleInTheLayer = acolLayerDesigns.VerticalInterpolationOptionForAllLayerDesigns

    End Sub

    '**************************************************************
    Public Sub HalfwayLoadNumberOfNewSamples(ByRef alNumberOfNewSamples As Integer)
        '**************************************************************
        '**************************************************************
        If txtNumberOfNewSamples.Text <> "" Then
            ' CInt rounds to the nearest integer and throws on text that is not numeric.
            ' HalfwayCheckForm rejects both cases before this runs in the normal flow.
            alNumberOfNewSamples = CInt(txtNumberOfNewSamples.Text)
        Else
            ' -999 marks an unset count. UpdateFormWithSelectionPersistentParameters leaves the
            ' text box alone when it sees this value.
            alNumberOfNewSamples = -999
        End If

        '**************************************************************
    End Sub
    '**************************************************************

    Public Sub ProcessTwoDEllipgridParameters()
        ' Any 2D ellipgrid box holding text that is not numeric is emptied rather than reported. A
        ' later LoadElipGrid or read-back then treats that field as missing instead of failing on
        ' a conversion.
        If txtbxXlength.Text <> "" Then
            If Not IsNumeric(txtbxXlength.Text) Then
                txtbxXlength.Text = ""
            End If
        End If
        If txtbxYLength.Text <> "" Then
            If Not IsNumeric(txtbxYLength.Text) Then
                txtbxYLength.Text = ""
            End If
        End If

        If txtbxRatio.Text <> "" Then
            If Not IsNumeric(txtbxRatio.Text) Then
                txtbxRatio.Text = ""
            End If
        End If

        If txtbxHotSpotArea.Text <> "" Then
            If Not IsNumeric(txtbxHotSpotArea.Text) Then
                txtbxHotSpotArea.Text = ""
            End If
        End If

        If txtbxHotSpotAxisLength.Text <> "" Then
            If Not IsNumeric(txtbxHotSpotAxisLength.Text) Then
                txtbxHotSpotAxisLength.Text = ""
            End If
        End If

        ' The degree box is tested only when a fixed angle is selected; with Random on, its text
        ' is left as it is.
        If Not rbtnRandom.Checked Then
            If txtbxDegrees.Text <> "" Then
                If Not IsNumeric(txtbxDegrees.Text) Then
                    txtbxDegrees.Text = ""
                End If
            End If
        End If

        If txtbxHotSpotShape.Text <> "" Then
            If Not IsNumeric(txtbxHotSpotShape.Text) Then
                txtbxHotSpotShape.Text = ""
            End If
        End If
        If txtbxProbabilityGoal.Text <> "" Then
            If Not IsNumeric(txtbxProbabilityGoal.Text) Then
                txtbxProbabilityGoal.Text = ""
            End If
        End If

    End Sub

    '**************************************************************
    Private Sub frmStepSampleDesign_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        '**************************************************************
        ' When clicked in upper right corner.
        '**************************************************************
        e.Cancel = True
    End Sub

    '**************************************************************
    Private Sub optNumberOfSamples_Wilcoxon_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNumberOfSamples_Wilcoxon.CheckedChanged
        '**************************************************************
        If mbThisFormIsPermittedToRespondToEvents Then
            Dim lclsSADAConstants As New clsSADAConstants
            ' The codes passed are the same as MethodForChoosingNumberOfSamples: 0 user picks, 1
            ' sign test, 2 Wilcoxon. CheckedChanged fires when a button is checked and also when
            ' it is unchecked, and these handlers do not read Checked, so the call is also made
            ' for the button losing its selection.
            Call NumberOfNewSamplesOptionChange(2)
            lclsSADAConstants = Nothing
        End If
    End Sub

    '**************************************************************
    Private Sub optNumberOfSamples_SignTest_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNumberOfSamples_SignTest.CheckedChanged
        '**************************************************************
        If mbThisFormIsPermittedToRespondToEvents Then
            Dim lclsSADAConstants As New clsSADAConstants
            Call NumberOfNewSamplesOptionChange(1)
            lclsSADAConstants = Nothing
        End If
    End Sub

    '**************************************************************
    Private Sub optNumberOfSamples_UserPicks_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNumberOfSamples_UserPicks.CheckedChanged
        '**************************************************************
        If mbThisFormIsPermittedToRespondToEvents Then
            Dim lclsSADAConstants As New clsSADAConstants
            Call NumberOfNewSamplesOptionChange(0)
            lclsSADAConstants = Nothing
        End If
    End Sub

    '**************************************************************
    Private Sub GridSpecsHaveChanged(ByRef alGridSpecChoice As Integer)
        '**************************************************************
        '**************************************************************
        If frameGridSpec.Visible Then
            ' Choice 0 (by size) sets the flag True and choice 1 (by number) sets it False.
            ' Nothing is recorded while the grid spec frame is hidden.
            mbHoldGridSpecBySizeChoice = (alGridSpecChoice = 0)
        End If
    End Sub

    '**************************************************************
    Private Sub optGridSpecByNumber_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optGridSpecByNumber.CheckedChanged
        '**************************************************************
        If mbThisFormIsPermittedToRespondToEvents Then
            ' Like the sample-count options, this runs on both checking and unchecking, and it
            ' does not look at the button's Checked state.
            Call GridSpecsHaveChanged(1)
        End If
    End Sub

    '**************************************************************
    Private Sub optGridSpecBySize_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optGridSpecBySize.CheckedChanged
        '**************************************************************
        If mbThisFormIsPermittedToRespondToEvents Then
            Call GridSpecsHaveChanged(0)
        End If
    End Sub

    '**************************************************************
    Public Sub SetEnabledPropertiesForControls(ByRef aclsCanvasEvents As clsCanvasEvents, _
                                               ByRef abSADAFileHasHardData As Boolean, _
                                               ByVal alComboIndexToSampleDesignIDMapping() As Integer)
    
        Dim lbOkToEnable As Boolean
        Dim lbEnableSamplingControls As Boolean

        ' A canvas event in progress disables most sampling controls, so that a mouse action on
        ' the canvas cannot be disturbed by changes to the parameters.
        lbOkToEnable = Not (aclsCanvasEvents.CanvasEventInProgress)


        ' Few controls to change
        With Me
            .grpUnalignmentConstraints.Enabled = lbOkToEnable

            ' These controls follow only NonJudgmentalEventInProgress, not the general flag, so
            ' they stay usable during a judgmental canvas event.
            .frameCoreSampling.Enabled = Not (aclsCanvasEvents.NonJudgmentalEventInProgress)
            .chkCoreSample.Enabled = Not (aclsCanvasEvents.NonJudgmentalEventInProgress)
            .chkShowSamplesOnOtherLayers.Enabled = Not (aclsCanvasEvents.NonJudgmentalEventInProgress)

            .frameCustomSampleDesigns.Enabled = Not (aclsCanvasEvents.NonJudgmentalEventInProgress)
            .cmdEditJudgmentalDesign.Enabled = Not (aclsCanvasEvents.NonJudgmentalEventInProgress)
            .lblJudgmentalDesignNames.Enabled = lbOkToEnable
            .cmbJudgementalDesign.Enabled = lbOkToEnable
            ' Delete is offered only for an existing judgmental design, not for the "(New)"
            ' placeholder entry.
            .cmdDeleteJudgmentalDesign.Enabled = lbOkToEnable And (cmbJudgementalDesign.Text <> "(New)")


            .txtNewSampleSeparationDistance.Enabled = lbOkToEnable


            ' Prevent the new samples section from being grayed by a mouse event

            .frameNumberOfSamples.Enabled = lbOkToEnable

            ' The combo index is mapped to a design ID through the array. A combo with no
            ' selection (index -1) makes this lookup throw, so cmbSampleDesigns must have a
            ' selection when this runs.
            DetermineEnableAndDisablePropertyForWilcoxonAndSignTestOptions(alComboIndexToSampleDesignIDMapping(.cmbSampleDesigns.SelectedIndex), lbOkToEnable)
            .optNumberOfSamples_UserPicks.Enabled = lbOkToEnable
            .txtNumberOfNewSamples.Enabled = lbOkToEnable
            ' Simulated sampling can be switched on only when the SADA file has hard data.
            .chkSimulatedSampling.Enabled = lbOkToEnable And abSADAFileHasHardData

            .chkNewSampleSeparation.Enabled = lbOkToEnable
            .txtNewSampleSeparationDistance.Enabled = lbOkToEnable



            ' Prevent the new sample design section from being grayed by a mouse event
            lbEnableSamplingControls = lbOkToEnable
            ' lbEnableSamplingControls always equals lbOkToEnable here. A few controls set
            ' earlier, such as txtNumberOfNewSamples and txtNewSampleSeparationDistance, are set
            ' again to the same value.
            .SamplingDesignFrame.Enabled = lbEnableSamplingControls

            .cmbSampleDesigns.Enabled = lbEnableSamplingControls

            .lblSampleDesignDescription.Enabled = lbEnableSamplingControls

            .txtNumberOfNewSamples.Enabled = lbEnableSamplingControls

            .frameRandomSeed.Enabled = lbEnableSamplingControls
            .lblRandomSeedForAllRandomDesigns.Enabled = lbEnableSamplingControls
            .txtRandomSeedForAllDesigns.Enabled = lbEnableSamplingControls
            .lblRandomSeedExplanation.Enabled = lbEnableSamplingControls
            .frameSimpleGridStyle.Enabled = lbEnableSamplingControls
            .cmbSimpleGridStyle.Enabled = lbEnableSamplingControls
            .frameGridSpec.Enabled = lbEnableSamplingControls
            .optGridSpecBySize.Enabled = lbEnableSamplingControls
            .optGridSpecByNumber.Enabled = lbEnableSamplingControls
            .lblEasting.Enabled = lbEnableSamplingControls
            .lblNorthing.Enabled = lbEnableSamplingControls
            .txtNumberNorthing.Enabled = lbEnableSamplingControls
            .txtSizeNorthing.Enabled = lbEnableSamplingControls
            .txtNumberEasting.Enabled = lbEnableSamplingControls
            .txtSizeEasting.Enabled = lbEnableSamplingControls

            .frameThreeDEllipgrid.Enabled = lbEnableSamplingControls

            .frameThreeDEllipgridEllipseSpecifications.Enabled = lbEnableSamplingControls

            .lblThreeDEllipGridNumberOfSimulations.Enabled = lbEnableSamplingControls
            .txtThreeDEllipgridNumberOfSimulations.Enabled = lbEnableSamplingControls
            .lblThreeDEllipgridEllipseX.Enabled = lbEnableSamplingControls
            .lblThreeDEllipgridEllipseYLength.Enabled = lbEnableSamplingControls
            .lblThreeDEllipgridEllipseZlength.Enabled = lbEnableSamplingControls
            .txtThreeDEllipgridEllipseXLength.Enabled = lbEnableSamplingControls
            .txtThreeDEllipgridEllipseYLength.Enabled = lbEnableSamplingControls
            .txtThreeDEllipgridEllipseZLength.Enabled = lbEnableSamplingControls

            .txtZMaxAngle.Enabled = lbEnableSamplingControls

            .frameRadial.Enabled = lbEnableSamplingControls
            .frameType.Enabled = lbEnableSamplingControls
            .frameUserDefined.Enabled = lbEnableSamplingControls
            .txtDistFixed.Enabled = lbEnableSamplingControls
            .txtbxDistFixed.Enabled = lbEnableSamplingControls
            .rbtnCorners.Enabled = lbEnableSamplingControls
            .rbtnNeighbors.Enabled = lbEnableSamplingControls
            .rbtnBoth.Enabled = lbEnableSamplingControls
            .rbtnUserDefined.Enabled = lbEnableSamplingControls
            ' The angle and sample-number choices apply only to a user-defined radial design. The
            ' angle text box also needs the angle choice, so all three must hold: enabled, user
            ' defined and angle.
            .rbtnAngle.Enabled = lbEnableSamplingControls And (.rbtnUserDefined.Checked)
            .rbtnSampleNum.Enabled = lbEnableSamplingControls And (.rbtnUserDefined.Checked)
            .txtbxUserAngle.Enabled = lbEnableSamplingControls And (.rbtnUserDefined.Checked) And (.rbtnAngle.Checked)
            .frameTieBreakOptions.Enabled = lbEnableSamplingControls
            .optTieBreaker_Random.Enabled = lbEnableSamplingControls
            .optTieBreaker_MaximizeSpatialCoverage.Enabled = lbEnableSamplingControls
            .optTieBreaker_ClosestToCenter.Enabled = lbEnableSamplingControls
            .lblRandomSeed.Enabled = lbEnableSamplingControls
            .txtRandomSeedForTieBreaker.Enabled = lbEnableSamplingControls

            .frameElipgrid.Enabled = lbEnableSamplingControls
            .frameShape.Enabled = lbEnableSamplingControls
            .frameHotSpotShape.Enabled = lbEnableSamplingControls
            .frameGridAngle.Enabled = lbEnableSamplingControls
            .pbxElipse.Enabled = lbEnableSamplingControls
            .txtShape.Enabled = lbEnableSamplingControls
            .txtbxHotSpotShape.Enabled = lbEnableSamplingControls
            .rbtnRandom.Enabled = lbEnableSamplingControls
            .rbtnDegree.Enabled = lbEnableSamplingControls
            .txtbxDegrees.Enabled = lbEnableSamplingControls

            .frameHotSpotDefinition.Enabled = lbEnableSamplingControls

            .rbtnShapeArea.Enabled = lbEnableSamplingControls
            .rbtnAxisLength.Enabled = lbEnableSamplingControls

            ' The hot spot search controls get their enabled state from this call rather than
            ' being set line by line here.
            Call SetEnableDisableForHotSpotSearchDesigns(lbEnableSamplingControls)

            .frameProbability.Enabled = lbEnableSamplingControls
            .txtProbabilityGoal.Enabled = lbEnableSamplingControls
            .txtbxProbabilityGoal.Enabled = lbEnableSamplingControls
            .frameGridDefinition.Enabled = lbEnableSamplingControls

            .txtGridType.Enabled = lbEnableSamplingControls
            .cmbxGridType.Enabled = lbEnableSamplingControls
            .iGridType.Enabled = lbEnableSamplingControls


            .txtXLength.Enabled = lbEnableSamplingControls
            .txtYLength.Enabled = lbEnableSamplingControls
            .txtRatio.Enabled = lbEnableSamplingControls

        End With
    End Sub
    ''' <summary>
    ''' Only the strictly judgmental, CGDPS, load-from-file and user-picks designs allow the sign
    ''' test and Wilcoxon options. Every other ID, listed or not, leaves lbEnabled False. For
    ''' example, isdtSystematic with no canvas event disables both statistical options and selects
    ''' User Picks. During a canvas event both are disabled and User Picks is left as it is.
    ''' </summary>
    Private Sub DetermineEnableAndDisablePropertyForWilcoxonAndSignTestOptions(ByRef alSampleDesign As Integer, ByRef abNoCanvasEventsOngoing As Boolean)
        Dim lclsSADAConstants As New clsSADAConstants
        Dim lbEnabled As Boolean

        lbEnabled = False
        Select Case alSampleDesign
            Case lclsSADAConstants.isdtStrictlyJudgmental, lclsSADAConstants.isdtCGDPS, lclsSADAConstants.isdtloadFromFile, lclsSADAConstants.isdtUserPicksSamples
                lbEnabled = True
            Case lclsSADAConstants.isdtNone, lclsSADAConstants.isdt2DElipGrid, lclsSADAConstants.isdt3DElipGrid, lclsSADAConstants.isdtSimple, lclsSADAConstants.isdtElipseHotSpotSearch, lclsSADAConstants.isdtDoNotSample, lclsSADAConstants.isdtRadialTransectSampling, lclsSADAConstants.isdtSystematic, lclsSADAConstants.isdtSystematicRandom, lclsSADAConstants.isdtTransectRandomBoth, lclsSADAConstants.isdtTransectRandom, lclsSADAConstants.isdtTransectSamplingAEC, lclsSADAConstants.isdtEnvStratifiedSampling
                lbEnabled = False
        End Select


        optNumberOfSamples_SignTest.Enabled = abNoCanvasEventsOngoing And lbEnabled
        optNumberOfSamples_Wilcoxon.Enabled = abNoCanvasEventsOngoing And lbEnabled
        If Not lbEnabled Then
            If abNoCanvasEventsOngoing Then
                ' abNoCanvasEventsOngoing is True inside this branch, so User Picks is checked. If
                ' events are permitted, this change reaches NumberOfNewSamplesOptionChange through
                ' the CheckedChanged handlers.
                optNumberOfSamples_UserPicks.Checked = abNoCanvasEventsOngoing
            End If
        End If
        'UPGRADE_NOTE: Object lclsSADAConstants may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        lclsSADAConstants = Nothing
    End Sub

    '***********************************************************************************
    Public Sub UpdateFormWithSelectionPersistentParameters(ByRef aclsNewSampleDesignParameters As clsSampleDesignParameters, _
                                                                 ByRef aclsDataQueryTools As clsDataQueryTools)
        '***********************************************************************************
        ' This function revisits the data structures that are relevant to a data set and loads the
        ' GUI with those values.  This function is intended to be called when a new data set is
        ' opened.
        '***********************************************************************************
        Me.mbThisFormIsPermittedToRespondToEvents = False
        ' Event handling was switched off just above, so the Checked and Text changes below do not
        ' run the form's option handlers. It is switched back on only at the end of the method.
        Dim lclsSADAConstants As New clsSADAConstants
        With Me

            Call PopulateStoredSampleDesignsComboBox(aclsDataQueryTools.SADAFile, _
                aclsNewSampleDesignParameters.StoredSampleDesigns, "")

            ' SetupTwoDEllipGrid runs before LoadElipGrid, which sets cmbxGridType.SelectedIndex
            ' and so needs that combo to already hold its entries.
            Call PopulateSimpleGridComboBox(Me.cmbSimpleGridStyle, aclsNewSampleDesignParameters.SimpleGridStyle)

            Call SetupTwoDEllipGrid()

            ' How the Elipgrid classes data is loaded
            Call LoadElipGrid(aclsNewSampleDesignParameters.TwoDimensionalEllipgridParameters, -999)

            ' The form keeps its own copies of these values, and HalfwayLoadTheForm writes them
            ' back into the parameters later.
            mlMethodForChoosingNumberOfSamples = aclsNewSampleDesignParameters.MethodForChoosingNumberOfSamples
            'remember this choice in case this is only permissible control for Calculate.
            mbInitialSampleDesigns = aclsNewSampleDesignParameters.InitialSampleDesign

            mbSimulatedSampling = aclsNewSampleDesignParameters.SimulatedSampling
            chkSimulatedSampling.Checked = aclsNewSampleDesignParameters.SimulatedSampling

            ' Three separate tests cover codes 0, 2 and 1. Any other value leaves the sample-count
            ' radio buttons as they were.
            If aclsNewSampleDesignParameters.MethodForChoosingNumberOfSamples = 0 Then
                Me.optNumberOfSamples_UserPicks.Checked = True
            End If
            If aclsNewSampleDesignParameters.MethodForChoosingNumberOfSamples = 2 Then
                Me.optNumberOfSamples_Wilcoxon.Checked = True
            End If
            If aclsNewSampleDesignParameters.MethodForChoosingNumberOfSamples = 1 Then
                Me.optNumberOfSamples_SignTest.Checked = True
            End If

            Call FillTieBreakerOptions(aclsNewSampleDesignParameters)
            ' A seed of -999 means no seed was given and is shown as an empty box.
            If aclsNewSampleDesignParameters.TieBreakerSeed <> -999 Then
                Me.txtRandomSeedForTieBreaker.Text = CStr(aclsNewSampleDesignParameters.TieBreakerSeed)
            Else
                Me.txtRandomSeedForTieBreaker.Text = ""
            End If

            ' Load unalignment constraint percentage as needed
            If aclsNewSampleDesignParameters.UnAlignmentConstraintPercentage <> mclsSADAConstants.MissingParameterValue Then
                ' The form-level constants object supplies the missing value here. A missing
                ' percentage is shown as the default of 50.
                Me.txtSubCellPercentage.Text = CStr(aclsNewSampleDesignParameters.UnAlignmentConstraintPercentage)
            Else
                Me.txtSubCellPercentage.Text = CStr(50)
            End If

            Call FillInTheJudgementalComboBox(aclsNewSampleDesignParameters.JudgmentalDesignNames, _
                                              aclsNewSampleDesignParameters.CurrentUserDefinedSampleDesignName)

            Call FillInThreeDEllipGridParameters(aclsNewSampleDesignParameters.ThreeDimensionalEllipgridParameters)

            Call FillInGridSpecs(aclsNewSampleDesignParameters.ActiveGridDefinitionForSampleDesign, _
                                  Me.optGridSpecBySize, _
                                  Me.optGridSpecByNumber, Me.txtSizeEasting, _
                                  Me.txtSizeNorthing, Me.txtNumberEasting, _
                                  Me.txtNumberNorthing)

            Call FillInRadialNestedParameters(aclsNewSampleDesignParameters.RadialSampleDesign)
            'Even though show samples on other layers is handled in the layer specific data
            'structure, for simple interface purposes, this controls are held on the
            'parameters dialog


            If aclsNewSampleDesignParameters.CoreSample Then
                chkCoreSample.Checked = True
            Else
                chkCoreSample.Checked = False
            End If
            If aclsNewSampleDesignParameters.ShowSamplesOnOtherLayers Then
                chkShowSamplesOnOtherLayers.Checked = True
            Else
                chkShowSamplesOnOtherLayers.Checked = False
            End If
            ' A count of -999 leaves whatever text the box already holds; it is not cleared.
            If aclsNewSampleDesignParameters.NumberOfNewSamples <> -999 Then
                txtNumberOfNewSamples.Text = CStr(aclsNewSampleDesignParameters.NumberOfNewSamples)
            End If
            If aclsNewSampleDesignParameters.UseMinimumSeparationCriteria Then
                chkNewSampleSeparation.Checked = True
            Else
                chkNewSampleSeparation.Checked = False
            End If

            ' Distances of 0 or less are shown blank, which matches HalfwayLoadTheForm storing 0
            ' for a blank box.
            If aclsNewSampleDesignParameters.MinimumSeparationDistance > 0 Then
                txtNewSampleSeparationDistance.Text = CStr(aclsNewSampleDesignParameters.MinimumSeparationDistance)
            Else
                txtNewSampleSeparationDistance.Text = ""
            End If

        End With
        ' Handlers are turned back on only after every control has been set, so that the radio and
        ' check changes above do not call the option-change logic partway through loading.
        lclsSADAConstants = Nothing
        '***********************************************************************************
        Me.mbThisFormIsPermittedToRespondToEvents = True
        '***********************************************************************************
    End Sub

    '***********************************************************************************
    '***********************************************************************************
    Public Sub UpdateFormWithSelectionSpecificParameters(ByRef abInitialSampleDesign As Boolean, _
                                                         ByRef alComboIndexToSampleDesignIDMapping() As Integer, _
                                                         ByRef aclsAnalysisTypes As clsAnalysisTypes, _
                                                         ByRef alChemicalID As Integer, _
                                                         ByVal alDataType As Integer, _
                                                         ByRef alDataSubType As Integer, _
                                                         ByRef aclsSADAConstants As clsSADAConstants)
        '***********************************************************************************
        ' This function revisits the data structures that are relevant to the selected chemical,
        ' analyte class and well/boring/test pits type and loads the GUI with those values
        '***********************************************************************************
        '***********************************************************************************
        ' Populate boxes as part of the pre-tasking selection
        '***********************************************************************************

        ' Note:  SetEligibilityMatrix called from the calling module.
        Me.mbThisFormIsPermittedToRespondToEvents = False
        ' Filling the design combo changes its selection, which would fire handlers if events were
        ' not suppressed. The description is then set from the form's current sampling choice.
        Me.PopulateSampleDesignComboBox(abInitialSampleDesign, _
                                        alComboIndexToSampleDesignIDMapping, alDataType, _
                                        alDataSubType, aclsAnalysisTypes.SelectedAnalysis, _
                                       alChemicalID, aclsSADAConstants)
        ' (Re) set (and reset) the form's descriptive sample design variable
        Call Me.SetSampleDesignDescription(mlSamplingChoice)
        Me.mbThisFormIsPermittedToRespondToEvents = True
    End Sub

    ''' <summary>
    ''' abOk is both input and output. A False on entry still lets the 2D ellipgrid text be cleaned,
    ''' then the method returns at once. After that, each check runs in turn, and the method stops
    ''' at the first one that sets abOk False. Radial, grid-spec and text checks run only when all
    ''' earlier checks pass.
    ''' </summary>
    Public Sub HalfwayCheckForm(ByRef abOk As Boolean)

        Dim lint_temp As Integer

        ' Cleanup the display of parameters if needed
        Call ProcessTwoDEllipgridParameters()

        ' Stop processing if the user indicates an error has occurred
        If Not abOk Then
            Exit Sub
        End If
        'Handle unalignment entry if necessary
        Call ProcessUnalignmentPercentage()

        Call HalfwayCheckRandomSeed(abOk)
        If Not abOk Then
            Exit Sub
        End If

        Call HalfwayCheckThreeDEllipGridParameters(abOk)
        If Not abOk Then
            Exit Sub
        End If

        ' This should be checked in the input loop
        Call HalfwayCheckTieBreakerOptions(abOk)
        If Not abOk Then
            Exit Sub
        End If

        'Cleanup entered parameters
        '*******************************************************************************
        'Radial Nested Paramters
        '*******************************************************************************
        Call CleanUpRadialNestedParameters()
        ' Now we have the grid specifications - these are taken directly from logic in
        ' the layer design.
        Call CleanUpGridSpecs(Me.txtSizeEasting, Me.txtSizeNorthing, _
                             Me.txtNumberEasting, Me.txtNumberNorthing)
        '**************************************************************

        '**************************************************************
        ' Now deal with sampling design parameters
        '**************************************************************
        '**************************************************************
        ' Check if the new number of samples has been entered,
        ' If so, put it into the structure
        '**************************************************************
        '**************************************************************
        If txtNumberOfNewSamples.Text <> "" Then
            'find out if it a number
            If Not IsNumeric(txtNumberOfNewSamples.Text) Then 'numeric test
                MsgBox("You must enter a valid integer value for the number of new samples.", MsgBoxStyle.OkOnly)
                abOk = False
                Exit Sub
            Else 'number test
                ' The integer test compares CInt's rounded value with the exact double. For
                ' "12.5", CInt gives 12 and the difference of 0.5 is rejected, while "12" gives a
                ' difference of 0 and passes.
                lint_temp = CInt(txtNumberOfNewSamples.Text)
                If System.Math.Abs(lint_temp - CDbl(txtNumberOfNewSamples.Text)) > 0 Then
                    'fraction test
                    MsgBox("You must enter an integer value for the number of new samples.", MsgBoxStyle.OkOnly)
                    abOk = False
                    Exit Sub
                End If 'fraction test
            End If 'number test
        End If
        '**************************************************************

        '**************************************************************
        ' Check if the New Sample Minimum Separation Distance has been set
        '**************************************************************
        '**************************************************************
        If txtNewSampleSeparationDistance.Text <> "" Then
            ' Only a numeric test is made here, and a blank box is accepted and later stored as 0.
            ' The failing branch does not exit, but nothing follows it, so the result is the same.
            If IsNumeric(txtNewSampleSeparationDistance.Text) Then 'numeric test
            Else  'number test
                MsgBox("You may enter only positive numbers for the minimum separation distance requirement.", MsgBoxStyle.OkOnly)
                abOk = False
            End If 'number test
        Else  'blank test
        End If  'blank test

    End Sub

#End Region

    Private Sub txtbxHotSpotAxisLength_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles txtbxHotSpotAxisLength.Layout

    End Sub
End Class
