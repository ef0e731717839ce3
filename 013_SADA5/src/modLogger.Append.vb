Option Strict Off
Option Explicit On
Partial Module modLogger

    ''' <summary>
    ''' Appends asTextToSave as one line to the text file asFileNameWithPath, creating the file (and
    ''' writing asHeaderForNewFile first, when not empty) if it does not exist yet; with
    ''' abStartANewFile an existing file is replaced. A blank path writes nothing. When the write
    ''' fails the user is told if abInformUserOfError is set, and the failure is logged to the error
    ''' file if abLogIfError is set.
    ''' </summary>
    Public Sub AppendtoFile(ByRef asFileNameWithPath As String, _
                            ByRef asTextToSave As String, _
                            ByRef abInformUserOfError As Boolean, _
                            ByRef asHeaderForNewFile As String, _
                            ByRef abStartANewFile As Boolean, _
                            ByRef abLogIfError As Boolean)

        Dim lbFileIsNew As Boolean
        Dim lsErrorDescription As String
        Dim liErrorNumber As Integer

        If asFileNameWithPath = "" Then Exit Sub

        On Error GoTo ErrorHandler

        lbFileIsNew = abStartANewFile Or Not System.IO.File.Exists(asFileNameWithPath)
        If abStartANewFile Then System.IO.File.Delete(asFileNameWithPath)
        If lbFileIsNew And asHeaderForNewFile <> "" Then
            System.IO.File.AppendAllText(asFileNameWithPath, asHeaderForNewFile & vbCrLf)
        End If
        System.IO.File.AppendAllText(asFileNameWithPath, asTextToSave & vbCrLf)
        Exit Sub

ErrorHandler:
        lsErrorDescription = Err.Description
        liErrorNumber = Err.Number
        Err.Clear()
        If abInformUserOfError Then
            MsgBox("The file '" & asFileNameWithPath & "' could not be written: " & lsErrorDescription)
        End If
        ' The error file itself is written with abLogIfError False, so a failing error file does
        ' not log again.
        If abLogIfError And asFileNameWithPath <> errorLogFile_FullPath Then
            logError("Could not append to '" & asFileNameWithPath & "'", lsErrorDescription, liErrorNumber, 0, False)
        End If
    End Sub

End Module
