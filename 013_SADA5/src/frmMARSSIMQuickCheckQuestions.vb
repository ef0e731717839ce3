Option Strict Off
Option Explicit On

Public Class frmMARSSIMQuickCheckQuestions
	Inherits System.Windows.Forms.Form
	Private mbThisFormCanRespondToEvents As Boolean
	''' <summary>
	''' Starts True, so the dialog reports a cancel unless an OK click passes validation.
	''' </summary>
	Private mbUserPressedCancel As Boolean = True
	
	Public Sub ShowTheForm(ByRef aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef abUserPressedCancel As Boolean, ByRef aclsSADAConstants As clsSADAConstants, ByRef afrmOwner As System.Windows.Forms.Form)
		
		' The caller sees a cancel unless the dialog finishes through a validated OK.
		abUserPressedCancel = True
		
		' Classification codes 0, 1 and 2 mean classes I, II and III, and a missing value falls
		' back to 0 (class I).
		If (aclsMARSSIMSampleDesign.Classification = 0 Or aclsMARSSIMSampleDesign.Classification = aclsSADAConstants.MissingParameterValue) Then
			aclsMARSSIMSampleDesign.Classification = 0
		End If
	
		If (aclsMARSSIMSampleDesign.StatisticalTest = 0 Or aclsMARSSIMSampleDesign.StatisticalTest = aclsSADAConstants.MissingParameterValue) Then
			' Test code 1 selects the Sign test and 2 the WRS test, and a missing value defaults
			' to 1.
			aclsMARSSIMSampleDesign.StatisticalTest = 1
		End If
           Dim iTempForCalculatingIndexValue As Integer
           Dim iIndexOffset As Integer
           Dim oSamplingDesigns As clsSampleDesigns

           oSamplingDesigns = aclsSADAConstants.SamplingDesigns
           Select Case aclsMARSSIMSampleDesign.Classification
               Case 0 ' Class I
                   optClass1.Checked = True
                   optClass2.Checked = False
                   optClass3.Checked = False
               Case 1 ' Class II
                   optClass2.Checked = True
                   optClass1.Checked = False
                   optClass3.Checked = False
               Case 2 ' Class III
                   optClass3.Checked = True
                   optClass2.Checked = False
                   optClass1.Checked = False
           End Select

           Select Case aclsMARSSIMSampleDesign.StatisticalTest
               Case 1
                   optSignTest.Checked = True
                   optWRSTest.Checked = False
               Case 2
                   optWRSTest.Checked = True
                   optSignTest.Checked = False
           End Select

           cmbGridType.Items.Clear()
           cmbGridType.Items.Add("Square")
           cmbGridType.Items.Add("Triangular")

           If (aclsMARSSIMSampleDesign.GridType = 0 Or aclsMARSSIMSampleDesign.GridType = aclsSADAConstants.MissingParameterValue) Then
               ' Grid type codes are 1-based while combo indexes are 0-based, so 1 is Square and 2
               ' is Triangular. The default of 2 gives SelectedIndex 1.
               aclsMARSSIMSampleDesign.GridType = 2
           End If

           cmbGridType.SelectedIndex = aclsMARSSIMSampleDesign.GridType - 1

		optUserGivesArea.Checked = aclsMARSSIMSampleDesign.AllowUserToSpecifyArea
		optSADACalculates.Checked = Not aclsMARSSIMSampleDesign.AllowUserToSpecifyArea
		txtUserArea.Text = aclsMARSSIMSampleDesign.SurveyArea
		
		oSamplingDesigns = Nothing
	
		Call SetEnabledProperties()
		mbUserPressedCancel = True
		' ShowDialog blocks until OK or Cancel hides the form, and the controls keep their values
		' for the reads below.
		ShowDialog(afrmOwner)
		
		abUserPressedCancel = mbUserPressedCancel
		If Not (abUserPressedCancel) Then
			aclsMARSSIMSampleDesign.AllowUserToSpecifyArea = optUserGivesArea.Checked
			
			' The text is parsed only when the user supplies the area, a case where CheckTheForm
			' has already required a positive number.
			If aclsMARSSIMSampleDesign.AllowUserToSpecifyArea Then aclsMARSSIMSampleDesign.SurveyArea = CDbl(txtUserArea.Text)
			
			If (optClass1.Checked) Then
				aclsMARSSIMSampleDesign.Classification = 0
			End If
			If (optClass2.Checked) Then
				aclsMARSSIMSampleDesign.Classification = 1
			End If
			If (optClass3.Checked) Then
				aclsMARSSIMSampleDesign.Classification = 2
			End If
			If optWRSTest.Checked Then
				aclsMARSSIMSampleDesign.StatisticalTest = 2
			End If
			If optSignTest.Checked Then
				aclsMARSSIMSampleDesign.StatisticalTest = 1
			End If

               ' Converts the 0-based index back to the 1-based code. The grid type is saved even
               ' while its group is disabled for class III.
               aclsMARSSIMSampleDesign.GridType = cmbGridType.SelectedIndex + 1

		End If
		
	End Sub
	
	Public Sub SetEnabledProperties()
		Me.grpSamplingGridType.Enabled = optClass1.Checked Or optClass2.Checked
	End Sub
	
       Public Sub ProcessForm()
           ' Area text that fails the double check is blanked, so CheckTheForm's empty-text test
           ' reports it.
           If (HalfwayCheckPassesForDoubleParameter(txtUserArea.Text) = False) Then
               txtUserArea.Text = ""
           End If
       End Sub
       Public Sub CheckTheForm(ByRef abOk As Boolean)
           Dim sMsg As String
           sMsg = "You must enter a valid number for the site area."
           abOk = True
           ProcessForm()

           ' The area is validated only when the user supplies it, and otherwise its text is
           ' ignored.
           If optUserGivesArea.Checked Then
               If txtUserArea.Text = "" Then
                   MsgBox(sMsg)
                   abOk = False
               ElseIf CDbl(txtUserArea.Text) <= 0 Then
                   MsgBox(sMsg)
                   abOk = False
               Else

               End If
           Else

           End If

       End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim abOk As Boolean
           Call CheckTheForm(abOk)
		If abOk Then
			mbUserPressedCancel = False
			' Hiding the form ends ShowDialog while leaving its controls readable by ShowTheForm.
			Me.Hide()
		End If
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		mbUserPressedCancel = True
		Me.Hide()
	End Sub
	
	Private Sub optClass1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optClass1.Click
		Call SetEnabledProperties()
	End Sub
	
	Private Sub optClass2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optClass2.Click
		Call SetEnabledProperties()
	End Sub
	
	Private Sub optClass3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optClass3.Click
		Call SetEnabledProperties()
	End Sub

       Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
           ' The help topic comes from the button's Tag.
           Call ShowHelpFile(Me, cmdHelp.Tag)
       End Sub


   End Class
