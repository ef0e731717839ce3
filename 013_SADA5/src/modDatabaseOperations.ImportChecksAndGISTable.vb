' Validates user-supplied import data for a DAO database and keeps a "GIS Table" of map layer
' settings in step with an in-memory layer collection. The date, name and header checks work only
' on strings. CheckImportFileHeaders runs every header through the same naming rule check, and the
' strip routine removes the characters that check rejects. CheckPrimaryColumnsOfAnAccessDataSet
' reads an already imported dataset row by row against per-column requirement objects.
' ConstructGISTable must have built the table and its "TableIndexer" index before UpdateGISTable
' can open it, Seek on it and write back the autonumbers it assigns.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module modDatabaseOperations
	
	''' <summary>
	''' Accepts only month/day/year text with exactly two slashes and a year of at least four
	''' characters. For example, "3/15/2004" splits into "3", "15" and "2004" and passes.
	''' "15/3/2004" fails because the month is 15, and "3/15/04" fails on the year length even
	''' though IsDate accepts it.
	''' </summary>
	Public Function ValidSADADate(ByRef asDateCandidate As String) As Boolean
		
		Dim liFirstSlashLocation(2) As Integer
		Dim liResultingLen As Integer
		Dim liSecondSlashLocation As Integer
		Dim liDStart As Integer
		Dim liPosition As Integer
		Dim lsCounter As String
		
		Dim lsDay As String
		Dim lsYear As String
		Dim lsMonth As String
		
		Dim lsRightPortion As String
		Dim lsMidPortion As String
		Dim lsLeftPortion As String
		
		Dim llMonth As Integer
		Dim llDay As Integer
		Dim llYear As Integer
		
		Dim llDigit As Integer
		Dim lbEof As Boolean
		Dim lbOkay As Boolean
		Dim llData As Integer
		
		Dim llDataColumn As Integer
		
		ValidSADADate = False
		
		' IsDate depends on the current culture, so this is only a first filter; the slash parsing
		' below applies the fixed month/day/year layout.
		If Not IsDate(asDateCandidate) Then Exit Function
		
		liResultingLen = Len(asDateCandidate)
		
		liSecondSlashLocation = 0
		
		' Records the positions of the first two slashes in elements 1 and 2, so element 0 is
		' never used. A third slash raises the count to 3 and stops the scan, and the check after
		' the loop then rejects the text.
		For llData = 1 To liResultingLen
			
			If Mid(asDateCandidate, llData, 1) = "/" Then
				
				liSecondSlashLocation = liSecondSlashLocation + 1
				
				If liSecondSlashLocation > 2 Then Exit For
				
				liFirstSlashLocation(liSecondSlashLocation) = llData
				
			End If
			
		Next llData
		
		If liSecondSlashLocation <> 2 Then Exit Function
		
		' In "3/15/2004" the slashes are at 2 and 5: the left part is 1 character, the middle is
		' 5-2-1=2 characters, and the right part is 9-5=4 characters.
		lsLeftPortion = Left(asDateCandidate, liFirstSlashLocation(1) - 1)
		lsMidPortion = Mid(asDateCandidate, liFirstSlashLocation(1) + 1, liFirstSlashLocation(2) - liFirstSlashLocation(1) - 1)
		lsRightPortion = Right(asDateCandidate, liResultingLen - liFirstSlashLocation(2))
		
		If lsLeftPortion = "" Or lsMidPortion = "" Or lsRightPortion = "" Then Exit Function
		
		If Len(lsRightPortion) < 4 Then Exit Function
		
		If Not IsNumeric(lsLeftPortion) Or Not IsNumeric(lsMidPortion) Or Not IsNumeric(lsRightPortion) Then Exit Function
		
		llMonth = CInt(lsLeftPortion)
		llDay = CInt(lsMidPortion)
		llYear = CInt(lsRightPortion)
		
		If llMonth < 1 Or llMonth > 12 Then Exit Function
		
		' Day is only range-checked against 31, not against the month's real length.
		If llDay < 1 Or llDay > 31 Then Exit Function
		
		If llYear < 0 Then Exit Function
		
		ValidSADADate = True
		
	End Function
	
	
	
	''' <summary>
	''' Returns False at the first broken rule: empty, longer than 64 characters, a leading space,
	''' or any of . * ! ` [ ] " or a control code 0 to 31. A message box names the problem only when
	''' abReportErrorsToUser is True; otherwise the failure is silent.
	''' </summary>
	Public Function CheckAccessObjectNamingRulesForFieldsTablesEtc(ByRef asNameToCheck As String, ByRef abReportErrorsToUser As Boolean) As Boolean
		
		Dim liPosition As Integer
		Dim lsTempChar As String
		
		CheckAccessObjectNamingRulesForFieldsTablesEtc = False
		
		If asNameToCheck = "" Then
			
			If abReportErrorsToUser = True Then
				
				MsgBox("Names cannot be null.")
				
			End If
			
			Exit Function
			
		End If
		
		
		If Len(asNameToCheck) > 64 Then
			
			If abReportErrorsToUser = True Then
				
				MsgBox("Header names must be less than 65 characters long.  This violation occured with " & asNameToCheck & ".")
				
			End If
			
			Exit Function
			
		End If
		
		If Left(asNameToCheck, 1) = " " Then
			
			If abReportErrorsToUser = True Then
				
				MsgBox("The first element cannot be a space.  Error was in " & asNameToCheck & ".")
				
			End If
			
			Exit Function
			
		End If
		
		For liPosition = 1 To Len(asNameToCheck)
			
			lsTempChar = Mid(asNameToCheck, liPosition, 1)
			
			' And binds tighter than Or in VB, so the two Asc comparisons form one
			' control-character range test.
			If lsTempChar = "." Or lsTempChar = "*" Or lsTempChar = "!" Or lsTempChar = "`" Or lsTempChar = "[" Or lsTempChar = "]" Or lsTempChar = """" Or Asc(lsTempChar) >= 0 And Asc(lsTempChar) <= 31 Then
				
				If abReportErrorsToUser = True Then
					
					MsgBox("Names may not include periods (.), asterisks(*),exclamation points (!), quotation marks ("" and accent grave (`) or brackets ([]). Error was in " & asNameToCheck & ".")
					
				End If
				
				Exit Function
				
			End If
			
		Next liPosition
		
		CheckAccessObjectNamingRulesForFieldsTablesEtc = True
		
	End Function
	
	''' <summary>
	''' Returns the trimmed name with every character rejected by
	''' CheckAccessObjectNamingRulesForFieldsTablesEtc removed, cut to 64 characters. Returns ""
	''' when the trimmed input is empty.
	''' </summary>
	Public Function StripOffIllegalCharactersForMicrosoftAccessObjectNames(ByRef asName As String) As String
		
		Dim liPosition As Integer
		Dim lbStringModified As Boolean
		Dim lsTempChar As String
		
		Dim lsName As String
		
		StripOffIllegalCharactersForMicrosoftAccessObjectNames = ""
		
		lsName = Trim(asName)
		
		If lsName = "" Then Exit Function
		
		lbStringModified = False
		
		' Each pass removes only the first illegal character found and then rescans from the
		' start, because the string just got shorter. The loop ends after a pass that finds
		' nothing to remove. For example, "a.b*c" becomes "ab*c" on the first pass, "abc" on the
		' second, and the third pass changes nothing.
		Do While (lbStringModified = False)
			
			lbStringModified = True
			
			For liPosition = 1 To Len(lsName)
				
				lsTempChar = Mid(lsName, liPosition, 1)
				
				If lsTempChar = "." Or lsTempChar = "*" Or lsTempChar = "!" Or lsTempChar = "`" Or lsTempChar = "[" Or lsTempChar = "]" Or lsTempChar = """" Or Asc(lsTempChar) >= 0 And Asc(lsTempChar) <= 31 Then
					
					' Joins the text before and after position liPosition, dropping that one
					' character.
					lsName = (Left(lsName, liPosition - 1)) & (Right(lsName, Len(lsName) - liPosition))
					
					lbStringModified = False
					
					Exit For
					
				End If
				
			Next liPosition
			
		Loop 
		
		lsName = Left(lsName, 64)
		
		StripOffIllegalCharactersForMicrosoftAccessObjectNames = lsName
		
	End Function
	
	
	''' <summary>
	''' Treats the array as 1-based, so element 0 is never examined. Headers are trimmed in place,
	''' so the caller gets the trimmed names back. abOk stays False unless every header passes.
	''' </summary>
	Public Sub CheckImportFileHeaders(ByRef asHeaderName() As String, ByRef abOk As Boolean)
		
		Dim i As Integer
		Dim llData As Integer
		
		Dim lbThrowAway As Boolean
		
		abOk = False
		
		For llData = 1 To UBound(asHeaderName)
			
			asHeaderName(llData) = Trim(asHeaderName(llData))
			
			' Passing True makes the naming check show its own message, so this routine adds no
			' message for that failure.
			lbThrowAway = True
			
			If CheckAccessObjectNamingRulesForFieldsTablesEtc(asHeaderName(llData), lbThrowAway) = False Then
				
				Exit Sub
				
			End If
			
			' These three names are compared case-sensitively, so a header such as "tableindexer"
			' is not rejected here.
			If asHeaderName(llData) = "TableIndexer" Then
				
				MsgBox("You may not include the field TableIndexer as input. This is the name of a SADA controlled field.")
				
				Exit Sub
				
			ElseIf asHeaderName(llData) = "ChemicalID" Then 
				
				MsgBox("You may not include the field ChemicalID as input. This is the name of a SADA controlled field.")
				
				Exit Sub
				
			ElseIf asHeaderName(llData) = "DuplicateID" Then 
				
				MsgBox("You may not include the field DuplicateID as input. This is the name of a SADA controlled field.")
				
				Exit Sub
				
			End If
			
			' Compares each header only with the earlier ones, ignoring case, so "Depth" in column
			' 4 and "DEPTH" in column 2 are reported as columns 4 and 2.
			For i = 1 To llData - 1
				
				
				If UCase(asHeaderName(llData)) = UCase(asHeaderName(i)) Then
					
					MsgBox("Field names must be unique.  Columns " & llData & " and " & i & " both have the name " & asHeaderName(llData))
					
					Exit Sub
					
				End If
				
			Next i
			
		Next llData
		
		
		abOk = True
		
	End Sub
	
	''' <summary>
	''' Checks every row of the table or query asDataSetName. alPrimaryDataColumn(n) holds a 1-based
	''' field position, with -1 meaning the column is unmapped. The value is checked against the
	''' requirement object stored under the key CStr(n). Stops at the first Null or failing value
	''' with abOk False.
	''' </summary>
	Public Sub CheckPrimaryColumnsOfAnAccessDataSet(ByRef acolDataRequirements As colDataRequirements, ByRef adbSADAFile As DAO.Database, ByRef asDataSetName As String, ByRef alPrimaryDataColumn() As Integer, ByRef asColumnNames() As String, ByRef alNumberOfDataImportColumns As Integer, ByRef abOk As Boolean)
		
		Dim i As Integer
        Dim llColumn As Integer

		Dim lRequirements As clsDataRequirementsClass
		
		Dim lDataBaseConstants As New clsDataManagmentConstants
		
		Dim lsMessage As String
		
		abOk = False


		
		Dim lrecTemp As DAO.Recordset
		
		
		lrecTemp = adbSADAFile.OpenRecordset(asDataSetName)
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		lrecTemp.MoveFirst()
		
		While Not lrecTemp.EOF
			
			For llColumn = 0 To UBound(alPrimaryDataColumn)
				
				If alPrimaryDataColumn(llColumn) <> -1 Then
					
					' The field position is 1-based while Fields() is 0-based. For example,
					' alPrimaryDataColumn(0)=3 reads Fields(2) and checks it against requirement
					' "0".
					If Not IsDBNull(lrecTemp.Fields(alPrimaryDataColumn(llColumn) - 1).Value) Then
						
						lRequirements = acolDataRequirements.Item(CStr(llColumn))
						With lRequirements
                            ' ValuePassesRequirements reports through lsMessage; an empty message
                            ' is treated as a pass.
                            .ValuePassesRequirements(lrecTemp.Fields(alPrimaryDataColumn(llColumn) - 1).Value, lsMessage)
							abOk = (lsMessage = "")
						End With
						
					Else
						
						' A Null in a mapped column fails the whole dataset.
						abOk = False
						
					End If
					
					If Not abOk = True Then
						lrecTemp.Close()
						Exit Sub
					End If
					
				End If
				
			Next llColumn
			
			lrecTemp.MoveNext()
			
		End While
		
		lrecTemp.Close()
		
		abOk = True
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


    End Sub

    ''' <summary>
    ''' Builds the table from scratch, so any stored layers are lost. The primary index must keep
    ''' the name "TableIndexer" because UpdateGISTable selects it by that name for Seek.
    ''' </summary>
    Public Sub ConstructGISTable(ByRef aWorkingBase As DAO.Database, ByRef abOk As Boolean)

        Dim lTableDef As DAO.TableDef
        Dim lField As DAO.Field
        Dim lIndex As DAO.Index

        Dim lGISInternals As New clsGISInternal

        abOk = False

        'If a previous GIS table exists, delete it
        On Error Resume Next
        aWorkingBase.TableDefs.Delete("GIS Table")
        On Error GoTo 0

        lTableDef = aWorkingBase.CreateTableDef("GIS Table")

        lField = lTableDef.CreateField("FileName", DAO.DataTypeEnum.dbText)
        lField.AllowZeroLength = True
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("GISLayerType", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("MaximumExtentX", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("MaximumExtentY", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("MinimumExtentX", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("MinimumExtentY", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("CheckBoxIndex", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("DrawWidth", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("LayerColor", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("ShowLayer", DAO.DataTypeEnum.dbBoolean)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("Selected", DAO.DataTypeEnum.dbBoolean)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("UpperLeftX", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("UpperLeftY", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("DimensionX", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("DimensionY", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("PinColor", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("PinDownX", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("PinDownY", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("Rotation", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("ShowPin", DAO.DataTypeEnum.dbBoolean)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("TheFile", DAO.DataTypeEnum.dbLongBinary)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("PhotoTransparency", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)

        'Add the autoincrementing index.
        lField = lTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        ' The autonumber gives each layer row a key, which UpdateGISTable copies back into the
        ' layer object.
        lField.Attributes = DAO.FieldAttributeEnum.dbAutoIncrField
        lTableDef.Fields.Append(lField)

        lIndex = lTableDef.CreateIndex("TableIndexer")
        lIndex.Primary = True
        lIndex.Unique = True
        ' An index field is defined by name only; this object is not appended to the table's
        ' fields.
        lField = lTableDef.CreateField("TableIndexer")
        lIndex.Fields.Append(lField)

        lTableDef.Indexes.Append(lIndex)

        ' Nothing is saved to the database until the finished definition is appended here.
        aWorkingBase.TableDefs.Append(lTableDef)

        abOk = True

    End Sub

    ''' <summary>
    ''' Brings the table in line with acolGISInternals in two passes. Rows whose TableIndexer no
    ''' item holds are deleted. Each item is then added or edited, and new rows get their autonumber
    ''' written back into MyIndexInSADAFileTable.
    ''' </summary>
    Public Sub UpdateGISTable(ByRef aWorkingBase As DAO.Database, ByRef acolGISInternals As colGISInternals, ByRef abOk As Boolean)

        Dim lField As DAO.Field
        Dim lRecordset As DAO.Recordset
        Dim lIndex As DAO.Index

        Dim fieldLimit As Integer

        Dim llCurField As Integer

        Dim lInternals As New clsGISInternal

        Dim lbAdding As Boolean
        Dim lbStillThere As Boolean

        Dim llIndexValue As Integer

        abOk = False

        lRecordset = aWorkingBase.OpenRecordset("GIS Table")
        ' Selecting the index is what lets Seek look up rows by TableIndexer below.
        lRecordset.Index = "TableIndexer"

        'Delete records in the table whose table indexer value is not represented in acolGISInternals.
        'Items without a table indexer are added as new records; the others are updated.

        llCurField = 0

        ' Skips the delete pass on an empty table so MoveFirst is not called with no current
        ' record.
        If lRecordset.RecordCount > 0 Then

            lRecordset.MoveFirst()

            Do While lRecordset.EOF = False

                llIndexValue = lRecordset.Fields("TableIndexer").Value

                lbStillThere = False
                ' Linear scan of the collection for each row, so the cost grows with rows times
                ' layers.
                For Each lInternals In acolGISInternals
                    If lInternals.MyIndexInSADAFileTable = llIndexValue Then
                        lbStillThere = True
                        Exit For
                    End If
                Next lInternals

                If lbStillThere = False Then
                    lRecordset.Delete()
                End If


                lRecordset.MoveNext()

            Loop

        End If

        For Each lInternals In acolGISInternals

            lbAdding = False
            ' Zero marks a layer that has never been saved, so it gets a new row.
            If lInternals.MyIndexInSADAFileTable = 0 Then 'Add this record to the table
                lRecordset.AddNew()
                lbAdding = True

                ' The file blob is stored only when a row is created, and not for layers whose
                ' type equals SADAResult. Edited rows keep whatever file they already hold.
                If lInternals.GISLayerType <> lInternals.SADAResult Then
                    ActuallyStoreBlobInTheField(lInternals.MyTemporaryFileName, lRecordset, "TheFile")
                End If

            Else

                lRecordset.Seek("=", lInternals.MyIndexInSADAFileTable)

                ' A layer whose saved key no longer exists in the table is written as a new row
                ' and receives a fresh key.
                If lRecordset.NoMatch = True Then 'record is deleted in the system (SOMETHING WRONG HAPPENED)
                    lbAdding = True
                    lRecordset.AddNew()

                    If lInternals.GISLayerType <> lInternals.SADAResult Then
                        ActuallyStoreBlobInTheField(lInternals.MyTemporaryFileName, lRecordset, "TheFile")
                    End If
                Else
                    lRecordset.Edit()
                End If
            End If

            'Adding values to record lRecordsets to reflect GIS table table
            lRecordset.Fields("FileName").Value = lInternals.FileName
            lRecordset.Fields("MaximumExtentX").Value = lInternals.MaximumExtent.X
            lRecordset.Fields("GISLayerType").Value = lInternals.GISLayerType
            lRecordset.Fields("MaximumExtentY").Value = lInternals.MaximumExtent.Y
            lRecordset.Fields("MinimumExtentX").Value = lInternals.MinimumExtent.X
            lRecordset.Fields("MinimumExtentY").Value = lInternals.MinimumExtent.Y
            lRecordset.Fields("CheckBoxIndex").Value = lInternals.Index
            lRecordset.Fields("DrawWidth").Value = lInternals.DrawWidth
            ' Colors are stored as their 32-bit ARGB integer values.
            lRecordset.Fields("LayerColor").Value = lInternals.LayerColor.ToArgb
            lRecordset.Fields("ShowLayer").Value = lInternals.ShowLayer
            lRecordset.Fields("Selected").Value = lInternals.Selected
            lRecordset.Fields("UpperLeftX").Value = lInternals.OrthoQuadData.CoordinateOfPictureUpperLeft.X
            lRecordset.Fields("UpperLeftY").Value = lInternals.OrthoQuadData.CoordinateOfPictureUpperLeft.Y
            lRecordset.Fields("DimensionX").Value = lInternals.OrthoQuadData.Dimension.X
            lRecordset.Fields("DimensionY").Value = lInternals.OrthoQuadData.Dimension.Y
            lRecordset.Fields("PinColor").Value = lInternals.OrthoQuadData.PinColor.ToArgb
            lRecordset.Fields("PinDownX").Value = lInternals.OrthoQuadData.PinDownLocation.X
            lRecordset.Fields("PinDownY").Value = lInternals.OrthoQuadData.PinDownLocation.Y
            lRecordset.Fields("Rotation").Value = lInternals.OrthoQuadData.Rotation
            lRecordset.Fields("ShowPin").Value = lInternals.OrthoQuadData.ShowPin
            lRecordset.Fields("PhotoTransparency").Value = lInternals.OrthoQuadData.RawTransparency


            lRecordset.Update()

            ' With the TableIndexer index active, MoveLast reaches the highest key. This relies on
            ' the row just added having the largest autonumber, and reading the key back lets
            ' later calls edit that row instead of adding it again.
            If lbAdding = True Then
                lRecordset.MoveLast()
                lInternals.MyIndexInSADAFileTable = lRecordset.Fields("TableIndexer").Value
            End If

        Next

        lRecordset.Close()

        abOk = True

    End Sub

End Module
