Imports DAO
Module modDatabaseUtilities
	
	Public Enum enmdbFieldType
		enmdbFieldType_dbBigInt = 16
		enmdbFieldType_dbBinary = 9
		enmdbFieldType_dbBoolean = 1
		enmdbFieldType_dbByte = 2
		enmdbFieldType_dbChar = 18
		enmdbFieldType_dbCurrency = 5
		enmdbFieldType_dbDate = 8
		enmdbFieldType_dbDecimal = 20
		enmdbFieldType_dbDouble = 7
		enmdbFieldType_dbFloat = 21
		enmdbFieldType_dbGUID = 15
		enmdbFieldType_dbInteger = 3
		enmdbFieldType_dbLong = 4
		enmdbFieldType_dbLongBinary = 11
		enmdbFieldType_dbMemo = 12
		enmdbFieldType_dbNumeric = 19
		enmdbFieldType_dbSingle = 6
		enmdbFieldType_dbText = 10
		enmdbFieldType_dbTime = 22
		enmdbFieldType_dbTimeStamp = 23
		enmdbFieldType_dbVarBinary = 17
	End Enum
	
	'Creates a new table with the structure and all of the contents of the old table
	Public Sub CopyTableStructureAndContentToANewTable(ByRef adbSADAFile As DAO.Database, ByRef asTableNameToBeCopied As String, ByRef asNewTableName As String, ByRef aclsErroReport As clsErrorReport)
		
		Dim lTableDef As DAO.TableDef
		Dim lintColumn As Integer
		
		'copy the table design
		lTableDef = adbSADAFile.TableDefs(asTableNameToBeCopied)
		CopyTableDef(lTableDef, adbSADAFile, asNewTableName)
		
		'copy the table data
		Dim rsOldTable As Recordset
		Dim rsNewTable As Recordset
		rsOldTable = adbSADAFile.OpenRecordset(asTableNameToBeCopied)
		rsNewTable = adbSADAFile.OpenRecordset(asNewTableName)
		
		' MoveLast on an empty recordset raises an error, so it only runs when there are rows.
		If Not rsOldTable.EOF Then
			rsOldTable.MoveLast()
			rsOldTable.MoveFirst()
		End If
		Do While Not rsOldTable.EOF
			rsNewTable.AddNew()
			For lintColumn = 0 To rsOldTable.Fields.Count - 1
				' Values are copied by column position, which relies on the new table keeping the
				' source field order.
				rsNewTable.Fields(lintColumn).Value = rsOldTable.Fields(lintColumn).Value
			Next 
			rsNewTable.Update()
			rsOldTable.MoveNext()
		Loop 
		
		rsNewTable.Close()
		rsOldTable.Close()
	End Sub
	

	Function CopyTableDef(ByVal SourceTableDef As TableDef, ByVal TargetDB As Database, ByVal TargetName As String) As Integer
		'
		' This function copies SourceTableDef to database TargetDB as TargetName
		'
		Dim tblDef As TableDef
		tblDef = TargetDB.CreateTableDef(TargetName)
		Dim FldDef, FldDefSrc As Field
		Dim IdxDef, IdxDefSrc As Index
		Dim pty, ptySrc As [Property]
		Dim i, j As Integer
		
		' Copy the table's properties
		On Error Resume Next

		For i = 0 To tblDef.Properties.Count - 1
			If tblDef.Properties.Item(i).Name <> "Name" Then
				' Properties are matched by position, not by name. Any that cannot be set, such as
				' read-only ones, are skipped silently under Resume Next.
				tblDef.Properties.Item(i).Value = SourceTableDef.Properties.Item(i).Value
			End If
		Next 
		On Error GoTo 0
		
		' Copy the table's fields
		For j = 0 To SourceTableDef.Fields.Count - 1
			FldDefSrc = SourceTableDef.Fields.Item(j)
			FldDef = tblDef.CreateField
			On Error Resume Next
			For i = 0 To FldDef.Properties.Count - 1
				' Field properties are also copied by position, and any failures are ignored. Each
				' field must be appended before the index loop, which reads its Type by name.
				FldDef.Properties.Item(i).Value = FldDefSrc.Properties.Item(i).Value
			Next 
			On Error GoTo 0
			tblDef.Fields.Append(FldDef)
		Next 
		
		' Copy the table's indexes
		For j = 0 To SourceTableDef.Indexes.Count - 1
			IdxDefSrc = SourceTableDef.Indexes.Item(j)
			' Foreign-key indexes are skipped, so the copy never has them.
			If Not IdxDefSrc.Foreign Then
				IdxDef = tblDef.CreateIndex
				On Error Resume Next
				For i = 0 To IdxDef.Properties.Count - 1
					IdxDef.Properties.Item(i).Value = IdxDefSrc.Properties.Item(i).Value
				Next 
				On Error GoTo 0
				For i = 0 To IdxDefSrc.Fields.Count - 1
					' Index columns are new field objects that take the type of the same-named
					' table field. An index naming a field that is not in the table raises an
					' error here.
					FldDef = tblDef.CreateField(IdxDefSrc.Fields(i).Name, tblDef.Fields.Item(IdxDefSrc.Fields(i).Name).Type)
					IdxDef.Fields.Append(FldDef)
				Next 
				tblDef.Indexes.Append(IdxDef)
			End If
		Next 
		
		' Append the stored table at the end of the list
		' so you won't get an error appending properties
		' that are automatically created when you append
		' the table
		TargetDB.TableDefs.Append(tblDef)
		
		' Copy properties created by the Jet database engine
		For j = tblDef.Properties.Count To SourceTableDef.Properties.Count - 1
			' Source properties at positions beyond the new table's property count are taken to be
			' engine-created ones. They can only be appended now, after the table has been
			' appended.
			ptySrc = SourceTableDef.Properties.Item(j)
			pty = tblDef.CreateProperty(ptySrc.Name, ptySrc.Type)
			pty.Value = ptySrc.Value
			tblDef.Properties.Append(pty)
		Next 
		
		' Copy properties created by the Jet database
		' engine for fields
		For i = 0 To tblDef.Fields.Count - 1
			FldDefSrc = SourceTableDef.Fields.Item(i)
			FldDef = tblDef.Fields.Item(i)
			For j = FldDef.Properties.Count To FldDefSrc.Properties.Count - 1
				ptySrc = FldDefSrc.Properties.Item(j)
				pty = FldDef.CreateProperty(ptySrc.Name, ptySrc.Type)
				pty.Value = ptySrc.Value
				FldDef.Properties.Append(pty)
			Next 
		Next 
		
		' Copy properties created by the Jet database
		' engine for indexes
		For i = 0 To tblDef.Indexes.Count - 1
			' Source indexes are looked up by name because the skipped foreign ones shift the
			' positions.
			IdxDefSrc = SourceTableDef.Indexes.Item(tblDef.Indexes.Item(i).Name)
			If Not IdxDefSrc.Foreign Then
				IdxDef = tblDef.Indexes.Item(i)
				For j = IdxDef.Properties.Count To IdxDefSrc.Properties.Count - 1
					ptySrc = IdxDefSrc.Properties.Item(j)
					pty = IdxDef.CreateProperty(ptySrc.Name, ptySrc.Type)
					pty.Value = ptySrc.Value
					IdxDef.Properties.Append(pty)
				Next 
			End If
		Next 
		
		' True becomes -1 in the Integer result.
		CopyTableDef = True
		
	End Function
	
	' Tests if the field exists in the table
	Public Function bFieldExists(ByRef tbl As TableDef, ByRef strfieldname As String) As Boolean
		
		Dim itm As Field
		On Error Resume Next
		
		If tbl Is Nothing Then
			bFieldExists = False
			Exit Function
		End If
		itm = tbl.Fields(strfieldname)
		' A missing field raises an error that Resume Next swallows, leaving itm as Nothing, so
		' the result is False.
		bFieldExists = Not (itm Is Nothing)
		itm = Nothing
	End Function
	
	' Tests if the table exists in the database
	Public Function bTableExists(ByRef db As DAO.Database, ByRef strtablename As String) As Boolean
		
		Dim tbl As TableDef
		
		On Error GoTo ErrorHandler
		
		For Each tbl In db.TableDefs
			' The match ignores case and surrounding spaces, and brackets are removed from the
			' requested name.
			If Trim(LCase(tbl.Name)) = Trim(LCase(RemoveBrackets(strtablename, True))) Then
				bTableExists = True
				GoTo ExitFunction
			End If
		Next tbl
		
		bTableExists = False
		
ExitFunction:
		tbl = Nothing
		Exit Function
		
ErrorHandler: 
		Call TELVIMEXErrorHandler("Modules\modDatabaseUtilities.bas", "bTableExists", Err.Description, Err.Number, Erl(), True, False)
		bTableExists = False
		
	End Function
End Module
