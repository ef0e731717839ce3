' Small DAO helpers that inspect and change a database at run time. They check whether a table or
' a field exists, add a missing field, delete the rows whose chosen field is Null, and escape
' single quotes for SQL literals. AddFieldtoTableIfNotThere calls bTableExists and then
' bFieldExists before it appends anything. bTableExists relies on RemoveBrackets from modUtilities
' so that bracketed names still match. No state is kept here; each call works only on the Database
' or TableDef passed in.
Option Strict Off
Option Explicit On
Module modDBUtilities
    
    ''' <summary>
    ''' Mirrors DAO's DataTypeEnum one to one, so a member passed to AddFieldtoTableIfNotThere
    ''' reaches CreateField as the matching DAO type code.
    ''' </summary>
    Public Enum enmdbFieldType
        enmdbFieldType_dbBigInt = DAO.DataTypeEnum.dbBigInt
        enmdbFieldType_dbBinary = DAO.DataTypeEnum.dbBinary
        enmdbFieldType_dbBoolean = DAO.DataTypeEnum.dbBoolean
        enmdbFieldType_dbByte = DAO.DataTypeEnum.dbByte
        enmdbFieldType_dbChar = DAO.DataTypeEnum.dbChar
        enmdbFieldType_dbCurrency = DAO.DataTypeEnum.dbCurrency
        enmdbFieldType_dbDate = DAO.DataTypeEnum.dbDate
        enmdbFieldType_dbDecimal = DAO.DataTypeEnum.dbDecimal
        enmdbFieldType_dbDouble = DAO.DataTypeEnum.dbDouble
        enmdbFieldType_dbFloat = DAO.DataTypeEnum.dbFloat
        enmdbFieldType_dbGUID = DAO.DataTypeEnum.dbGUID
        enmdbFieldType_dbInteger = DAO.DataTypeEnum.dbInteger
        enmdbFieldType_dbLong = DAO.DataTypeEnum.dbLong
        enmdbFieldType_dbLongBinary = DAO.DataTypeEnum.dbLongBinary
        enmdbFieldType_dbMemo = DAO.DataTypeEnum.dbMemo
        enmdbFieldType_dbNumeric = DAO.DataTypeEnum.dbNumeric
        enmdbFieldType_dbSingle = DAO.DataTypeEnum.dbSingle
        enmdbFieldType_dbText = DAO.DataTypeEnum.dbText
        enmdbFieldType_dbTime = DAO.DataTypeEnum.dbTime
        enmdbFieldType_dbTimeStamp = DAO.DataTypeEnum.dbTimeStamp
        enmdbFieldType_dbVarBinary = DAO.DataTypeEnum.dbVarBinary
    End Enum

    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a quoted SQL literal; for example,
    ''' it's becomes it''s, and all other characters pass through unchanged.
    ''' </summary>
    Public Function escapeCharsInStringForDB(ByRef strStringToEscape As String) As String
        escapeCharsInStringForDB = Replace(strStringToEscape, "'", "''")
    End Function
    ''' <summary>
    ''' Adds the field only when the table exists and does not already have it. A missing table or
    ''' an existing field ends the call quietly, with no error raised and nothing changed.
    ''' </summary>
    Public Sub AddFieldtoTableIfNotThere(ByRef db As DAO.Database, ByRef strtablename As String, ByRef strFieldNametoAddIfNotThere As String, ByRef FieldType As enmdbFieldType, Optional ByRef FieldDefaultValue As Object = Nothing)
        Dim tbl As DAO.TableDef
        Dim fld As DAO.Field
        Dim rs As DAO.Recordset
        If bTableExists(db, strtablename) Then
            tbl = db.TableDefs(strtablename)
            If bFieldExists(tbl, strFieldNametoAddIfNotThere) Then
                Exit Sub
            Else
                'add the field to the table
                'It doesn't exist yet
                'Create and add fields
                fld = tbl.CreateField(strFieldNametoAddIfNotThere, FieldType)
                With fld
                    ' The default value is set only when the caller supplied one; otherwise the
                    ' field is created without a default.
                    If Not IsNothing(FieldDefaultValue) Then
                        .DefaultValue = FieldDefaultValue
                    End If
                    ' Appending to the TableDef's Fields collection writes the new column into the
                    ' database. Refresh then re-reads the collection so that later lookups such as
                    ' bFieldExists can see it.
                    tbl.Fields.Append(fld)
                    tbl.Fields.Refresh()
                End With
            End If
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Looks the name up directly in the Fields collection. When the name is absent the lookup
    ''' raises, Resume Next skips it, fld stays Nothing and the result is False. A Nothing table
    ''' also gives False.
    ''' </summary>
    Public Function bFieldExists(ByRef tbl As DAO.TableDef, ByRef strfieldname As String) As Boolean
        Dim fld As DAO.Field
        If tbl Is Nothing Then
            bFieldExists = False
            Exit Function
        End If
        On Error Resume Next
        fld = tbl.Fields(strfieldname)
        bFieldExists = Not fld Is Nothing
        fld = Nothing
    End Function
    Public Function DeleteAllRecordsfromTableWithaGivenFieldNull(ByRef db As DAO.Database, ByRef strtablename As String, ByRef strFieldNametoCheckforNull As String) As Integer
        'this function checks a table in a database for records that have a Null field value
        'in a specified Field.  If the Specified Field is Null, the record gets deleted.
        'The function returns the number of records deleted.
        If db Is Nothing Then Exit Function
        ' When db is Nothing the early exit above leaves the result at its default, so the caller
        ' gets 0 deleted records.
        Dim lngNumRecsDeleted As Integer
        lngNumRecsDeleted = 0
        Dim rs As DAO.Recordset
        Dim strSQL As String
        ' The table name is wrapped in brackets so that names containing spaces still form valid
        ' SQL.
        strSQL = "Select * from [" & strtablename & "]"
        rs = db.OpenRecordset(strSQL)
        Dim vntFieldValue As Object
        With rs
            ' Walks every row once, starting from the first. After Delete the removed row stays
            ' current until MoveNext, so moving on works the same way whether or not a row was
            ' deleted.
            Do While Not .EOF
                'On error Resume next is important here.
                'The program may bomb out when checking
                'a field.
                On Error Resume Next
                vntFieldValue = .Fields(strFieldNametoCheckforNull).Value
                If IsDBNull(vntFieldValue) Then
                    rs.Delete()
                    lngNumRecsDeleted = lngNumRecsDeleted + 1
                End If
                ' MoveNext is skipped once EOF is reached; together with the loop test, this ends
                ' the scan.
                If Not .EOF Then .MoveNext()
                ' Error trapping is switched off again at the end of each pass, so ignored errors
                ' are confined to the single row being checked.
                On Error GoTo 0
            Loop
        End With
        rs.Close()
        DeleteAllRecordsfromTableWithaGivenFieldNull = lngNumRecsDeleted
    End Function
    Public Function bTableExists(ByRef db As DAO.Database, ByRef strtablename As String) As Boolean
        'this function returns True if the table is in the provided database object,
        'otherwise False.
        Dim tbl As DAO.TableDef
        Dim strHoldName As String
        On Error GoTo PROC_ERR
        ' Scans TableDefs instead of indexing by name. Both names are lower-cased and trimmed, and
        ' the caller's name also has its brackets removed, so [Orders], " orders" and ORDERS all
        ' match a table named Orders.
        For Each tbl In db.TableDefs
            If Trim(LCase(tbl.Name)) = Trim(LCase(RemoveBrackets(strtablename, True))) Then
                bTableExists = True
                Exit Function
            End If
        Next
        bTableExists = False
PROC_EXIT:
        Exit Function
' Any error raised while enumerating is logged through logError, and control then leaves through
' PROC_EXIT, so the function returns False.
PROC_ERR:
        Dim strProcName As String
        strProcName = "Error in modDDBUtilities.bTableExists"
        Call logError(strProcName, Err.Description, Err.Number, Erl(), True)
        Resume PROC_EXIT
    End Function

End Module
