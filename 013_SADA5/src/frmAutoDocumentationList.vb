' Manages a modal list of open HTML reports, letting the user pick the current one, create or open
' a report, or close one. The combo box always holds "None" at index 0 followed by each report
' name from the shared report collection, so any index above 0 means a real report. Opening or
' creating a report copies its file to a working copy, adds it to the collection and rebuilds the
' combo. Closing a report deletes that working copy and removes it from the collection. OK passes
' the chosen name, or an empty name for "None", to the collection as the current report.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmAutoDocumentationList
	Inherits System.Windows.Forms.Form
	
	Const mclHelpContextID As Integer = 1012
	
	Dim mbCancel As Boolean
	
	
	Dim mclsSADAConstants As New clsSADAConstants
	''' <summary>
	''' Rebuilds the combo from scratch, so callers can run it after any change to the collection.
	''' Setting Text selects the matching name; with an empty name, "None" is selected instead.
	''' </summary>
	Public Sub PopulateReportCombo(ByRef acolHTMLReports As colHTMLReports, ByRef asSelectedReportName As String)
		Dim loHTMLReport As clsHTMLReport
		
		cmbxReportWizard.Items.Clear()
		cmbxReportWizard.Items.Add("None")
		For	Each loHTMLReport In acolHTMLReports
			cmbxReportWizard.Items.Add(loHTMLReport.ReportName)
		Next loHTMLReport
		
		If asSelectedReportName <> vbNullString Then
			cmbxReportWizard.Text = asSelectedReportName
		Else
			cmbxReportWizard.SelectedIndex = 0
		End If
	End Sub
	''' <summary>
	''' Close is only allowed for a real report; "None" at index 0 disables it.
	''' </summary>
	Public Sub SetEnableProperties()
		cmbDeleteReport.Enabled = (cmbxReportWizard.SelectedIndex > 0)
	End Sub
	
	''' <summary>
	''' The list is rebuilt before the modal dialog opens, so it reflects the collection and its
	''' current report each time it is shown.
	''' </summary>
	Public Sub ShowForm()
		mbCancel = False
		
        PopulateReportCombo(gcolHTMLReports, gcolHTMLReports.CurrentReportName)

        Me.ShowDialog()
    End Sub
    ''' <summary>
    ''' The report file is copied to its working name before the report joins the collection. If the
    ''' copy fails, the error is raised before Add, so the collection never gains a report without
    ''' its working copy.
    ''' </summary>
    Public Sub UpdateReportList(ByRef acolHTMLReports As colHTMLReports, ByRef asReportName As String, ByRef asReportDirectory As String)
        Dim loHTMLReport As New clsHTMLReport
        With loHTMLReport
            .ReportDirectory = asReportDirectory
            .ReportName = asReportName
            FileCopy(.FullReportName, .WorkingReportName)
            acolHTMLReports.Add(loHTMLReport)
            PopulateReportCombo(acolHTMLReports, asReportName)
            cmbDeleteReport.Enabled = True
        End With
    End Sub

	Private Sub cmbDeleteReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDeleteReport.Click
		
		On Error GoTo Deleting_Error
		
		If cmbxReportWizard.SelectedIndex > 0 Then
			If MsgBox("Are you sure you want to close the report " & cmbxReportWizard.Text & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				' Both the working copy and the collection entry are looked up by the displayed
				' name, so the file is deleted before the name is removed from the collection.
				Kill(gcolHTMLReports.Item(cmbxReportWizard.Text).WorkingReportName)
				gcolHTMLReports.Remove(cmbxReportWizard.Text)
				PopulateReportCombo(gcolHTMLReports, "")
				' A viewer on show drops the closed report before it repaints from the deleted copy.
				If gfrmHTMLReport.Visible Then gfrmHTMLReport.UpdateTheFormWithNewHTMLReportInformation(gcolHTMLReports)
			End If
		End If
		Exit Sub
		
Deleting_Error: 
		MsgBox("Error while Deleting Report.  Error: " & Err.Description)
	End Sub
	
	Private Sub cmbNewReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbNewReport.Click
        Dim loFrmAutoDocumentationNewReport As New frmAutoDocumentationNewReport
        Dim lsReportName As String
        Dim lsReportDirectory As String
        If loFrmAutoDocumentationNewReport.ShowForm(lsReportName, lsReportDirectory, gcolHTMLReports) = False Then Exit Sub
        UpdateReportList(gcolHTMLReports, lsReportName, lsReportDirectory)
    End Sub
	
	''' <summary>
	''' Hide keeps this form instance alive, so ShowForm can show it again later.
	''' </summary>
	Private Sub cmbOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOK.Click
		
		If cmbxReportWizard.SelectedIndex > 0 Then
			gcolHTMLReports.ChangeCurrentReport(cmbxReportWizard.Text)
		Else
			gcolHTMLReports.ChangeCurrentReport("")
		End If
		Me.Hide()
	End Sub
	
	Private Sub cmbxReportWizard_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbxReportWizard.SelectedIndexChanged
		SetEnableProperties()
	End Sub
	
	Private Sub cmdOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpen.Click
		Dim lbCancel As Boolean
        Dim loHTMLReport As clsHTMLReport
        Dim lsFullReportName As String
        Dim lsReportName As String
        Dim lsReportDirectory As String
        BrowseDialogBox(mclsSADAConstants.OpenDialogueBox, "", lsFullReportName, "Web Pages (.html)|*.html|All Files (*.*)|*.*", lbCancel, mclsSADAConstants)
        If lbCancel = False Then Exit Sub ' BrowseDialogBox sets it True when a file was chosen
        ' Opening and then closing the file only tests that it can be read; any failure leaves
        ' Err.Number set.
        On Error Resume Next
        FileOpen(1, lsFullReportName, OpenMode.Input)
        FileClose(1)
        If Err.Number > 0 Then
            MsgBox("File not found.")
            Exit Sub
        End If

        lsReportName = FileNameWithPathStrippedOff(lsFullReportName)
        lsReportDirectory = PathWithFileNameStrippedOff(lsFullReportName)

        ' Duplicates are matched on the file name alone, so a file with the same name in another
        ' directory is also rejected.
        For Each loHTMLReport In gcolHTMLReports
            If loHTMLReport.ReportName = lsReportName Then
                MsgBox("A name with that report is already open.")
                Exit Sub
            End If
        Next loHTMLReport

        UpdateReportList(gcolHTMLReports, lsReportName, lsReportDirectory)
        ' Because of Resume Next, a failure inside UpdateReportList, such as the copy, comes back
        ' here and is reported.
        If Err.Number > 0 Then
            MsgBox("Error while Opening Report.  Error: " & Err.Description)
        End If
    End Sub

    Private Sub frmAutoDocumentationList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        mbCancel = True
        Me.Hide()
    End Sub

End Class
