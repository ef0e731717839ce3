Option Strict Off
Option Explicit On
Module modFileUtilities
    ''' <summary>
    ''' Returns the names (with extension, without path) of the files in asDirectory whose extension
    ''' is asExtensionNoPeriod, in asFileNames(1) to asFileNames(alNumberOfFiles), sorted; element 0
    ''' is unused, so an upper bound of 0 means none was found.
    ''' </summary>
    Public Sub getListOfFilesInDirectoryWithExtension(ByVal asExtensionNoPeriod As String, ByVal asDirectory As String, ByRef asFileNames() As String, ByRef alNumberOfFiles As Integer)
        Dim lsFiles() As String
        Dim llIndex As Integer

        lsFiles = New String() {}
        If System.IO.Directory.Exists(asDirectory) Then
            lsFiles = System.IO.Directory.GetFiles(asDirectory, "*." & asExtensionNoPeriod)
            System.Array.Sort(lsFiles, System.StringComparer.OrdinalIgnoreCase)
        End If
        alNumberOfFiles = lsFiles.Length
        ReDim asFileNames(alNumberOfFiles)
        For llIndex = 1 To alNumberOfFiles
            asFileNames(llIndex) = System.IO.Path.GetFileName(lsFiles(llIndex - 1))
        Next llIndex
    End Sub
End Module
