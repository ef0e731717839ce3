Option Strict Off
Option Explicit On
Partial Module modCommonFileFunctions

    ''' <summary>
    ''' True when the registry key asKeyName under HKEY_LOCAL_MACHINE (the root itself when empty)
    ''' holds a value named asValueName that is not empty.
    ''' </summary>
    Public Function QueryValue(ByVal asKeyName As String, ByVal asValueName As String) As Boolean
        Dim lKey As Microsoft.Win32.RegistryKey
        Dim lValue As Object

        QueryValue = False
        On Error GoTo ErrorHandler

        If asKeyName = "" Then
            lKey = Microsoft.Win32.Registry.LocalMachine
        Else
            lKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(asKeyName)
        End If
        If lKey Is Nothing Then Exit Function

        lValue = lKey.GetValue(asValueName)
        QueryValue = Not lValue Is Nothing AndAlso CStr(lValue) <> ""
        If asKeyName <> "" Then lKey.Close()
        Exit Function

ErrorHandler:
        QueryValue = False
    End Function

End Module
