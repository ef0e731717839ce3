Option Strict Off
Option Explicit On
Partial Module modCommonFileFunctions

    ''' <summary>
    ''' Lets the user pick an output file and returns its full path in asFilename; abOk as for
    ''' SelectAnOutputFileNameSplit, which does the choosing and checking.
    ''' </summary>
    Public Sub SelectAnOutputFileName(ByRef asFilename As String, ByRef abOk As Boolean, ByRef aclsSADAConstants As clsSADAConstants)
        Dim lsFilePath As String
        Dim lsFileName As String

        Call SelectAnOutputFileNameSplit(lsFilePath, lsFileName, abOk, aclsSADAConstants)
        If abOk Then
            asFilename = lsFilePath & "\" & lsFileName
        End If
    End Sub

End Module
