Option Strict Off
Option Explicit On
Module modCommonDatabase
	
	Public Function FieldLocationGivenFieldName(ByRef arsRecordSet As DAO.Recordset, ByRef asFieldName As String) As Integer
		
		'Returns the zero based position of the named field, -1 if it is not found
		Dim lLocation As Integer
		Dim l As Integer
		
		lLocation = -1
		For l = 0 To arsRecordSet.Fields.Count - 1
			If arsRecordSet.Fields(l).Name = asFieldName Then
				lLocation = l
				Exit For
			End If
		Next l
		
		FieldLocationGivenFieldName = lLocation
	End Function
	
	''' <summary>
	''' Counts by walking every record, so the cost grows with the size of the recordset. The
	''' pointer is left on the first record, and Nothing gives 0.
	''' </summary>
	Public Function SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(ByRef arsTheRecordSet As DAO.Recordset) As Integer
		
		If (arsTheRecordSet Is Nothing) = False Then
			'The case that there are records in the recordset
			Dim lNewRecordCount As Integer
			
			'The following statement gets the actual recordcount directly from the database
			' instead of based on the existing records.
			Err.Clear()
			On Error Resume Next
			arsTheRecordSet.MoveFirst()
			Select Case Err.Number
				' 3021 means there is no current record, so the recordset is empty and the count
				' is still 0.
				Case 3021
					SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord = lNewRecordCount
					Exit Function
				' Other errors are only written to the debug output; counting still goes ahead.
				Case Is > 0
					System.Diagnostics.Debug.Print("Error in modCommonFunctions.SureWayOfGettingRecordCount: " & Err.Number)
			End Select
			Do Until arsTheRecordSet.EOF = True
				lNewRecordCount = lNewRecordCount + 1
				arsTheRecordSet.MoveNext()
			Loop 
			
			' Moving back to the first record is what the caller relies on after the count.
			arsTheRecordSet.MoveFirst()
			If Err.Number > 0 Then
				If Err.Number = 3021 Then
					'No current record, so the count is zero
					lNewRecordCount = 0
				Else
					'Something else happened and it is big so count is not known
					lNewRecordCount = -1
				End If
				Err.Clear()
			End If
			SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord = lNewRecordCount
		Else
			SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord = 0
		End If
	End Function
	
	''' <summary>
	''' Only 1 and 3 are ever set here. Any ending other than ".mdb", including a name shorter than
	''' four characters, is treated as text.
	''' </summary>
	Public Sub DetermineImportFileType(ByRef asImportFile As String, ByRef alFileType As Integer)
		
		'alFileType = database file
		'           = 0 Unknown (not really used other than for error checking)
		'           = 1 Microsoft Access Database file (*.mdb)
		'           = 2 Microsoft Excel Worksheet (*.xls)
		'           = 3 Microsoft Text (*.txt or *.csv) delineated by tabs or commas
		'           = 4 Lotus 123 Worksheet (*.wk1)
		'The type is taken from the last 4 characters in asImportFile
		
		alFileType = 0
		On Error Resume Next
		
		Dim sFileExt As String
		sFileExt = Right(asImportFile, 4)
		Select Case sFileExt
			Case ".csv", ".txt"
				alFileType = 3
			Case ".mdb"
				alFileType = 1
			Case Else
				'If it isn't one of the above then assume a text file
				alFileType = 3
		End Select
	End Sub
	
	
End Module
