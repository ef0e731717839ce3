' Runs a modal dialog that asks for a new report name and a parent folder, checks them, creates
' the report's own folder with a start page, and passes the chosen name and folder back to the
' caller. ShowForm marks the dialog as canceled, then shows it. Only a cmdOK_Click that passes
' every check clears that flag, so any other way of closing the dialog counts as a cancel. The
' report collection passed to ShowForm is kept in mcolHTMLReports and is what cmdOK_Click checks
' new names against.
Option Strict Off
Option Explicit On

Friend Class frmAutoDocumentationNewReport
	Inherits System.Windows.Forms.Form
	
    Private Const mclHelpContextID As Integer = 1028
    Private msReportDirectories() As String
    Private mlNumberOfExistingReportNames As Integer
    Private mbCanceled As Boolean
    Private msNewReportDirectory As String
    Private msNewReportName As String
    Private msReportNames() As String
    Private mcolHTMLReports As colHTMLReports
	
    Public Function ShowForm(ByRef asReportName As String, ByRef asReportDirectory As String, ByRef acolHTMLReports As colHTMLReports) As Boolean
        If acolHTMLReports Is Nothing Then
            ' A missing collection is replaced by an empty one so the duplicate-name loop in
            ' cmdOK_Click has something to iterate.
            mcolHTMLReports = New colHTMLReports()
        Else
            mcolHTMLReports = acolHTMLReports
        End If
        txtNewReport.Text = "Please select a unique name for the new report."
        txtReportDirectory.Text = "Each Report is contained in its own folder." & Chr(13) & "Please choose a parent folder to create the new report in."
        ' Set before showing so that closing the window without pressing OK leaves the dialog
        ' canceled.
        mbCanceled = True
        Me.ShowDialog()
        If mbCanceled Then
            ShowForm = False
        Else
            ' The ByRef arguments are written only on success; after a cancel they keep the
            ' caller's values.
            asReportName = msNewReportName
            asReportDirectory = msNewReportDirectory
            ShowForm = True
        End If
    End Function
    Default Property ReportDirectories(ByVal alIndex As Integer) As String
        Get
            ' The array exists only after NumberOfExistingReportNames has been set, because that
            ' setter allocates it.
            ReportDirectories = msReportDirectories(alIndex)
        End Get
        Set(ByVal Value As String)
            msReportDirectories(alIndex) = Value
        End Set
    End Property
    Property NumberOfExistingReportNames() As Integer
        Get
            NumberOfExistingReportNames = mlNumberOfExistingReportNames
        End Get
        Set(ByVal Value As Integer)
            mlNumberOfExistingReportNames = Value
            ' ReDim discards earlier entries and gives indices 0 through the count, so a count of
            ' 3 yields four slots.
            ReDim msReportDirectories(mlNumberOfExistingReportNames)
        End Set
    End Property
    Property Canceled() As Boolean
        Get
            Canceled = mbCanceled
        End Get
        Set(ByVal Value As Boolean)
            mbCanceled = Value
        End Set
    End Property
    Property NewReportDirectory() As String
        Get
            NewReportDirectory = msNewReportDirectory
        End Get
        Set(ByVal Value As String)
            msNewReportDirectory = Value
        End Set
    End Property
    Property NewReportName() As String
        Get
            NewReportName = msNewReportName
        End Get
        Set(ByVal Value As String)
            msNewReportName = Value
        End Set
    End Property
	
	Private Sub cmdCanceled_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCanceled.Click
		mbCanceled = True
		NewReportDirectory = ""
		NewReportName = ""
		' Hiding the form ends ShowDialog in ShowForm, which then returns False.
		Me.Hide()
	End Sub
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        ' The button's Tag supplies the help reference.
        ShowHelpFile(Me, cmdHelp.Tag)
	End Sub
	
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim ex As HTMLFunctions.HTMLOutput
        ex = New HTMLFunctions.HTMLOutputClass()

        Dim llExtensionStart As String
        Dim lsReportDirectory As String
        Dim lsReportName As String
        Dim llStringLocation As Integer

        llExtensionStart = CStr(0)

        If txtReportName.Text = "" Then
            MsgBox("You must enter a report name.")
        Else

            lsReportName = txtReportName.Text

            ' Rejects "\" and ":" anywhere in the name; the loop stops at the first "." to find
            ' the extension.
            For llStringLocation = 1 To Len(lsReportName)
                If InStr(lsReportName, "\") > 0 Or InStr(lsReportName, ":") > 0 Then
                    MsgBox("Invalid report name.  Please enter just your report name into the entry box without any path information.  Your path information should be entered in the drive and folder boxes below.")
                    Exit Sub
                ElseIf Mid(lsReportName, llStringLocation, 1) = "." Then
                    llExtensionStart = CStr(llStringLocation)
                    Exit For
                End If
            Next

            'New Report
            If CDbl(llExtensionStart) = 0 Then
                ' With no dot, for example "Budget", the start becomes 7 and the name becomes
                ' "Budget.html", so Left takes all six characters for the folder.
                llExtensionStart = CStr(Len(lsReportName) + 1)
                lsReportName = lsReportName & ".html"
            End If

            lsReportDirectory = Dir1.Path & "\" & Strings.Left(lsReportName, CDbl(llExtensionStart) - 1) & "\"

            Dim loHTMLRpt As clsHTMLReport
            For Each loHTMLRpt In mcolHTMLReports
                ' The comparison ignores case and uses the name with its extension, so "budget" is
                ' rejected when "Budget.html" already exists.
                If String.Compare(loHTMLRpt.ReportName, lsReportName, True) = 0 Then
                    MsgBox("This report already exists in your SADA file.")
                    Exit Sub
                End If
            Next loHTMLRpt


            ' A new report needs a folder that does not exist yet, which keeps it from writing
            ' into another report's folder.
            If System.IO.Directory.Exists(lsReportDirectory) Then
                MsgBox("A directory with this name already exists at your specified location. Please choose a different report name. If you are attempting to open a report you previously created, choose Open instead of new.")
                Exit Sub
            Else
                MkDir(lsReportDirectory)
            End If

            ' Copy template page to start page for this report
            Dim lsOutFile As String
            Dim lsSourceFile As String
            lsOutFile = lsReportDirectory & lsReportName
            lsSourceFile = lsReportDirectory & lsReportName
            ' StartPage gets both paths inside the new folder, so the start page lands next to
            ' nothing else.
            Call StartPage(lsOutFile, lsSourceFile)


            NewReportDirectory = lsReportDirectory
            NewReportName = lsReportName
            ' Clearing the flag only here means every earlier Exit Sub leaves the dialog open and
            ' still canceled.
            mbCanceled = False
            On Error Resume Next
            Me.Hide()
        End If
    End Sub
	
    Sub CheckReportName(ByRef asReportName As String, ByRef abOk As Boolean)
        On Error Resume Next
        FileOpen(1, asReportName, OpenMode.Input)
        ' abOk is True when the file could not be opened for reading, which means no readable file
        ' exists under that name.
        abOk = (Err.Number > 0)
        ' The file is closed only if it was opened.
        If Err.Number = 0 Then FileClose(1)
    End Sub
	
    Private Sub Drive1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Drive1.SelectedIndexChanged
		Dim S As String
		
		'Handles drive errors without crashing
		On Error Resume Next
		S = Dir1.Path
		' If the drive cannot be read, the error is shown and the drive list is reset from the
		' previous directory path.
		Dir1.Path = Drive1.Drive
		If Err.Number > 0 Then
			MsgBox(Err.Description)
			Drive1.Drive = S
		End If
		
	End Sub
	
	Private Sub frmAutoDocumentationNewReport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
	End Sub
	
	Private Sub txtReportName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtReportName.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            ' Pressing Enter in the name box runs the same checks as the OK button.
            cmdOK_Click(cmdOK, New System.EventArgs())
        End If
		' A null character is marked handled so the text box ignores it.
		If KeyAscii = 0 Then
            eventArgs.Handled = True
		End If
		
	End Sub
	
End Class
