' Shows one HTML report at a time, rendered in a web browser control beside its editable source in
' a rich text box. Reports come from a colHTMLReports collection; the combo box lists "None" plus
' every report name, and picking one sets the viewed report, loads its working file into the box,
' writes the box back and points the browser at that file. File work first changes the current
' directory to the report's directory so that the relative working name resolves.
' PrepareCurrentlyLoadedReportForOutsideControl and
' UpdateTheReportAfterAnExternalSourceHasModified bracket outside edits: the first saves the box
' to the working file, the second reloads both views from it. Closing only hides the form unless
' UnloadThisForm set the unload flag first.
Imports AxSHDocVw.AxWebBrowser
Imports MSComctlLib.axComctlLib
Imports DAO
Imports System.Runtime.InteropServices.Marshal
Friend Class frmEditHTMLReport
	Inherits System.Windows.Forms.Form
	
	'UPGRADE_NOTE: Declaration of 'mclHelpContextID' was changed from Long to Integer. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFED9B-5704-4D1E-AC08-D9D7FD978B97"'
	Const mclHelpContextID As Integer = 0
	
	Private msFileDirectory As String
	Private msFileName As String
	Private mbIveAskedAboutUnloading As Boolean
	Private mbPaintNoMore As Boolean
	Private mlMenuToReportIndex() As Integer
	''' <summary>
	''' When False, the Closing handler cancels the close and hides the form instead; only
	''' UnloadThisForm sets it to True.
	''' </summary>
	Private mbUnloadMe As Boolean
	''' <summary>
	''' Set by ShowForm and UpdateTheFormWithNewHTMLReportInformation; the combo box handler looks
	''' reports up in it by name.
	''' </summary>
	Private mcolHTMLReports As colHTMLReports
	''' <summary>
	''' Report shown in both views, or Nothing when "None" is chosen; it is compared by reference
	''' with the collection's CurrentHTMLReport.
	''' </summary>
	Private mclsCurrentViewedHTMLReport As clsHTMLReport
	
	Sub PrepareCurrentlyLoadedReportForOutsideControl(ByRef acolHTMLReports As colHTMLReports)
		' Only a viewer showing the current report holds its text; the update after the outside
		' write reloads it under the same condition.
		If Me.Visible And acolHTMLReports.CurrentHTMLReport Is mclsCurrentViewedHTMLReport And acolHTMLReports.CurrentHTMLReport Is Nothing = False Then
			' Changes to the report's directory so the relative working name is saved there.
			ChDir(acolHTMLReports.CurrentHTMLReport.ReportDirectory)
			' Writes the box to the working file before control passes outside; the viewer refresh
			' that follows saves the same text again and navigates to it.
			HTMLSource.SaveFile(acolHTMLReports.CurrentHTMLReport.WorkingReportName, RichTextBoxStreamType.PlainText)
			UpdateHTMLViewerFromSourceCode(HTMLSource, NetWebBrowser, acolHTMLReports.CurrentHTMLReport)
		End If
	End Sub
	Sub PrintReport()
		' The print dialog appears only while the browser is visible; otherwise nothing happens.
		If NetWebBrowser.Visible Then
			NetWebBrowser.ExecWB(SHDocVw.OLECMDID.OLECMDID_PRINT, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_PROMPTUSER)
		End If
	End Sub
	Sub UnloadThisForm()
		' The flag must be set before Close, or the Closing handler would cancel the close and
		' only hide the form.
		mbUnloadMe = True
		Me.Close()
	End Sub
	Sub PopulateAvailableReportsComboBox(ByRef acolHTMLReports As colHTMLReports)
		Dim aclsHTMLReport As clsHTMLReport
		
		cmbAvailableReports.Items.Clear()
		' "None" sits at index 0, so each report's list position is one more than its place in the
		' collection.
		cmbAvailableReports.Items.Add("None")
		For	Each aclsHTMLReport In acolHTMLReports
			cmbAvailableReports.Items.Add(aclsHTMLReport.ReportName)
		Next aclsHTMLReport
		
		If acolHTMLReports.CurrentHTMLReport Is Nothing = False Then
			' Selects the current report by name; with no current report, index 0 chooses "None",
			' and the change handler then clears the viewed report.
			cmbAvailableReports.Text = acolHTMLReports.CurrentHTMLReport.ReportName
		Else
			cmbAvailableReports.SelectedIndex = 0
		End If
		
	End Sub
	Sub ShowForm(ByRef acolHTMLReports As colHTMLReports)
		mcolHTMLReports = acolHTMLReports
		
		' Marks the main menu's show-report item as checked while the form is shown.
		gfrmTheMainForm.mnuShowReport.Enabled = True
		gfrmTheMainForm.mnuShowReport.Checked = True
		
		PopulateAvailableReportsComboBox(acolHTMLReports)
		NetWebBrowser.Visible = True
		Me.Show()
		
	End Sub
	Sub UpdateTheFormWithNewHTMLReportInformation(ByRef acolHTMLReports As colHTMLReports)
		mcolHTMLReports = acolHTMLReports
		PopulateAvailableReportsComboBox(acolHTMLReports)
	End Sub
	Sub UpdateViewableContent(ByRef aclsReport As clsHTMLReport)
		If aclsReport Is Nothing = False Then
			Me.Text = aclsReport.ReportName
			ChDir(aclsReport.ReportDirectory)
			Me.HTMLSource.LoadFile(aclsReport.WorkingReportName, RichTextBoxStreamType.PlainText)
			' Parentheses pass the box by value, so the callee cannot replace the form's
			' reference; the call saves the box back and navigates the browser.
			UpdateHTMLViewerFromSourceCode((Me.HTMLSource), Me.NetWebBrowser, aclsReport)
		Else
			' With no report, only the title changes; the box and browser keep what they held.
			Me.Text = "(NONE)"
		End If
	End Sub
	Function TheReportExists(ByRef asReportName As String, ByRef asReportDirectory As String) As Boolean
		Dim lsFullFileName As String
		
		' Adds a separator only when one is missing: "Reports" and "a.htm" give "Reports\a.htm",
		' and "Reports\" gives the same.
		If Microsoft.VisualBasic.Right(asReportDirectory, 1) <> "\" Then
			lsFullFileName = asReportDirectory & "\" & asReportName
		Else
			lsFullFileName = asReportDirectory & asReportName
		End If
		
		Err.Clear()
		' Any error while opening counts as "not there", including files that exist but cannot be
		' opened; file number 1 is fixed.
		On Error Resume Next
		FileOpen(1, lsFullFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
		
		If Err.Number > 0 Then
			TheReportExists = False
		Else
			TheReportExists = True
			
			' Closes only on success, since a failed open leaves nothing to close.
			FileClose(1)
		End If
		
	End Function
	Sub CloseReportViewer()
		gfrmTheMainForm.mnuShowReport.Enabled = True
		gfrmTheMainForm.mnuShowReport.Checked = False
		Me.Hide()
		
	End Sub
	''' <summary>
	''' Loads the temporary file at alReportId into the source box, sets the title from the
	''' directory and name arrays, and enables the views only when there are reports. On a load
	''' error it falls back to SetupTheReportForm, which loads index 1.
	''' </summary>
	Sub LoadTheFile(ByRef alNumberOfReports As Integer, ByRef alReportId As Integer, ByRef asFileDirectory() As String, ByRef asFileName() As String, ByRef asTemporaryFileName() As String, ByRef abFileHasChanged() As Boolean, ByRef atxtHTMLSourceCodeBox As RichTextBox, ByRef awebHTMLReportViewer As AxWebClientCtrl.AxWebClient, ByRef abOk As Boolean)
		
		Dim lsMessage As String
		
		Err.Clear()
		On Error GoTo LoadTheFileError
		
		'UPGRADE_NOTE: Object frmMessageForm may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		Dim frmMessageForm As New frmGeneralMessageForm
		frmMessageForm.ProgressBar.Visible = False
		frmMessageForm.lblMessage.Text = "One moment ... setting report viewer."
		frmMessageForm.Text = "One moment please..."
		frmMessageForm.Refresh()
		
		' A failure here jumps to LoadTheFileError, skipping the message form cleanup and the
		' title.
		atxtHTMLSourceCodeBox.LoadFile(asTemporaryFileName(alReportId), RichTextBoxStreamType.PlainText)
		frmMessageForm.Visible = False
		frmMessageForm.Refresh()
		frmMessageForm.Close()
		'UPGRADE_NOTE: Object frmMessageForm may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		frmMessageForm = Nothing
		' Turns off the handler so later errors are not taken for a failed load.
		On Error GoTo 0
		
		' For directory "Reports" and name "a.htm" the title reads "Report - Reports\a.htm.".
		Me.Text = "Report - " & asFileDirectory(alReportId) & "\" & asFileName(alReportId) & "."
		
		If alNumberOfReports > 0 Then
			Me.NetWebBrowser.Enabled = True
			Me.HTMLSource.Enabled = True
		Else
			Me.NetWebBrowser.Enabled = False
			Me.HTMLSource.Enabled = False
		End If
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub
		
LoadTheFileError: 
		
		Err.Clear()
		' The check on index 1 stops the loop: SetupTheReportForm calls back with index 1, so a
		' second failure ends here.
		If alReportId <> 1 Then
			Call SetupTheReportForm(alNumberOfReports, asFileDirectory, asFileName, asTemporaryFileName, abFileHasChanged, alReportId, atxtHTMLSourceCodeBox, awebHTMLReportViewer)
		End If
	End Sub
	Property FileDirectory() As String
		Get
			FileDirectory = msFileDirectory
		End Get
		Set(ByVal Value As String)
			msFileDirectory = Value
		End Set
	End Property
	Property FileName() As String
		Get
			FileName = msFileName
		End Get
		Set(ByVal Value As String)
			msFileName = Value
		End Set
	End Property
	''' <summary>
	''' Saves the box to the report's working file, then navigates the browser to that same relative
	''' name, so the browser shows what the box holds.
	''' </summary>
	Sub UpdateHTMLViewerFromSourceCode(ByRef asHTMLTextBox As RichTextBox, ByRef aNetWebBrowser As AxSHDocVw.AxWebBrowser, ByRef aclsHTMLReport As clsHTMLReport)
		Dim lsFileName As String
		Dim lErr As Integer
		
		' Changes directory so that both the save and the navigation resolve the relative working
		' name in the report's directory.
		ChDir(aclsHTMLReport.ReportDirectory)
		If aclsHTMLReport Is Nothing = False Then
			lsFileName = aclsHTMLReport.WorkingReportName
			
			asHTMLTextBox.SaveFile(lsFileName, RichTextBoxStreamType.PlainText)
			aNetWebBrowser.Navigate(lsFileName)
			
			If lErr <> 0 Then
				MsgBox("Error Reloading the Viewer.")
			End If
		End If
		
	End Sub
	''' <summary>
	''' Saves the box to the given path, then loads it into the viewer. A nonzero result from Load
	''' or any raised error falls through to the message.
	''' </summary>
	Sub SaveHTMLReport(ByRef asFilePathName As String, ByRef asHTMLTextBox As RichTextBox, ByRef awebHTMLViewer As AxWebClientCtrl.AxWebClient)
		
		On Error GoTo SaveHTMLReport_Error
		
		asHTMLTextBox.SaveFile(asFilePathName, RichTextBoxStreamType.PlainText)
		Dim lErr As Integer
		lErr = awebHTMLViewer.Load(asFilePathName)
		
		If lErr <> 0 Then
		Else
			Exit Sub
		End If
		
SaveHTMLReport_Error: 
		
		MsgBox("Error Saving the HTML Code.  Error: " & Err.Description)
		
	End Sub
	''' <summary>
	''' Returns at once when abOk is False; otherwise it leaves abOk, the title and the arrays as
	''' they were.
	''' </summary>
	Sub SaveTheFile(ByRef alNumberOfReports As Integer, ByRef alReportId As Integer, ByRef asFileDirectory() As String, ByRef asFileName() As String, ByRef asTemporaryFileName() As String, ByRef abFileHasChanged() As Boolean, ByRef atxtHTMLSourceCodeBox As RichTextBox, ByRef awebHTMLReportViewer As AxWebClientCtrl.AxWebClient, ByRef adaoSADAFile As DAO.Database, ByRef abOk As Boolean)
		'UPGRADE_NOTE: lsMessage was upgraded to lsMessage_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim lsMessage_Renamed, lsDrive, lsDirectory, lsFileName As String
		Dim lrsReports As DAO.Recordset
		Dim lsClause As String
		
		Err.Clear()
		'Check for a failure
		If Not abOk Then Exit Sub
		
		Err.Clear()
		On Error Resume Next
		
		If Not abOk Then
			Me.Text = asFileDirectory(alReportId) & "\" & asFileName(alReportId)
			abOk = True
		End If
		
		Err.Clear()
		On Error GoTo SaveTheFileError
		
		'All done
		Exit Sub
SaveTheFileError: 
		
	End Sub
	''' <summary>
	''' Copies the working file over the report's full name, replacing the original with the edited
	''' copy.
	''' </summary>
	Sub OverwriteOriginalReport(ByRef aclsTempHTMLReport As clsHTMLReport)
		Dim lsDrive, lsWorkingReportFullName, lsOriginalReportFullName, lsNewDirectory As String
		lsWorkingReportFullName = aclsTempHTMLReport.WorkingReportName
		
		lsOriginalReportFullName = aclsTempHTMLReport.FullReportName
		FileCopy(lsWorkingReportFullName, lsOriginalReportFullName)
	End Sub
	
	''' <summary>
	''' Disables the toolbar first; with reports present it shows report 1 (indexes start at 1) and
	''' re-enables the views, otherwise it clears the title, disables both views and empties the
	''' source box.
	''' </summary>
	Sub SetupTheReportForm(ByRef alNumberOfReports As Integer, ByRef asReportDirectories() As String, ByRef asReportNames() As String, ByRef asTemporaryFileNames() As String, ByRef abFileHasChanged() As Boolean, ByRef alIndexOfVisibleReport As Integer, ByRef atxtHTMLSourceCodeBox As RichTextBox, ByRef awebReportViewer As AxWebClientCtrl.AxWebClient)
		Dim lsFullFileName As String
		Dim lClickEvent, lUnloadEvent As System.EventArgs
		Dim lbOk As Boolean
		Dim lIndex As Object
		
		ToolAndMenuEnablement(False)
		
		If alNumberOfReports > 0 Then
			alIndexOfVisibleReport = 1
			' The index was just set to 1, so this passes True.
			ToolAndMenuEnablement(alIndexOfVisibleReport > 0)
			
			LoadTheFile(alNumberOfReports, alIndexOfVisibleReport, asReportDirectories, asReportNames, asTemporaryFileNames, abFileHasChanged, atxtHTMLSourceCodeBox, awebReportViewer, lbOk)
			Me.NetWebBrowser.Enabled = True
			Me.HTMLSource.Enabled = True
		Else
			Me.Text = "Report - (None)"
			Me.NetWebBrowser.Enabled = False
			Me.HTMLSource.Enabled = False
			Me.HTMLSource.Text = ""
		End If
	End Sub
	Sub ToolAndMenuEnablement(ByRef abEnabled As Boolean)
		' The first button depends only on the global collection having reports; all other buttons
		' follow abEnabled.
		Me.ToolBar1.Buttons.Item(0).Enabled = (gcolHTMLReports.Count > 0)
		Dim liIndex As Integer
		For liIndex = 1 To Me.ToolBar1.Buttons.Count - 1
			Me.ToolBar1.Buttons.Item(liIndex).Enabled = abEnabled
		Next liIndex
	End Sub
	
	''' <summary>
	''' With abOk False it shows a message and returns; otherwise it enables the toolbar, moves
	''' alReportId to the last report and loads it. With 3 reports, alReportId becomes 3.
	''' </summary>
	Sub UpdateNewReportInformation(ByRef alReportId As Integer, ByRef asNewReportDirectory As String, ByRef asNewReportName As String, ByRef alNumberOfReports As Integer, ByRef asHTMLReportDirectories() As String, ByRef asHTMLReportNames() As String, ByRef asTemporaryHTMLFiles() As String, ByRef abHTMLFileHasChanged() As Boolean, ByRef amnuReportName As System.Windows.Forms.MenuItem, ByRef atxtHTMLSourceCodeBox As RichTextBox, ByRef awebReportViewer As AxWebClientCtrl.AxWebClient, ByRef adaoSADAFile As DAO.Database, ByRef abOk As Boolean)
		'This sub also calls the LoadTheFile sub
		
		If abOk = False Then
			MsgBox("An error occured (" & Err.Description & ") while adding this report to SADA.  SADA will now remove this report until the problem can be resolved.")
			Exit Sub
		End If
		ToolAndMenuEnablement(True)
		If alReportId > 0 Then
			If Not abOk Then Exit Sub
		End If
		' The newest report is the last one, so its index equals the count.
		alReportId = alNumberOfReports
		
		Err.Clear()
		'Load the screen with the current file.
		
		LoadTheFile(alNumberOfReports, alReportId, asHTMLReportDirectories, asHTMLReportNames, asTemporaryHTMLFiles, abHTMLFileHasChanged, atxtHTMLSourceCodeBox, awebReportViewer, abOk)
		
	End Sub
	''' <summary>
	''' Runs only when the form is visible and the collection's current report is the one being
	''' viewed; it points the browser at the working file and fills the source box from the same
	''' file.
	''' </summary>
	Sub UpdateTheReportAfterAnExternalSourceHasModified(ByRef acolHTMLReports As colHTMLReports)
		Dim liSourceFileNumber As Integer
		Dim lsFilePathName, lsTheText As String
		
		If Me.Visible Then
			If acolHTMLReports.CurrentHTMLReport Is Nothing = False Then
				If acolHTMLReports.CurrentHTMLReport Is mclsCurrentViewedHTMLReport Then
					ChDir(acolHTMLReports.CurrentHTMLReport.ReportDirectory)
					Me.NetWebBrowser.Navigate(acolHTMLReports.CurrentHTMLReport.WorkingReportName)
					
					lsFilePathName = acolHTMLReports.CurrentHTMLReport.WorkingReportName
					
					' FreeFile picks an unused file number, so this open does not clash with other
					' open files.
					liSourceFileNumber = FreeFile
					FileOpen(liSourceFileNumber, lsFilePathName, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
					While EOF(liSourceFileNumber) = False
						' LineInput drops line endings, so a line break is put back between lines.
						If lsTheText IsNot Nothing Then lsTheText = lsTheText & vbCrLf
						lsTheText = lsTheText & LineInput(liSourceFileNumber)
					End While
					
					FileClose(liSourceFileNumber)
					' Replaces the whole box with the file's text; the first line gets no leading
					' break because lsTheText starts as Nothing.
					Me.HTMLSource.Text = lsTheText
				End If
			End If
		End If
		
	End Sub
	
	Private Sub frmEditHTMLReport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Clears the flag so that a plain close hides the form.
		mbUnloadMe = False
	End Sub
	
	Private Sub ReportViewer_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		On Error Resume Next
	End Sub
	
	Private Sub frmEditHTMLReport_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Cancels every close not started by UnloadThisForm and hides the form instead.
		e.Cancel = Not mbUnloadMe
		If mbUnloadMe = False Then
			CloseReportViewer()
		End If
	End Sub
	
	Private Sub ToolBar1_ButtonClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
		' Toolbar buttons are told apart by their Tag strings.
		Select Case e.Button.Tag
			
			Case "Print"
				If mclsCurrentViewedHTMLReport Is Nothing Then
					MsgBox("No report to print.")
				Else
					PrintReport()
				End If
				
			Case "SaveToFile"
				If mclsCurrentViewedHTMLReport Is Nothing Then
					MsgBox("No report to save.")
				Else
					' With errors resumed, the "saved" message appears only when neither the file
					' save nor SaveReport left an error in Err.
					On Error Resume Next
					HTMLSource.SaveFile(mclsCurrentViewedHTMLReport.WorkingReportName, RichTextBoxStreamType.PlainText)
					SaveReport(mclsCurrentViewedHTMLReport)
					If Err.Number = 0 Then
						MsgBox(mclsCurrentViewedHTMLReport.ReportName & " saved.")
					End If
				End If
				
			Case "Refresh"
				If mclsCurrentViewedHTMLReport Is Nothing Then
					MsgBox("No report available.")
				Else
					' Makes the browser visible again before it reloads from the box.
					NetWebBrowser.Visible = True
					UpdateHTMLViewerFromSourceCode(HTMLSource, NetWebBrowser, mclsCurrentViewedHTMLReport)
				End If
				
		End Select
	End Sub
	
	Private Sub frmEditHTMLReport_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
		
		' Becoming visible reloads the viewed report from its working file into the box and points
		' the browser at it.
		If Me.Visible AndAlso mclsCurrentViewedHTMLReport Is Nothing = False Then
			UpdateViewableContent(mclsCurrentViewedHTMLReport)
			NetWebBrowser.Navigate(mclsCurrentViewedHTMLReport.WorkingReportName)
		End If
	End Sub
	
	Private Sub cmbAvailableReports_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAvailableReports.SelectedIndexChanged
		' Index 0 is "None"; any other entry is looked up in the collection by its displayed name.
		If cmbAvailableReports.SelectedIndex > 0 Then
			mclsCurrentViewedHTMLReport = mcolHTMLReports.Item(cmbAvailableReports.Text)
		Else
			mclsCurrentViewedHTMLReport = Nothing
		End If
		
		UpdateViewableContent(mclsCurrentViewedHTMLReport)
	End Sub
	
	Private Sub frmEditHTMLReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		
	End Sub
End Class
