''' <summary>
''' Shows a modal start-up dialog where the user either starts a new file or picks an existing .sda
''' file, from a list of the application directory or through a browse dialog. ShowTheForm sets the
''' radio buttons, shows the form modally, and afterwards copies the choice, file path, checkbox and
''' cancel flag back through its ByRef arguments. The button and list handlers record mbCanceled and
''' msSADAFileName, then call Hide, which ends ShowDialog while leaving the form's fields readable.
''' </summary>
Friend Class frmOpeningWizard
    Inherits System.Windows.Forms.Form

    Const mclHelpContextID As Integer = 6004
    ''' <summary>
    ''' Starts True, so any exit that does not explicitly clear it reports cancellation.
    ''' </summary>
    Dim mbCanceled As Boolean = True
    Dim mbAllowUnload As Boolean
    Dim msSADAFileName As String
    Dim mclsSADAConstants As New clsSADAConstants

    Public Sub PopulateSADAFileList()

	End Sub

	Public Sub UnloadTheForm()

		mbAllowUnload = True
		Me.Close()

	End Sub
    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        Dim lbFileCanBeOpened As Boolean
        Dim lsFileName As String
        Dim lsExtension As String
        Dim lsFilter As String

        lsExtension = "sda"
        lsFilter = "SADA (.sda)|*.sda|All Files (*.*)|*.*"

        'Browse Dialog Box
        BrowseDialogBox(mclsSADAConstants.OpenDialogueBox, "", lsFileName, lsFilter, lbFileCanBeOpened, _
            mclsSADAConstants)

		' Only a file reported as openable is stored and ends the dialog; otherwise the wizard
		' stays open.
		If lbFileCanBeOpened Then
			msSADAFileName = lsFileName
			mbCanceled = False
            Me.Hide()
        End If

    End Sub
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        mbCanceled = True

        Me.Hide()
    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

		' msSADAFileName was already filled by the list's SelectedIndexChanged handler, so only
		' the selection needs checking here.
		If optNew.Checked Or lstFileListBox.SelectedIndex <> -1 Then
			mbCanceled = False
            Me.Hide()
        Else
            MsgBox("No file is available.")
        End If

    End Sub

    Private Sub cmdTutorial_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		MsgBox("A short tutorial called QuickStart is available and is found in the directory " & SADADirectoryLocation() & " as an Adobe PDF. We recommend this tutorial for all SADA users.")

	End Sub


    Private Sub frmOpeningWizard_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        lstFileListBox.Path = SADADirectoryLocation()
    End Sub

    Public Sub ShowTheForm(ByRef abCreateNew As Boolean, _
        ByRef asSADAFileName As String, ByRef abDoNotShowMeThisAgain As Boolean, ByRef abCanceled As Boolean)

        Dim liDirStringLength As Integer
        Dim liDriveLetterEnd As Integer
        Dim liIndex As Integer
        Dim liStringCount As Integer
        Dim lsAppDirectory As String
        Dim liMaxLength As Integer

        Dim lsName As String


        abCanceled = True
        optNew.Checked = abCreateNew
        optOpenExistingFile.Checked = Not abCreateNew

        ' Selecting item 0 raises SelectedIndexChanged, so msSADAFileName holds that entry's path
        ' even if the user never clicks the list.
        If lstFileListBox.Items.Count > 0 Then
            lstFileListBox.SelectedIndex = 0
        End If

        lsAppDirectory = SADADirectoryLocation()
        liMaxLength = 50
        ' For paths over 50 characters, the label keeps everything up to the first backslash, then
        ' " ... ", then the tail. For "C:\...", 3 characters are kept, 5 are added, and the last
        ' 42 follow, giving exactly 50.
        If Len(lsAppDirectory) > liMaxLength Then
            For liIndex = 1 To Len(lsAppDirectory)
                If Mid(lsAppDirectory, liIndex, 1) = "\" Then
                    liDriveLetterEnd = liIndex
                    Exit For
                End If
            Next liIndex

            lsAppDirectory = Microsoft.VisualBasic.Left(lsAppDirectory, liDriveLetterEnd) & " ... " & Microsoft.VisualBasic.Right(lsAppDirectory, liMaxLength - liDriveLetterEnd - 5)
        End If

        lblAppPath.Text = lsAppDirectory

        Me.ShowDialog()

        abCreateNew = optNew.Checked
        asSADAFileName = msSADAFileName
        ' The CheckState is converted to Boolean: Unchecked gives False, any other state gives
        ' True.
        abDoNotShowMeThisAgain = chkDoNotShowMeThis.CheckState
        abCanceled = mbCanceled

    End Sub
    Private Sub lstFileListBox_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstFileListBox.SelectedIndexChanged
        ' The full path is the application directory, a backslash and the selected item's text.
        msSADAFileName = SADADirectoryLocation() & "\" & lstFileListBox.Items(lstFileListBox.SelectedIndex)
    End Sub
    Private Sub lstFileListBox_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstFileListBox.DoubleClick
        mbCanceled = False
        Me.Hide()
    End Sub
    Private Sub optNew_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNew.CheckedChanged
        ' Both radio handlers fire on each toggle, so each acts only for the button that became
        ' checked.
        If eventSender.Checked Then
            lstFileListBox.Enabled = False
        End If

    End Sub
    Private Sub optOpenExistingFile_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optOpenExistingFile.CheckedChanged
        If eventSender.Checked Then
            lstFileListBox.Enabled = True
        End If

    End Sub
End Class
