' A modal dialog that edits a MARSSIM sample design passed in by reference. ShowTheForm fills in
' missing classification and test values, loads the design's values into the controls, shows the
' form modally, and writes the controls back only when the user did not cancel. The OK handler
' runs CheckTheForm, which first blanks unparsable fields through ProcessTheForm and then
' validates them. Only after that validation passes does the handler clear mbUserPressedCancel and
' hide the form. Cancel sets that flag and hides the form, and ShowTheForm reads the flag once
' ShowDialog returns.
Option Explicit On

Imports VB = Microsoft.VisualBasic
Public Class frmMARSSIMQuickTestQuestions
#Region "Windows Code"
	Private mbThisFormCanRespondToEvents As Boolean = False
	''' <summary>
	''' Starts True, so the dialog counts as cancelled unless OK passes validation.
	''' </summary>
	Private mbUserPressedCancel As Boolean = True
	
	Public Sub ShowTheForm(ByRef aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef abUserPressedCancel As Boolean, ByRef aclsSADAConstants As clsSADAConstants, ByRef afrmOwner As System.Windows.Forms.Form)
		
		abUserPressedCancel = True
		
		' A missing classification becomes 0, the same value the write-back below stores for the
		' class 1 option.
		If aclsMARSSIMSampleDesign.Classification = 0 Or aclsMARSSIMSampleDesign.Classification = aclsSADAConstants.MissingParameterValue Then
			aclsMARSSIMSampleDesign.Classification = 0
		End If
		
		' A missing test becomes 1, the value the write-back stores for the sign test.
		If aclsMARSSIMSampleDesign.StatisticalTest = 0 Or aclsMARSSIMSampleDesign.StatisticalTest = aclsSADAConstants.MissingParameterValue Then
			aclsMARSSIMSampleDesign.StatisticalTest = 1
		End If
		
		With aclsSADAConstants.SamplingDesigns
			' A value matching none of these constants changes no option button, so the designer's
			' checked states stay.
			Select Case aclsMARSSIMSampleDesign.Classification
				Case .MARSSIMClassI
					optClass1.Checked = True
					optClass2.Checked = False
					optClass3.Checked = False
				Case .MARSSIMClassII
					optClass2.Checked = True
					optClass1.Checked = False
					optClass3.Checked = False
				Case .MARSSIMClassIII
					optClass3.Checked = True
					optClass2.Checked = False
					optClass1.Checked = False
			End Select
			
			Select Case aclsMARSSIMSampleDesign.StatisticalTest
				Case .NumberOfSamplesBasedOnSignTest
					optSignTest.Checked = True
					optWRSTest.Checked = False
				Case .NumberOfSamplesBasedOnWilcoxonRankSum
					optWRSTest.Checked = True
					optSignTest.Checked = False
			End Select
			
			' Missing values leave the control's designed text in place.
			If aclsMARSSIMSampleDesign.Alpha <> aclsSADAConstants.MissingParameterValue Then
				Me.cmbAlpha.Text = CStr(aclsMARSSIMSampleDesign.Alpha)
			End If
			If aclsMARSSIMSampleDesign.Beta <> aclsSADAConstants.MissingParameterValue Then
				Me.cmbBeta.Text = CStr(aclsMARSSIMSampleDesign.Beta)
			End If
			If aclsMARSSIMSampleDesign.Sigma <> aclsSADAConstants.MissingParameterValue Then
				Me.txtSigma.Text = CStr(aclsMARSSIMSampleDesign.Sigma)
			End If
			If aclsMARSSIMSampleDesign.LBGR <> aclsSADAConstants.MissingParameterValue Then
				Me.txtLBGR.Text = CStr(aclsMARSSIMSampleDesign.LBGR)
			End If
			If aclsMARSSIMSampleDesign.DCGL <> aclsSADAConstants.MissingParameterValue Then
				Me.txtDCGL.Text = CStr(aclsMARSSIMSampleDesign.DCGL)
			End If
			If aclsMARSSIMSampleDesign.DCGLemc <> aclsSADAConstants.MissingParameterValue Then
				Me.txtDCGLEMC.Text = CStr(aclsMARSSIMSampleDesign.DCGLemc)
			End If
			If aclsMARSSIMSampleDesign.OriginalNumberOfSamples <> aclsSADAConstants.MissingParameterValue Then
				Me.txtNumberOfSamples.Text = CStr(aclsMARSSIMSampleDesign.OriginalNumberOfSamples)
			End If
			
			'SetSelection the combo selections
			If Me.cmbBeta.SelectedIndex = -1 Then
				' When the text set above matches no list item, the index stays -1, so the first
				' item is selected and its text replaces that value.
				Me.cmbBeta.SelectedIndex = 0
			End If
			If Me.cmbAlpha.SelectedIndex = -1 Then
				Me.cmbAlpha.SelectedIndex = 0
			End If
		End With
		
		' Blocks until the OK or Cancel handler hides the form.
		Me.ShowDialog(afrmOwner)
		
		abUserPressedCancel = mbUserPressedCancel
		
		If Not (abUserPressedCancel) Then
			
			If Me.optClass1.Checked Then
				aclsMARSSIMSampleDesign.Classification = 0
			End If
			If Me.optClass2.Checked Then
				aclsMARSSIMSampleDesign.Classification = 1
			End If
			If Me.optClass3.Checked Then
				aclsMARSSIMSampleDesign.Classification = 2
			End If
			
			If Me.optWRSTest.Checked Then
				aclsMARSSIMSampleDesign.StatisticalTest = 2
			End If
			If Me.optSignTest.Checked Then
				aclsMARSSIMSampleDesign.StatisticalTest = 1
			End If
			
			' Sigma through the sample count were found non-empty and in range by CheckTheForm
			' before OK could hide the form.
			aclsMARSSIMSampleDesign.Alpha = CDbl(Me.cmbAlpha.Text)
			aclsMARSSIMSampleDesign.Beta = CDbl(Me.cmbBeta.Text)
			aclsMARSSIMSampleDesign.Sigma = CDbl(Me.txtSigma.Text)
			aclsMARSSIMSampleDesign.LBGR = CDbl(Me.txtLBGR.Text)
			aclsMARSSIMSampleDesign.DCGL = CDbl(Me.txtDCGL.Text)
			aclsMARSSIMSampleDesign.DCGLemc = CDbl(Me.txtDCGLEMC.Text)
			aclsMARSSIMSampleDesign.OriginalNumberOfSamples = CInt(Me.txtNumberOfSamples.Text)
			
		End If
		
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		Dim bOk As Boolean
		
		' On failure CheckTheForm has already shown a message, and the dialog stays open for
		' correction.
		Call CheckTheForm(bOk)
		If Not (bOk) Then Exit Sub
		
		mbUserPressedCancel = False
		
		Me.Hide()
		
	End Sub
	
	Public Sub CheckTheForm(ByRef abOk As Boolean)
		
		abOk = False
		' Runs first so that text failing the parse check becomes empty and is reported by the
		' emptiness checks instead of reaching CDbl or CInt.
		ProcessTheForm()
		If Me.txtDCGL.Text = "" Then
			MsgBox("You must enter a valid number for the DCGL.")
		ElseIf Me.txtDCGLEMC.Text = "" Then 
			MsgBox("You must enter a valid number for DCGLemc.")
		ElseIf Me.txtLBGR.Text = "" Then 
			MsgBox("You must enter a valid number for LBGR.")
		ElseIf Me.txtSigma.Text = "" Then 
			MsgBox("You must enter a valid number for sigma.")
		ElseIf Me.txtNumberOfSamples.Text = "" Then 
			MsgBox("You must enter a valid number for number of samples.")
		ElseIf CDbl(Me.txtDCGL.Text) < 0 Then 
			MsgBox("You must enter a valid number for the DCGL.")
		ElseIf CDbl(Me.txtDCGLEMC.Text) < 0 Then 
			MsgBox("You must enter a valid number for the DCGLemc.")
		ElseIf CDbl(Me.txtLBGR.Text) < 0 Then 
			MsgBox("You must enter a valid number for the LBGR (greater than zero and less or equal to the DCGL).")
		ElseIf CDbl(Me.txtLBGR.Text) > CDbl(Me.txtDCGL.Text) Then 
			MsgBox("You must enter a valid number for the LBGR (greater than DCGL).")
		ElseIf CDbl(Me.txtSigma.Text) < 0 Then 
			MsgBox("You must enter a valid number for sigma.")
		ElseIf CInt(Me.txtNumberOfSamples.Text) <= 0 Then 
			MsgBox("You must enter a valid number for number of samples.")
		Else
			abOk = True
		End If
		
	End Sub
	
	Public Sub ProcessTheForm()
		
		' Each field whose text fails the module's check is blanked. The sample count uses the
		' integer variant.
		If Not (modMiscellaneousCode.HalfwayCheckPassesForDoubleParameter(Me.txtDCGL.Text)) Then Me.txtDCGL.Text = ""
		If Not (modMiscellaneousCode.HalfwayCheckPassesForDoubleParameter(Me.txtDCGLEMC.Text)) Then Me.txtDCGLEMC.Text = ""
		If Not (modMiscellaneousCode.HalfwayCheckPassesForDoubleParameter(Me.txtLBGR.Text)) Then Me.txtLBGR.Text = ""
		If Not (modMiscellaneousCode.HalfwayCheckPassesForDoubleParameter(Me.txtSigma.Text)) Then Me.txtSigma.Text = ""
		If Not (modMiscellaneousCode.HalfwayCheckPassesForIntegerParameter(Me.txtNumberOfSamples.Text)) Then Me.txtNumberOfSamples.Text = ""
		
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		' Leaves the design object untouched, because ShowTheForm writes back only when this flag
		' is False.
		mbUserPressedCancel = True
		Me.Hide()
		
	End Sub
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		
		' The help topic is taken from the Help button's Tag.
		modHelpManagement.ShowHelpFile(Me, Me.cmdHelp.Tag)
		
	End Sub
	
	
#End Region 'Windows Code
End Class
