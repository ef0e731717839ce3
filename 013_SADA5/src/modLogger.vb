Imports VB = Microsoft.VisualBasic

Module modLogger

    Private mvarErrFile_FullPath As String 'pathname for error logging file
    Public Property errorLogFile_FullPath() As String
        Get
            errorLogFile_FullPath = mvarErrFile_FullPath
        End Get
        Set(ByVal value As String)
            mvarErrFile_FullPath = value
        End Set
    End Property


    Public Sub logError(ByRef msg As String, _
            ByVal ErrorMsg As String, _
            ByVal ErrorNumber As Integer, _
            ByVal ErrorLine As Integer, _
            ByRef bInformUser As Boolean)
        'pre:  errorLogFile_FullPath is either blank, or a valid path/file to log errors into
        'post: a line of info about the error is appended to that file
        '      IF bInformUser = True, the user is also told that the error was logged in the file

        Dim strErrorInfoInFormatForLoggingFile As String

        ''If the execution occured from within the IDE (running in VB6 IDE), then turn OFF 'on error ... ' code
        If Not bRunningInVB6IDE() Then On Error Resume Next

        ''Create the complete error message, with error #, error description, error line and message
        strErrorInfoInFormatForLoggingFile = "Error Number=" & CStr(ErrorNumber) & _
        vbTab & "Error description='" & ErrorMsg & "'" & vbTab & "Error line='" & CStr(ErrorLine) & _
        "'" & vbTab & "Message = '" & msg & "'"

        ' The target file comes from the module field, so errorLogFile_FullPath must be set before
        ' the first call. Outside the IDE a failed write is ignored because of On Error Resume
        ' Next.
        logMessage("ERROR " & vbTab & strErrorInfoInFormatForLoggingFile, mvarErrFile_FullPath, False)


        If bInformUser = True Then
            ' The message names the file even when the path is blank.
            MsgBox("Sorry, but an error occurred.  The following message has been logged to the file '" & mvarErrFile_FullPath & "':" & vbCrLf & strErrorInfoInFormatForLoggingFile)
        End If

    End Sub


    Public Sub logMessage(ByRef msg As String, _
                          ByRef strFileNameWithPath As String, _
                          Optional ByRef logIfError As Boolean = True)


        'pre:  strFileNameWithPath is a full path to a text file
        'post: the string msg is appended as a new line in that text file
        '      the line contains the message, preceded by the current date/time

        Dim stringToSave As String
        ' The stamp holds year, month, day, 24-hour hours, minutes and seconds.
        stringToSave = Format(Now, "yyyy_MM_dd HH:mm:ss") & vbTab & msg
        AppendtoFile(strFileNameWithPath, stringToSave, False, "", False, logIfError)

    End Sub


End Module
