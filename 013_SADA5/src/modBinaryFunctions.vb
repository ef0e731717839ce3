''' <summary>
''' Copies a whole file into a new record of the given recordset: the bytes go into the Binary Data
''' Files field and the caller's index goes into TableIndexer.
''' </summary>
Module modBinaryFunctions
    Public Sub FileToBlob(ByVal FName As String, ByVal aTable As DAO.Recordset, ByRef alTableIndexer As Integer, Optional ByVal Threshold As Integer = 1 * 1024 * 1024)
        Dim fBits() As Byte
        Dim size As Integer
        Dim i As Integer
        Dim lFile As Integer
        aTable.AddNew()
        lFile = FreeFile()
        FileOpen(lFile, FName, OpenMode.Binary)
        size = LOF(lFile)
        Dim bits As Byte
        Dim ItemsMsg As Integer
        Dim BlbMSG As Integer
        ReDim fBits(size - 1)
        FileGet(lFile, fBits)
        MsgBox(bits.ToString)
        aTable.Fields("Binary Data Files").AppendChunk(fBits)
        aTable.Fields("TableIndexer").Value = alTableIndexer
        FileClose(lFile)
        ' Update commits the AddNew record; the file is already closed by this point.
        aTable.Update()
    End Sub
End Module
