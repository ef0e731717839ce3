' Copies whole files into binary fields of DAO tables and writes such field contents back out to
' disk. To store, AddASimulationFileToSADAFile calls UpdateFileToBlobFieldInDatabase, which finds
' or adds the keyed row, then ActuallyStoreBlobInTheField and addFileContentsToBlobField read the
' file and append its bytes before the row is saved. To extract, ExtractBlobDirectlyToTextFile
' queries one row and extractResultToFile writes the bytes from getBlobFieldAsRawByteArray to a
' file. The error-reporting subs prepare a local clsErrorReport from the caller's, copy it back
' and display it on failure, and clear the caller's report on success.
Option Explicit On
Imports DAO
Imports System.IO
Module modModelExtractionCode

    Public Sub AddASimulationFileToSADAFile(ByRef adbDatabase As DAO.Database, ByRef asModelName As String, ByRef asFileName As String, ByRef alIndex As Integer, ByRef aclsErrorReport As clsErrorReport)
        Dim lclsErrorReport As New clsErrorReport
        With lclsErrorReport
            Call .PrepareMeAsLocalErrorReport(aclsErrorReport, "AddASimulationFileToSADAFile")
            On Error GoTo ErrorHandler
            Dim lsBlobFieldName As String
            lsBlobFieldName = "Model File"
            Dim lsTableName As String
            ' The table name comes from the model name, so "Pump" gives "Pump Simulation Results";
            ' rows there are keyed by the "TableIndexer" index.
            lsTableName = asModelName & " Simulation Results"
            Dim lTable As Recordset
            lTable = adbDatabase.OpenRecordset(lsTableName)
            ' update the blob fields in the database.
            Call UpdateFileToBlobFieldInDatabase(asFileName, lTable, lsBlobFieldName, "TableIndexer", alIndex, lclsErrorReport)
            ' The inner call gets the local report ByRef, so any error it records shows up here
            ' and is sent to the handler.
            If .ErrorID <> 0 Then GoTo ErrorHandler Else GoTo NoErrorHandler
        End With
ErrorHandler:
        With lclsErrorReport
            Call .SetMyErrorProperties(Err())
            ' Because the caller's report is passed ByRef, assigning the clone replaces the
            ' caller's object, not just its fields.
            aclsErrorReport = lclsErrorReport.Clone
            aclsErrorReport.DisplayErrorMessage()
        End With
        Exit Sub
NoErrorHandler:
        With aclsErrorReport
            .ErrorID = 0
            .ErrorDescription = ""
        End With
    End Sub

    Public Sub addFileContentsToBlobField(ByVal fName As String, ByVal fd As DAO.Field)
        Dim fileStream As FileStream = New FileStream(fName, FileMode.Open, FileAccess.Read)
        ' The bound is length minus one, so a 10-byte file gives indices 0 to 9 and an empty file
        ' gives a zero-length array.
        Dim byteArray(fileStream.Length - 1) As Byte
        fileStream.Read(byteArray, 0, byteArray.Length)
        fileStream.Close()
        addByteArrayToBlobField(fd, byteArray)
    End Sub

    Public Sub addByteArrayToBlobField(ByVal fd As DAO.Field, ByVal byteArray() As Byte)
        fd.AppendChunk(byteArray)
    End Sub

    Public Sub UpdateFileToBlobFieldInDatabase(ByRef asFileNameWhereModelResultIsStored As String, ByRef aTable As Recordset, ByRef asblobFieldName As String, ByRef asIndexFieldName As String, ByVal alIndexFieldValue As Integer, ByRef aclsErrorReport As clsErrorReport)
        Dim lclsErrorReport As New clsErrorReport
        With lclsErrorReport
            Call .PrepareMeAsLocalErrorReport(aclsErrorReport, "FileToBlobFieldInDatabase")
            On Error GoTo ErrorHandler
            ' Seek only works on a table-type recordset whose Index is set, so aTable must be
            ' opened on a table that has an index with this name.
            aTable.Index = asIndexFieldName
            aTable.Seek("=", alIndexFieldValue)
            ' When no row has the key, a new row is started and given the key; otherwise the found
            ' row is opened for editing. Either way the record must be in edit mode before the
            ' blob is written and Update commits it.
            If aTable.NoMatch Then
                aTable.AddNew()
                aTable.Fields(asIndexFieldName).Value = alIndexFieldValue
            Else
                aTable.Edit()
            End If
            Call ActuallyStoreBlobInTheField(asFileNameWhereModelResultIsStored, aTable, asblobFieldName)
            aTable.Update()
            If .ErrorID <> 0 Then GoTo ErrorHandler Else GoTo NoErrorHandler
        End With
ErrorHandler:
        With lclsErrorReport
            Call .SetMyErrorProperties(Err())
            aclsErrorReport = lclsErrorReport.Clone
            aclsErrorReport.DisplayErrorMessage()
        End With
        Exit Sub
NoErrorHandler:
        With aclsErrorReport
            .ErrorID = 0
            .ErrorDescription = ""
        End With
    End Sub

    ''' <summary>
    ''' Same as the Integer overload except that the key is matched and stored as a String.
    ''' </summary>
    Public Sub UpdateFileToBlobFieldInDatabase(ByRef asFileNameWhereModelResultIsStored As String, ByRef aTable As Recordset, ByRef asblobFieldName As String, ByRef asIndexFieldName As String, ByVal asIndexFieldValue As String, ByRef aclsErrorReport As clsErrorReport)
        Dim lclsErrorReport As New clsErrorReport
        With lclsErrorReport
            Call .PrepareMeAsLocalErrorReport(aclsErrorReport, "FileToBlobFieldInDatabase")
            On Error GoTo ErrorHandler
            aTable.Index = asIndexFieldName
            aTable.Seek("=", asIndexFieldValue)
            If aTable.NoMatch Then
                aTable.AddNew()
                aTable.Fields(asIndexFieldName).Value = asIndexFieldValue
            Else
                aTable.Edit()
            End If
            Call ActuallyStoreBlobInTheField(asFileNameWhereModelResultIsStored, aTable, asblobFieldName)
            aTable.Update()
            If .ErrorID <> 0 Then GoTo ErrorHandler Else GoTo NoErrorHandler
        End With
ErrorHandler:
        With lclsErrorReport
            Call .SetMyErrorProperties(Err())
            aclsErrorReport = lclsErrorReport.Clone
            aclsErrorReport.DisplayErrorMessage()
        End With
        Exit Sub
NoErrorHandler:
        With aclsErrorReport
            .ErrorID = 0
            .ErrorDescription = ""
        End With
    End Sub

    Public Sub ActuallyStoreBlobInTheField(ByRef asFileNameWhereModelResultIsStored As String, ByRef aTable As Recordset, ByRef asblobFieldName As String)
        ' From the passed in parameters, first get a reference to the blobfield contained in aTable, and then add the file that is in asFilename
        Dim blobToAddTo As Field
        ' The field is taken from the current record, which the caller has already placed in
        ' AddNew or Edit mode.
        blobToAddTo = aTable.Fields(asblobFieldName)
        addFileContentsToBlobField(asFileNameWhereModelResultIsStored, blobToAddTo)
    End Sub

    Public Sub ExtractBlobDirectlyToTextFile(ByRef adbDatabase As Database, ByVal tableName As String, ByVal blobfieldname As String, ByVal indexFieldName As String, ByVal indexValue As Integer, ByRef asFileName As String, ByRef abOk As Boolean)
        Dim LocalField As Field
        Dim lrecordset As Recordset
        Dim lsSQL As String

        ' Brackets allow table and field names with spaces. The numeric key goes in unquoted, so
        ' key 7 gives "... Where [TableIndexer] =7".
        lsSQL = "Select [" & blobfieldname & "] From [" & tableName & "] Where [" & indexFieldName & "] =" & indexValue

        lrecordset = adbDatabase.OpenRecordset(lsSQL)

        ' The blob is read from the first row the query returns.
        LocalField = lrecordset.Fields(blobfieldname)

        abOk = extractResultToFile(asFileName, LocalField)
    End Sub

    Public Sub ExtractBlobDirectlyToTextFile(ByRef adbDatabase As Database, ByVal tableName As String, ByVal blobfieldname As String, ByVal indexFieldName As String, ByVal indexValue As String, ByRef asFileName As String, ByRef abOk As Boolean)
        Dim LocalField As Field
        Dim lrecordset As Recordset
        Dim lsSQL As String

        ' The string key is quoted, and embedded single quotes are doubled, so ab'c becomes
        ' 'ab''c'.
        lsSQL = "Select [" & blobfieldname & "] From [" & tableName & "] Where [" & indexFieldName & "] ='" & Replace(indexValue, "'", "''") & "'"

        lrecordset = adbDatabase.OpenRecordset(lsSQL)

        LocalField = lrecordset.Fields(blobfieldname)

        abOk = extractResultToFile(asFileName, LocalField)
    End Sub

    Public Function extractResultToFile(ByRef fName As String, ByRef fd As DAO.Field) As Boolean
        ' returns ok, otherwise program crashes
        Dim byteArray() As Byte
        ' FileMode.Create replaces any existing file, and this happens before the blob is read.
        Dim fileStream As FileStream = New FileStream(fName, FileMode.Create, FileAccess.Write)
        byteArray = getBlobFieldAsRawByteArray(fd)
        ' From here on, errors in writing or closing are ignored, so the function returns True
        ' whenever the stream opened and the blob was read. Failures before this point go to the
        ' caller.
        On Error Resume Next
        fileStream.Write(byteArray, 0, byteArray.Length)
        fileStream.Close()
        extractResultToFile = True
    End Function

    Public Function getBlobFieldAsRawByteArray(ByRef fd As DAO.Field) As Byte()
        ' Reads from offset 0 for FieldSize bytes, which returns the field's whole contents in one
        ' array.
        Return fd.GetChunk(0, fd.FieldSize)
    End Function

End Module
