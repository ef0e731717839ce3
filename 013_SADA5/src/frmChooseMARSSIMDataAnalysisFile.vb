''' <summary>
''' Asks for an Access .mdb file name through a modal form and hands it back by reference. The
''' caller's name changes only when OK succeeds. Browse copies a file picked in an open dialog into
''' the text box. OK appends ".mdb" unless the text ends in "\" or already ends in ".mdb", so
''' "results" becomes "results.mdb". It then passes the text to CheckTheFileName, and only if that
''' reports bOK does it keep the name, set mbOK and hide the form. Hiding returns control to
''' ShowTheForm, which copies msFileName out only when mbOK is True.
''' </summary>
Friend Class frmChooseMARSSIMDataAnalysisFile
	Inherits System.Windows.Forms.Form
	
	
	
	Private msFileName As String
	Private mbOK As Boolean
	
	Private mclsSADAConstants As New clsSADAConstants
	
	Public Sub ShowTheForm(ByRef asSuggestedFileName As String, ByRef abOk As Boolean)
		
		abOk = False
		Me.ShowDialog()
		
		abOk = mbOK
		If mbOK Then
			asSuggestedFileName = msFileName
		End If
		
	End Sub
	
	Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
		Dim lsFile As String
		Dim lsExt As String
		Dim lsFilter As String
		Dim lbFileChosen As Boolean

		lsExt = "mdb"
		lsFilter = "Microsoft Access(.mdb)|*.mdb|All Files (*.*)|*.*"



		Call modCommonFileFunctions.BrowseDialogBox(mclsSADAConstants.OpenDialogueBox, "", lsFile, lsFilter, lbFileChosen, mclsSADAConstants)

		If lbFileChosen Then
			txtMARSSIMDataAnalysisFileName.Text = lsFile
		End If
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		mbOK = False
		Me.Hide()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim bOK As Boolean
		Dim strFileName As String
		
		If Microsoft.VisualBasic.Right(txtMARSSIMDataAnalysisFileName.Text, 1) = "\" Then
			'do nothing
		Else
			
			If LCase(Microsoft.VisualBasic.Right(txtMARSSIMDataAnalysisFileName.Text, 4)) = ".mdb" Then
				'do nothing
			Else
				txtMARSSIMDataAnalysisFileName.Text = txtMARSSIMDataAnalysisFileName.Text & ".mdb"
			End If
			
		End If
		
		Call CheckTheFileName("csv", (txtMARSSIMDataAnalysisFileName.Text), False, bOK)
		If bOK Then
			msFileName = txtMARSSIMDataAnalysisFileName.Text
			mbOK = True
			Me.Hide()
		Else
			Exit Sub
		End If
	End Sub
	
	
	
End Class
