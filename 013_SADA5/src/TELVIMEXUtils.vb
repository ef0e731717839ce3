' Thin System.IO helpers that split a path or move a whole text file to and from a string; no
' state is shared between calls.
Imports System.IO
Public Class TELVIMEXUtils

    ''' <summary>
    ''' Drops both the directory and the extension, so C:\data\site.mdb gives site.
    ''' </summary>
    Public Function getFileNameNoPath(ByRef asFullFileLocation As String) As String
        Return Path.GetFileNameWithoutExtension(asFullFileLocation)
    End Function
    Public Function getDirectoryName(ByRef asFullFileLocation As String) As String
        Return Path.GetDirectoryName(asFullFileLocation)
    End Function

    Public Function GetFileContents(ByVal FullPath As String) As String

        Dim strContents As String

        Dim objReader As StreamReader
        objReader = New StreamReader(FullPath)

        Try
            strContents = objReader.ReadToEnd()
        Finally
            objReader.Close()
        End Try

        Return strContents
    End Function
    Public Function SaveTextToFile(ByRef strData As String, ByVal FullPath As String) As Boolean
        Dim bAns As Boolean = False
        Dim objWriter As StreamWriter
        ' The writer is opened before Try, so a failure to open throws with nothing to close; an
        ' existing file is overwritten.
        objWriter = New StreamWriter(FullPath)

        Try
            objWriter.Write(strData)
        Finally
            objWriter.Close()
        End Try
        bAns = True

        Return bAns
    End Function
End Class
