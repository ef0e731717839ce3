' Runs an external command line hidden and blocks until that process ends or the timeout passes,
' using kernel32 calls. ShellAndWait starts the job with Shell and opens the process with
' SYNCHRONIZE access only so that it can wait on it. It returns the WaitForSingleObject result,
' which callers compare with the public WAIT_ constants.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module modShellandWait
    Private Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As Integer
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
    Private Declare Function GetExitCodeProcess Lib "kernel32" (ByVal hProcess As Integer, ByRef lpExitCode As Integer) As Integer
    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
    Private Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    Private Const SYNCHRONIZE As Integer = &H100000

    Public Const WAIT_FAILED As Short = -1
    Public Const WAIT_OBJECT_0 As Short = 0
    Public Const WAIT_ABANDONED As Integer = &H80
    Public Const WAIT_TIMEOUT As Integer = &H102
    Public Const IGNORE As Short = 0
    ''' <summary>
    ''' Passing -1 as the timeout to WaitForSingleObject waits with no limit. WAIT_FAILED is -1
    ''' because the all-bits-set failure return reads that way as a signed Integer.
    ''' </summary>
    Public Const INFINITE As Short = -1

    Public Function ShellAndWait(ByVal strJobToDo As String, Optional ByRef ExecMode As Object = VB.AppWinStyle.MinimizedNoFocus, Optional ByRef TimeOut As Object = INFINITE) As Integer
        Dim lProcID As Integer
        Dim lProcHnd As Integer
        ' ExecMode is ByRef, so any window style the caller passed, and the caller's variable, is
        ' replaced by Hide.
        ExecMode = VB.AppWinStyle.Hide

        ' Shell the task
        lProcID = Shell(strJobToDo, ExecMode, False)

        ' Check if the process started well.
        If Err.Number <> 0 Then
            ' When starting fails, the function returns &H80040000 plus the error number instead
            ' of a wait result, and no process handle is opened.
            ShellAndWait = &H80040000 + Err.Number
            Exit Function
        End If
        On Error GoTo 0

        ' Check time out
        If IsNothing(TimeOut) Then TimeOut = INFINITE

        lProcHnd = OpenProcess(SYNCHRONIZE, False, lProcID)
        ShellAndWait = WaitForSingleObject(lProcHnd, TimeOut)
        ' The handle is closed before the result is examined, so every path past OpenProcess
        ' releases it.
        CloseHandle(lProcHnd)

        Select Case ShellAndWait
            Case WAIT_TIMEOUT
                Debug.WriteLine("Timed out!")
            Case WAIT_OBJECT_0
                Debug.WriteLine("Normal completion.")
            Case WAIT_ABANDONED
                Debug.WriteLine("Wait Abandoned!")
            Case WAIT_FAILED
                Debug.WriteLine("Wait Error:" & CStr(Err.LastDllError))
        End Select
    End Function
End Module
