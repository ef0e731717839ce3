' Handles the hot-spot and ellipse-grid controls of the sample design step form and validates them
' before the step can go on. The option-button handlers keep the search-pattern buttons mutually
' exclusive by hand. They store a radial angle and offset and redraw them through DrawAngle. The
' Leave handlers keep paired values in mclsElipGrid in step: area with axis length, and X length
' and Y length with ratio. Each recomputes the partner field and writes it back to its text box.
' CheckFormHotSpot checks the fields in a fixed order, stops at the first failure and reports the
' outcome through abProceed.
Option Strict Off
Option Explicit On
Partial Public Class frmStepSampleDesign
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Stores the chosen way of picking the number of samples and, once initial setup is over, asks
	''' the interview object to refresh which controls are visible. The second argument is whether
	''' ChemicalID exceeds the contaminant count. When ChemicalID is zero or negative it is passed
	''' as False.
	''' </summary>
	Private Sub NumberOfNewSamplesOptionChange(ByRef alSampleChoiceOption As Integer)
		mlMethodForChoosingNumberOfSamples = alSampleChoiceOption
		If gclsSelectionState.InitialSetup = False Then
			If ChemicalID > 0 Then
				gclsInterview.SetVisiblePropertiesForStepID(gclsSelectionState, ChemicalID > gclsDataQueryTools.NumberOfContaminants, glComboIndexToSampleDesignIDMapping(cmbSampleDesigns.SelectedIndex), mlMethodForChoosingNumberOfSamples, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gcolLayerDesigns.CurrentLayerDesign, gclsStepForms, glPictureContent, gclsEnvironmentalPreferences)
			Else
				gclsInterview.SetVisiblePropertiesForStepID(gclsSelectionState, False, glComboIndexToSampleDesignIDMapping(cmbSampleDesigns.SelectedIndex), mlMethodForChoosingNumberOfSamples, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gcolLayerDesigns.CurrentLayerDesign, gclsStepForms, glPictureContent, gclsEnvironmentalPreferences)
			End If
		End If
		
	End Sub
	
	Private Sub rbtnAngle_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnAngle.CheckedChanged
		If Not mbThisFormIsPermittedToRespondToEvents Then
			Exit Sub
		End If
		
		' Checked is read late-bound, which Option Strict Off allows. Work is done only when this
		' button becomes checked. Unchecking it from another handler therefore triggers nothing.
		If eventSender.Checked Then
			' Only matters in user-defined mode: choosing the angle option disables the
			' sample-number entry and makes the angle box the one the user edits.
			If (rbtnAngle.Checked And rbtnUserDefined.Checked) Then
				rbtnSampleNum.Checked = False
				txtbxUserNumber.Enabled = False
				txtbxUserNumber.BackColor = System.Drawing.SystemColors.GrayText
				txtbxUserAngle.Enabled = True
				txtbxUserAngle.BackColor = System.Drawing.Color.White
			End If
		End If
	End Sub
	
	Private Sub rbtnBoth_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnBoth.CheckedChanged
		If Not mbThisFormIsPermittedToRespondToEvents Then
			Exit Sub
		End If
		
		If eventSender.Checked Then
			' Unchecking the other pattern buttons fires their handlers, but those exit at once
			' because their sender is not checked. The manual exclusivity therefore cannot
			' cascade.
			If (rbtnBoth.Checked) Then
				rbtnCorners.Checked = False
				rbtnNeighbors.Checked = False
				rbtnAngle.Enabled = False
				rbtnSampleNum.Enabled = False
				
				txtbxUserAngle.Enabled = False
				txtbxUserAngle.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
				
				txtbxUserNumber.Enabled = False
				txtbxUserNumber.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
				
				' Clearing user-defined mode is safe here because its handler acts only when it
				' becomes checked, so the angle and number options stay disabled.
				rbtnUserDefined.Checked = False
				
				' Both pattern: radial angle 45 with no offset, drawn immediately from the stored
				' fields.
				mdRadialAngle = 45
				mdAngleOffset = 0
				DrawAngle(mdRadialAngle, mdAngleOffset)
			End If
		End If
	End Sub
	
	Private Sub rbtnCorners_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnCorners.CheckedChanged
		If Not mbThisFormIsPermittedToRespondToEvents Then
			Exit Sub
		End If
		
		If eventSender.Checked Then
			If rbtnCorners.Checked Then
				rbtnBoth.Checked = False
				rbtnNeighbors.Checked = False
				rbtnAngle.Enabled = False
				rbtnSampleNum.Enabled = False
				
				txtbxUserAngle.Enabled = False
				txtbxUserAngle.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
				
				txtbxUserNumber.Enabled = False
				txtbxUserNumber.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
				
				rbtnUserDefined.Checked = False
				
				' Corners pattern: radial angle 90 rotated by a 45 offset, compared with
				' Neighbors, which uses 90 with offset 0.
				mdRadialAngle = 90
				mdAngleOffset = 45
				DrawAngle(mdRadialAngle, mdAngleOffset)
			End If
		End If
	End Sub
	
	Private Sub rbtnDegree_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnDegree.CheckedChanged
	End Sub
	
	Private Sub rbtnNeighbors_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnNeighbors.CheckedChanged
		If Not mbThisFormIsPermittedToRespondToEvents Then
			Exit Sub
		End If
		
		If eventSender.Checked Then
			If rbtnNeighbors.Checked Then
				rbtnCorners.Checked = False
				rbtnBoth.Checked = False
				rbtnAngle.Enabled = False
				rbtnSampleNum.Enabled = False
				
				txtbxUserAngle.Enabled = False
				txtbxUserAngle.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
				
				txtbxUserNumber.Enabled = False
				txtbxUserNumber.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
				
				rbtnUserDefined.Checked = False
				
				' Neighbors pattern: radial angle 90 with no offset, the same spacing as Corners
				' but not rotated.
				mdRadialAngle = 90
				mdAngleOffset = 0
				DrawAngle(mdRadialAngle, mdAngleOffset)
			End If
		End If
	End Sub
	
	Private Sub rbtnRandom_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnRandom.CheckedChanged
	End Sub
	
	Private Sub rbtnSampleNum_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnSampleNum.CheckedChanged
		If Not mbThisFormIsPermittedToRespondToEvents Then
			Exit Sub
		End If
		
		If eventSender.Checked Then
			' Mirror of the angle handler: in user-defined mode, picking sample number swaps which
			' entry box is enabled.
			If (rbtnSampleNum.Checked And rbtnUserDefined.Checked) Then
				rbtnAngle.Checked = False
				txtbxUserAngle.Enabled = False
				txtbxUserAngle.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
				
				txtbxUserNumber.Enabled = True
				txtbxUserNumber.BackColor = System.Drawing.Color.White
			End If
		End If
	End Sub
	
	Private Sub rbtnUserDefined_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnUserDefined.CheckedChanged
		If Not mbThisFormIsPermittedToRespondToEvents Then
			Exit Sub
		End If
		
		If eventSender.Checked Then
			If (rbtnUserDefined.Checked) Then
				rbtnAngle.Enabled = True
				rbtnSampleNum.Enabled = True
				' Checking the angle option fires its handler while user-defined is already
				' checked. That handler unchecks sample number and disables its box, so no extra
				' clean-up is needed here.
				rbtnAngle.Checked = True
				
				txtbxUserAngle.Enabled = True
				txtbxUserAngle.BackColor = System.Drawing.Color.White
				
				rbtnCorners.Checked = False
				rbtnNeighbors.Checked = False
				rbtnBoth.Checked = False
			End If
		End If
	End Sub
	
	Private Sub txtbxDegrees_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxDegrees.Leave
	End Sub
	
	Private Sub txtbxDistFixed_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxDistFixed.TextChanged
		If Not mbThisFormIsPermittedToRespondToEvents Then
			Exit Sub
		End If
		
		' Runs on every keystroke. Text that is non-numeric, zero or negative leaves mdDistance at
		' its previous value rather than clearing it.
		If IsNumeric((txtbxDistFixed.Text)) Then
			If CDbl(txtbxDistFixed.Text) > 0 Then
				mdDistance = CDbl(txtbxDistFixed.Text)
			End If
		End If
	End Sub
	
	Private Sub txtbxHotSpotArea_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxHotSpotArea.Leave
		If Not mbThisFormIsPermittedToRespondToEvents Then
			Exit Sub
		End If
		
		If txtbxHotSpotArea.Text <> "" And IsNumeric((txtbxHotSpotArea.Text)) Then
			If CDbl(txtbxHotSpotArea.Text) > 0 Then
				' Only converts when area is the chosen way of specifying the hot spot. 4*Atan(1)
				' is pi, and axis = sqrt(area / (shape*pi)). Example: area 314.159 with shape 1
				' gives axis length 10, which is written back to the axis box.
				If (rbtnShapeArea.Checked = True) Then
					mclsElipGrid.HotSpotArea = CDbl(txtbxHotSpotArea.Text)
					mclsElipGrid.AxisLength = System.Math.Sqrt(mclsElipGrid.HotSpotArea / (mclsElipGrid.Shape * (4 * System.Math.Atan(1))))
					txtbxHotSpotAxisLength.Text = CStr(mclsElipGrid.AxisLength)
				End If
			End If
		End If
	End Sub
	
	Private Sub txtbxHotSpotAxisLength_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxHotSpotAxisLength.Leave
		If Not mbThisFormIsPermittedToRespondToEvents Then
			Exit Sub
		End If
		
		If txtbxHotSpotAxisLength.Text <> "" And IsNumeric((txtbxHotSpotAxisLength.Text)) Then
			If CDbl(txtbxHotSpotAxisLength.Text) > 0 Then
				' Inverse of the area conversion, applied only when axis length is the chosen
				' input: area = pi * axis^2 * shape. Example: axis 10 with shape 0.5 gives area
				' about 157.08.
				If (rbtnAxisLength.Checked = True) Then
					mclsElipGrid.AxisLength = CDbl(txtbxHotSpotAxisLength.Text)
					mclsElipGrid.HotSpotArea = 4 * System.Math.Atan(1) * (mclsElipGrid.AxisLength ^ 2) * mclsElipGrid.Shape
					txtbxHotSpotArea.Text = CStr(mclsElipGrid.HotSpotArea)
				End If
			End If
		End If
	End Sub
	
	Private Sub txtbxHotSpotShape_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxHotSpotShape.Leave
	End Sub
	
	Private Sub txtbxProbabilityGoal_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxProbabilityGoal.Leave
		If Not mbThisFormIsPermittedToRespondToEvents Then
			Exit Sub
		End If
		
		' The box holds a percentage, but mclsElipGrid.Probability holds a fraction. Non-numeric
		' text is left as typed without a message.
		If Not txtbxProbabilityGoal.Text = "" Then
			If Not IsNumeric(txtbxProbabilityGoal.Text) Then
				Exit Sub
			End If
			' Accepts values above 0 up to 100. Out-of-range input is replaced with the stored
			' fraction times 100. For example, a stored 0.95 brings back 95.
			If CDbl(txtbxProbabilityGoal.Text) <= 0 Or CDbl(txtbxProbabilityGoal.Text) > 100 Then
				MsgBox("The probability goal percentage" & vbCr & " must be between 0 and 100.")
				txtbxProbabilityGoal.Text = CStr(CDbl(CStr(mclsElipGrid.Probability)) * 100)
			Else
				' Example: entering 95 stores 0.95.
				mclsElipGrid.Probability = CDbl(txtbxProbabilityGoal.Text) / 100
			End If
		End If
	End Sub
	
	Private Sub txtbxRatio_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxRatio.Leave
		If Not mbThisFormIsPermittedToRespondToEvents Then
			Exit Sub
		End If
		
		' An emptied ratio box falls back to 1.
		If txtbxRatio.Text = "" Then
			txtbxRatio.Text = "1"
		End If
		
		If IsNumeric((txtbxRatio.Text)) Then
			' The Y length is recomputed only when the ratio actually changes and an X length has
			' been entered. Example: X length 20 with a new ratio of 2 sets Y length to 10 and
			' shows it.
			If CDbl(txtbxRatio.Text) <> mclsElipGrid.Ratio Then
				mclsElipGrid.Ratio = CDbl(txtbxRatio.Text)
				If Not txtbxXlength.Text = "" Then
					If mclsElipGrid.XLength / mclsElipGrid.YLength <> mclsElipGrid.Ratio Then
						mclsElipGrid.YLength = mclsElipGrid.XLength / mclsElipGrid.Ratio
						txtbxYLength.Text = CStr(mclsElipGrid.YLength)
					End If
				End If
			End If
		End If
	End Sub
	
	Private Sub txtbxXlength_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxXlength.Leave
		Dim lclsSADAConstants As clsSADAConstants
		
		If Not mbThisFormIsPermittedToRespondToEvents Then
			Exit Sub
		End If
		
		If txtbxXlength.Text <> "" Then
			If IsNumeric((txtbxXlength.Text)) Then
				If CDbl(txtbxXlength.Text) > 0 Then
					mclsElipGrid.XLength = CDbl(txtbxXlength.Text)
					lclsSADAConstants = New clsSADAConstants
					' The ratio is kept in step only when GridType is 3. A Y length still at 0 is
					' first set equal to X, so the ratio starts at 1.
					If mclsElipGrid.GridType = 3 Then
						If mclsElipGrid.YLength = 0 Then
							mclsElipGrid.YLength = mclsElipGrid.XLength
						End If
						mclsElipGrid.Ratio = mclsElipGrid.XLength / mclsElipGrid.YLength
						txtbxRatio.Text = CStr(mclsElipGrid.Ratio)
					End If
					lclsSADAConstants = Nothing
				End If
			End If
		End If
	End Sub
	
	Private Sub txtbxYLength_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxYLength.Leave
		If Not mbThisFormIsPermittedToRespondToEvents Then
			Exit Sub
		End If
		
		If txtbxYLength.Text <> "" Then
			If IsNumeric((txtbxYLength.Text)) Then
				If CDbl(txtbxYLength.Text) > 0 Then
					' A new positive Y length always recomputes the ratio from the stored X
					' length. Example: X 30 and Y 10 give ratio 3 in the ratio box.
					mclsElipGrid.YLength = CDbl(txtbxYLength.Text)
					mclsElipGrid.Ratio = mclsElipGrid.XLength / mclsElipGrid.YLength
					txtbxRatio.Text = CStr(mclsElipGrid.Ratio)
				End If
			End If
		End If
	End Sub
	
	Private Sub txtNewSampleSeparationDistance_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNewSampleSeparationDistance.TextChanged
		Dim lclsSADAConstants As clsSADAConstants
		lclsSADAConstants = New clsSADAConstants
		' The AND with the negation can only turn the add-to-report flag off, never on. Editing
		' the separation distance while the new-sample map is shown disables it. With any other
		' picture the flag keeps its value.
		gfrmTheMainForm.mbEnableTheAddToReportButton = gfrmTheMainForm.mbEnableTheAddToReportButton And Not (glPictureContent = clsPictureTypes.NewSampleMap)
		lclsSADAConstants = Nothing
	End Sub
	
	Public Sub DrawElipse(ByRef aclsElipgrid As clsElipGrid, ByRef apbxPictureBox As System.Windows.Forms.PictureBox)
		Dim lclsErrorReport As clsErrorReport
		Dim ldAngle As Double
		lclsErrorReport = New clsErrorReport
		' Angles outside 0 to 90 are drawn as 0. For example, an angle of 120 draws an unrotated
		' ellipse in blue.
		If aclsElipgrid.Angle >= 0 And aclsElipgrid.Angle <= 90 Then
			ldAngle = aclsElipgrid.Angle
		Else
			ldAngle = 0
		End If
		DrawAnEllipseOnAPictureBox(apbxPictureBox, aclsElipgrid.Shape, ldAngle, System.Drawing.Color.Blue.ToArgb, lclsErrorReport, True)
	End Sub
	
	''' <summary>
	''' Each failed check shows a message, sets abProceed to False and returns at once, so the user
	''' sees only the first problem. Before CheckHotSpotEllipseFeatures runs, abProceed is only ever
	''' lowered, never raised. That call then resets it to True before its own checks.
	''' </summary>
	Public Sub CheckFormHotSpot(ByRef alSampleChoice As Integer, ByRef abProceed As Boolean)
		Dim lstrErrorString As String
		Dim lclsSADAConstants As clsSADAConstants
		lclsSADAConstants = New clsSADAConstants
		
		lstrErrorString = ""
		
		If Not txtbxXlength.Text = "" Then
			If IsNumeric((txtbxXlength.Text)) Then
				If (CDbl(txtbxXlength.Text) <= 0) Then
					MsgBox("The X Length must be greater than 0." & vbCr)
					abProceed = False
					
					Exit Sub
				End If
			Else
				MsgBox("The X Length value must be numeric." & vbCr)
				abProceed = False
				
				Exit Sub
			End If
		Else
			' An empty X length is an error only for the calculate-probability and
			' unknown-hot-spot choices. Other designs may leave it blank.
			If (alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability Or alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot) Then
				MsgBox("You must specify the X length in the grid definition.")
				abProceed = False
				
				Exit Sub
			End If
		End If
		
		If Not txtbxYLength.Text = "" Then
			If IsNumeric((txtbxYLength.Text)) Then
				' Index 2 is the rectangular grid. The Y length must be positive only there, but
				' non-numeric Y text is rejected for every grid type.
				If (cmbxGridType.SelectedIndex = 2) Then
					If (CDbl(txtbxYLength.Text) <= 0) Then
						MsgBox("The Y Length must be greater than 0." & vbCr)
						abProceed = False
						
						Exit Sub
					End If
				End If
			Else
				MsgBox("The Y Length value must be numeric." & vbCr)
				abProceed = False
				
				Exit Sub
			End If
		Else
			If (cmbxGridType.SelectedIndex = 2) Then
				If (alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability Or alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot) Then
					MsgBox("You must specify the Y length in the grid definition.")
					abProceed = False
					
					Exit Sub
				End If
			End If
		End If
		
		If Not txtbxRatio.Text = "" Then
			If IsNumeric((txtbxRatio.Text)) Then
				' The bounds are inclusive: 0.01 and 100 both pass. A blank ratio is not checked
				' at all.
				If (CDbl(txtbxRatio.Text) < 0.01 Or CDbl(txtbxRatio.Text) > 100) Then
					MsgBox("The Ratio value must be greater than 0.01 and less than 100." & vbCr)
					abProceed = False
					
					Exit Sub
				End If
			Else
				MsgBox("The Ratio value must be numeric." & vbCr)
				abProceed = False
				
				Exit Sub
			End If
		End If
		
		' Only the field matching the selected input mode, area or axis length, is validated. The
		' other may hold anything.
		If rbtnShapeArea.Checked Then
			If Not txtbxHotSpotArea.Text = "" Then
				If IsNumeric((txtbxHotSpotArea.Text)) Then
					If (CDbl(txtbxHotSpotArea.Text) <= 0) Then
						MsgBox("The Hot Spot Area must be greater than 0." & vbCr)
						abProceed = False
						
						Exit Sub
					End If
				Else
					MsgBox("The Hot Spot Area must numeric." & vbCr)
					abProceed = False
					
					Exit Sub
				End If
			Else
				If (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability) Then
					MsgBox("You must fill in the hot spot area.")
					abProceed = False
					
					Exit Sub
				End If
			End If
		End If
		
		If rbtnAxisLength.Checked Then
			If Not txtbxHotSpotAxisLength.Text = "" Then
				If IsNumeric((txtbxHotSpotAxisLength.Text)) Then
					If (CDbl(txtbxHotSpotAxisLength.Text) <= 0) Then
						MsgBox("The Hot Spot Axis Length must be greater than 0." & vbCr)
						abProceed = False
						
						Exit Sub
					End If
				Else
					MsgBox("The Hot Spot Axis Length must be numeric." & vbCr)
					abProceed = False
					
					Exit Sub
				End If
			Else
				If (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability) Then
					MsgBox("You must fill in the hot spot axis length.")
					abProceed = False
					
					Exit Sub
				End If
			End If
		End If
		
		' Angle and shape checks live in a separate routine. Because it sets abProceed to True
		' first, the result from this point depends only on its checks and the ones below.
		Call CheckHotSpotEllipseFeatures(abProceed, alSampleChoice, lclsSADAConstants)
		If Not abProceed Then
			Exit Sub
		End If
		
		If Not txtbxProbabilityGoal.Text = "" Then
			If IsNumeric((txtbxProbabilityGoal.Text)) Then
				' This range is stricter than the one the probability Leave handler accepts: 5 is
				' rejected here. The Bayesian design skips the range test but must still be
				' numeric.
				If (CDbl(txtbxProbabilityGoal.Text) < 10 Or CDbl(txtbxProbabilityGoal.Text) > 100) Then
					If alSampleChoice <> clsSampleDesigns.BayesianEllipgrid Then
						MsgBox("The probability goal must contain a value in the range [10, 100].")
						abProceed = False
						
						Exit Sub
					End If
				End If
			Else
				MsgBox("The probability goal must contain a numeric value.")
				abProceed = False
				
				Exit Sub
			End If
		Else
			' A blank probability blocks only the Bayesian, minimize-by-definition and
			' unknown-hot-spot choices. The calculate-probability choice may leave it empty.
			If (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot) Then
				MsgBox("You must specify the probability.")
				abProceed = False
				
				Exit Sub
			End If
		End If
		
		lclsSADAConstants = Nothing
	End Sub
	
	Public Sub CheckHotSpotEllipseFeatures(ByRef abProceed As Boolean, ByRef alSampleChoice As Integer, ByRef aclsSADAConstants As clsSADAConstants)
		' Starts from True so that only a failure found here lowers the flag.
		abProceed = True
		' The angle is checked only when the degree option is selected.
		If rbtnDegree.Checked Then
			If Not txtbxDegrees.Text = "" Then
				If IsNumeric((txtbxDegrees.Text)) Then
					' The allowed angle depends on the grid layout index. Other indices get no
					' range check. Example: 40 degrees passes on a rectangular or square grid but
					' fails on a triangular one.
					Select Case cmbxGridType.SelectedIndex
						Case 2 'RECTANGULAR GRID
							If (CDbl(txtbxDegrees.Text) < 0 Or CDbl(txtbxDegrees.Text) > 90) Then
								MsgBox("For a rectangular grid, the hot spot angle must be between 0 and 90 degrees.")
								abProceed = False
								
								Exit Sub
							End If
						Case 0
							If (CDbl(txtbxDegrees.Text) < 0 Or CDbl(txtbxDegrees.Text) > 45) Then
								MsgBox("For a square grid, the hot spot angle must be between 0 and 45 degrees.")
								abProceed = False
								
								Exit Sub
							End If
						Case 1
							If (CDbl(txtbxDegrees.Text) < 0 Or CDbl(txtbxDegrees.Text) > 30) Then
								MsgBox("For a triangular grid, the hot spot angle must be between 0 and 30 degrees.")
								abProceed = False
								
								Exit Sub
							End If
					End Select
				Else
					MsgBox("The hot spot angle must be numeric.")
					abProceed = False
					
					Exit Sub
				End If
			Else
				If (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability Or alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot) Then
					MsgBox("You must specify the hot spot angle.")
					abProceed = False
					
					Exit Sub
				End If
			End If
		End If
		
		' The shape check does not return early, so a bad shape is reported after a valid angle.
		' The range is inclusive: 0.05 and 1 both pass.
		If Not txtbxHotSpotShape.Text = "" Then
			If IsNumeric((txtbxHotSpotShape.Text)) Then
				If (CDbl(txtbxHotSpotShape.Text) < 0.05 Or CDbl(txtbxHotSpotShape.Text) > 1) Then
					MsgBox("The hot spot shape must be a numeric value in the range of [0.05,1].")
					abProceed = False
				End If
			Else
				MsgBox("The Hot Spot Shape must be a numeric value in the range of [0.05,1].")
				abProceed = False
			End If
		Else
			' All four hot-spot choices listed require a shape. A blank shape with any other
			' choice passes.
			If (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability Or alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot) Then
				MsgBox("You must specify the hot spot shape.")
				abProceed = False
			End If
		End If
	End Sub
	
	''' <summary>
	''' Each parameter uses -1.0E+20 to mean "not set" and is shown as an empty box. Any other value
	''' is written with CStr. NumberOfSimulations is compared against the same value.
	''' </summary>
	Public Sub FillInThreeDEllipGridParameters(ByRef aclsThreeDEllipGrid As clsThreeDEllipGridParameters)
		'FILL IN THE UPPER LIMIT ON Z-AXIS ROTATION
		If aclsThreeDEllipGrid.UpperLimitOnZRotationInAngle <> -1.0E+20 Then
			txtZMaxAngle.Text = CStr(aclsThreeDEllipGrid.UpperLimitOnZRotationInAngle)
		Else
			txtZMaxAngle.Text = ""
		End If
		
		'FILL IN THE ELLIPSE X-LENGTH
		If aclsThreeDEllipGrid.EllipseXSize <> -1.0E+20 Then
			txtThreeDEllipgridEllipseXLength.Text = CStr(aclsThreeDEllipGrid.EllipseXSize)
		Else
			txtThreeDEllipgridEllipseXLength.Text = ""
		End If
		
		'FILL IN THE ELLIPSE Y-LENGTH
		If aclsThreeDEllipGrid.EllipseYSize <> -1.0E+20 Then
			txtThreeDEllipgridEllipseYLength.Text = CStr(aclsThreeDEllipGrid.EllipseYSize)
		Else
			txtThreeDEllipgridEllipseYLength.Text = ""
		End If
		
		'FILL IN THE ELLIPSE Z-LENGTH
		If aclsThreeDEllipGrid.EllipseZSize <> -1.0E+20 Then
			txtThreeDEllipgridEllipseZLength.Text = CStr(aclsThreeDEllipGrid.EllipseZSize)
		Else
			txtThreeDEllipgridEllipseZLength.Text = ""
		End If
		
		'FILL IN THE RANDOM NUMBER TRIALS DESIRED
		If aclsThreeDEllipGrid.NumberOfSimulations <> -1.0E+20 Then
			txtThreeDEllipgridNumberOfSimulations.Text = CStr(aclsThreeDEllipGrid.NumberOfSimulations)
		Else
			txtThreeDEllipgridNumberOfSimulations.Text = ""
		End If
	End Sub
End Class
