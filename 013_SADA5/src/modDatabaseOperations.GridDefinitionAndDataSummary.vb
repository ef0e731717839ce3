Option Strict Off
Option Explicit On
Imports DAO
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.Compatibility
Partial Module modDatabaseOperations
	
	Public Sub ReadGridDefinitionTable(ByRef aWorkingBase As Database, ByRef asGridTableName As String, ByRef aclsGridDefinition As clsGridDefinition, ByRef abOk As Boolean)
		'This routine reads the grid definition table and returns
		'the minimum X and Y values as well as the grid spacing etc.
		Dim GridDefRecordSet As Recordset
		'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
		
		On Error Resume Next
		
		'Obtain the recordset...
		GridDefRecordSet = aWorkingBase.OpenRecordset(asGridTableName)
		
		' Only error 3078, table not found, leads to building the table; any other error is passed
		' over under Resume Next.
		If Err.Number = 3078 Then
			'The table can't be found, so ...
			'Call the construct table module using the numeric type index...
			Call ConstructGridDefinitionTable(aWorkingBase, asGridTableName, abOk, Nothing, Nothing)
			Err.Clear()
			' The first open failed, so the recordset is opened again once the table exists.
			GridDefRecordSet = aWorkingBase.OpenRecordset(asGridTableName)
		End If
		
		' Seek needs a table-type recordset with an index; keys 1 to 6 hold X origin, Y origin, X
		' size, Y size, X count and Y count, in that order.
		GridDefRecordSet.Index = "TableIndexer"
		GridDefRecordSet.Seek("=", 1)
		aclsGridDefinition.Xbegin = GridDefRecordSet.Fields("Value").Value
		
		'Find the Y minimum value...
		GridDefRecordSet.Seek("=", 2)
		aclsGridDefinition.Ybegin = GridDefRecordSet.Fields("Value").Value
		
		'Find the grid cell size..
		GridDefRecordSet.Seek("=", 3)
		aclsGridDefinition.XSize = GridDefRecordSet.Fields("Value").Value
		
		'Find the Y cell size..
		GridDefRecordSet.Seek("=", 4)
		aclsGridDefinition.YSize = GridDefRecordSet.Fields("Value").Value
		
		'Find the number of X values...
		GridDefRecordSet.Seek("=", 5)
		aclsGridDefinition.NumberOfX = GridDefRecordSet.Fields("Value").Value
		
		'Find the number of Y values...
		GridDefRecordSet.Seek("=", 6)
		aclsGridDefinition.NumberOfY = GridDefRecordSet.Fields("Value").Value
		
		'Set the ok flag that everything read in correctly..
		abOk = (Err.Number = 0)
		GridDefRecordSet.Close()
	End Sub
	
	Sub SaveDataSummary(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsSADAConstants As clsSADAConstants)
		Dim i As Integer
		Dim DataSummaryRecordset As Recordset
		'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
		'Shut SADA down if Err Object = 3251 i.e. SADAFile cannot be opened because of locking or read-only problems
		On Error GoTo ErrHandler
		
		DataSummaryRecordset = aclsDataQueryTools.SADAFile.OpenRecordset("Data Summary")
		DataSummaryRecordset.Index = "TableIndexer"
		
		' Rows run from 1 to NumberOfContaminants + 13, so every array below must reach that bound
		' and each row must already exist, as rows are only edited, never added.
		For i = 1 To aclsDataQueryTools.NumberOfContaminants + 13
			DataSummaryRecordset.Seek("=", i)
			DataSummaryRecordset.Edit()
			
			DataSummaryRecordset.Fields("Name").Value = aclsDataQueryTools.ContaminantNames(i)
			
			' A missing CAS number is written as an empty string.
			If aclsDataQueryTools.CASNumbers(i) Is Nothing Then
				DataSummaryRecordset.Fields("CASNumber").Value = ""
			Else
				DataSummaryRecordset.Fields("CASNumber").Value = aclsDataQueryTools.CASNumbers(i)
			End If
			
			DataSummaryRecordset.Fields("Log Transformed").Value = aclsDataQueryTools.LogTransformed(i)
			DataSummaryRecordset.Fields("ContaminantisIncluded").Value = aclsDataQueryTools.ContaminantMayBeIncluded(i)
			DataSummaryRecordset.Fields("MediaType").Value = aclsDataQueryTools.MediaType(i)
			DataSummaryRecordset.Fields("DataType").Value = aclsDataQueryTools.DataTypes(i)
			DataSummaryRecordset.Fields("DataSubType").Value = aclsDataQueryTools.DataSubTypes(i)
			DataSummaryRecordset.Fields("WarnUserAboutDepth").Value = aclsDataQueryTools.WarnUserAboutDepths(i)
			DataSummaryRecordset.Fields("WarnUserAboutExtent").Value = aclsDataQueryTools.WarnUserAboutExtent(i)
			DataSummaryRecordset.Fields("Deleted").Value = aclsDataQueryTools.ContaminantIsDeleted(i)
			DataSummaryRecordset.Update()
		Next i
		DataSummaryRecordset.Close()
		Exit Sub
ErrHandler: 
		' Only 3251 is reported; End then stops the whole program, and other errors are passed
		' on to the caller.
		If Err.Number = 3251 Then
			MsgBox("SADA will shut down soon. SADA may have a locked SADA database or is connected to a database to which you have read-only access. It is suggested that you rename the working directory from which SADA launches and launch SADA again.")
			End
		End If
		If Not DataSummaryRecordset Is Nothing Then DataSummaryRecordset.Close()
		Err.Raise(Err.Number, Err.Source, Err.Description)
	End Sub
End Module
