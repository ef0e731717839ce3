' Keeps the records for user-defined grid maps in a DAO database. One manager table has a row per
' ChemicalID holding the map's name, threshold, grid extent, block counts, layer design name and
' soft data support ID. Separate tables, named from a map or layer name plus a fixed suffix, are
' dropped by the delete subs. ConstructUserDefinedMapsManager creates the manager table and its
' primary ChemicalID index, which the Seek-based subs need. UpdateUserDefinedModelsManagerTable
' writes a row, and ReadUserDefinedGridInformation turns that row back into a static
' clsGridDefinition.
Option Strict Off
Option Explicit On
Public Class clsUserDefinedGridDatabaseSupport
	
	''' <summary>
	''' Drops the table named from the layer name plus a fixed suffix. Errors are ignored, so a
	''' missing table is not reported, and the next two subs do the same for their own suffixes.
	''' </summary>
	Public Sub DeleteMyLayerDesignTable(ByRef aWorkingBase As DAO.Database, ByRef asLayerName As String)
		On Error Resume Next
		aWorkingBase.TableDefs.Delete(asLayerName & " Layer design")
		
	End Sub
	
	
	Public Sub DeleteMyUserDefinedMapIndexTable(ByRef aWorkingBase As DAO.Database, ByRef asName As String)
		
		On Error Resume Next
		aWorkingBase.TableDefs.Delete(asName & " Attribute Index Storage")
		
	End Sub
	
	Public Sub DeleteMyUserDefinedAttributesTable(ByRef aWorkingBase As DAO.Database, ByRef asMyName As String)
		
		On Error Resume Next
		aWorkingBase.TableDefs.Delete(asMyName & " User Defined Attribute")
		
	End Sub
	
	''' <summary>
	''' Finds the row through the ChemicalID index. Seek needs a table-type recordset, which
	''' OpenRecordset returns for a local table name. An ID with no row deletes nothing.
	''' </summary>
	Public Sub DeleteMySelfFromUserDefinedModelsTAble(ByVal adbSADAFile As DAO.Database, ByRef alChemicalID As Integer)
		
		Dim adoUserDefinedRSet As DAO.Recordset
		
		adoUserDefinedRSet = adbSADAFile.OpenRecordset("User Defined Maps Manager")
		adoUserDefinedRSet.Index = "ChemicalID"
		
		adoUserDefinedRSet.Seek("=", alChemicalID)
		
		If Not adoUserDefinedRSet.NoMatch Then
			adoUserDefinedRSet.Delete()
		End If
		
		adoUserDefinedRSet.Close()
		
	End Sub
	
	''' <summary>
	''' Inserts or updates the row for alChemicalID. If Seek finds no row, it calls AddNew and sets
	''' the key only then; otherwise it calls Edit. All other fields are written in both cases, so
	''' an update replaces every stored value.
	''' </summary>
	Public Sub UpdateUserDefinedModelsManagerTable(ByRef adbSADAFile As DAO.Database, ByRef asName As String, ByRef adThreshold As Double, ByRef aclsGridDefinition As clsGridDefinition, ByRef asLayerDesignName As String, ByRef alSupportingChemicalId As Integer, ByRef alChemicalID As Integer)
		
		
		Dim adoUserDefinedRSet As DAO.Recordset
		
		adoUserDefinedRSet = adbSADAFile.OpenRecordset("User Defined Maps Manager")
		adoUserDefinedRSet.Index = "ChemicalID"
		
		adoUserDefinedRSet.Seek("=", alChemicalID)
		
		If adoUserDefinedRSet.NoMatch Then
			adoUserDefinedRSet.AddNew()
			adoUserDefinedRSet.Fields("ChemicalID").Value = alChemicalID
		Else
			adoUserDefinedRSet.Edit()
		End If
		
		adoUserDefinedRSet.Fields("Name").Value = asName
		adoUserDefinedRSet.Fields("Threshold").Value = adThreshold
		
		' The grid is stored as its extent and block counts. Block size is not stored;
		' ReadUserDefinedGridInformation works it out again.
		adoUserDefinedRSet.Fields("EastingMinimum").Value = aclsGridDefinition.Xbegin
		adoUserDefinedRSet.Fields("EastingMaximum").Value = aclsGridDefinition.XEnd
		adoUserDefinedRSet.Fields("NorthingMinimum").Value = aclsGridDefinition.Ybegin
		adoUserDefinedRSet.Fields("NorthingMaximum").Value = aclsGridDefinition.YEnd
		
		adoUserDefinedRSet.Fields("EastingBlockResolution").Value = aclsGridDefinition.NumberOfX
		adoUserDefinedRSet.Fields("NorthingBlockResolution").Value = aclsGridDefinition.NumberOfY
		
		adoUserDefinedRSet.Fields("Layer Design").Value = asLayerDesignName
		adoUserDefinedRSet.Fields("SoftDataSupportID").Value = alSupportingChemicalId
		
		adoUserDefinedRSet.Update()
		
		adoUserDefinedRSet.Close()
		adoUserDefinedRSet = Nothing
		
	End Sub
	
	''' <summary>
	''' Loads the row for alChemicalID into the ByRef outputs. A Nothing grid definition is replaced
	''' by a new object; otherwise the caller's object is filled in place.
	''' </summary>
	Public Sub ReadUserDefinedGridInformation(ByRef adbSADAFile As DAO.Database, ByRef alChemicalID As Integer, ByRef aclsGridDefinition As clsGridDefinition, ByRef asLayerDesign As String, ByRef adThreshold As Double, ByRef alSoftDataSupportChemicalID As Integer, ByRef asName As String)
		
		Dim alNumberOfBlocksInX As Integer
		Dim alNumberOfBlocksInY As Integer
		
		Dim asSQLStatement As String
		Dim adoUserDefinedRSet As DAO.Recordset
		
		asSQLStatement = "Select * from [User Defined Maps Manager] where ChemicalID = " & CStr(alChemicalID)
		adoUserDefinedRSet = adbSADAFile.OpenRecordset(asSQLStatement)
		
		asName = adoUserDefinedRSet.Fields("Name").Value
		If (aclsGridDefinition Is Nothing) Then aclsGridDefinition = New clsGridDefinition
		
		alNumberOfBlocksInX = adoUserDefinedRSet.Fields("EastingBlockResolution").Value
		
		alNumberOfBlocksInY = adoUserDefinedRSet.Fields("NorthingBlockResolution").Value
		
		aclsGridDefinition.NumberOfX = alNumberOfBlocksInX
		aclsGridDefinition.NumberOfY = alNumberOfBlocksInY
		
		aclsGridDefinition.Xbegin = adoUserDefinedRSet.Fields("EastingMinimum").Value
		
		aclsGridDefinition.Ybegin = adoUserDefinedRSet.Fields("NorthingMinimum").Value
		' Block size is the extent divided by the block count. For example, an easting of 100 to
		' 600 with 10 blocks gives an XSize of 50.
		aclsGridDefinition.XSize = (adoUserDefinedRSet.Fields("EastingMaximum").Value - aclsGridDefinition.Xbegin) / alNumberOfBlocksInX
		aclsGridDefinition.YSize = (adoUserDefinedRSet.Fields("NorthingMaximum").Value - aclsGridDefinition.Ybegin) / alNumberOfBlocksInY
		
		' The loaded grid is marked static and defined by block count rather than by block size.
		aclsGridDefinition.GridIsStatic = True
		aclsGridDefinition.GridSpecificationBySize = False
		asLayerDesign = adoUserDefinedRSet.Fields("Layer Design").Value
		adThreshold = adoUserDefinedRSet.Fields("Threshold").Value
		alSoftDataSupportChemicalID = adoUserDefinedRSet.Fields("SoftDataSupportID").Value
		
		
		adoUserDefinedRSet.Close()
		adoUserDefinedRSet = Nothing
		
	End Sub
	
	''' <summary>
	''' Creates the manager table. abOk becomes True only after the table is appended. There is no
	''' error handler, so a failure, such as the table already existing, is raised to the caller
	''' with abOk still False.
	''' </summary>
	Public Sub ConstructUserDefinedMapsManager(ByRef aWorkingBase As DAO.Database, ByRef abOk As Boolean)
		
		abOk = False
		Dim adotableDef As DAO.TableDef
		
		
		Dim adoNameField As DAO.Field
		Dim adoIDField As DAO.Field
		Dim adoThresholdField As DAO.Field
		Dim adoXmineastField As DAO.Field
		Dim adoXMaxEastField As DAO.Field
		Dim adoYMinNorthField As DAO.Field
		Dim adoYMaxNorthField As DAO.Field
		Dim adoEastBlocksField As DAO.Field
		Dim adoNorthBlocksField As DAO.Field
		Dim adoLayerDesignField As DAO.Field
		Dim adoSoftParameterField As DAO.Field
		
		Dim adoChemicalIDIndex As DAO.Index
		
		
		adotableDef = aWorkingBase.CreateTableDef("User Defined Maps Manager")
		
		adoNameField = adotableDef.CreateField("Name", DAO.DataTypeEnum.dbText)
		' A Name value may not be an empty string.
		adoNameField.AllowZeroLength = False
		adotableDef.Fields.Append((adoNameField))
		
		adoIDField = adotableDef.CreateField("ChemicalID", DAO.DataTypeEnum.dbLong)
		adotableDef.Fields.Append((adoIDField))
		
		adoThresholdField = adotableDef.CreateField("Threshold", DAO.DataTypeEnum.dbDouble)
		adotableDef.Fields.Append((adoThresholdField))
		
		adoXmineastField = adotableDef.CreateField("EastingMinimum", DAO.DataTypeEnum.dbDouble)
		adotableDef.Fields.Append((adoXmineastField))
		
		adoXMaxEastField = adotableDef.CreateField("EastingMaximum", DAO.DataTypeEnum.dbDouble)
		adotableDef.Fields.Append((adoXMaxEastField))
		
		adoYMinNorthField = adotableDef.CreateField("NorthingMinimum", DAO.DataTypeEnum.dbDouble)
		adotableDef.Fields.Append((adoYMinNorthField))
		
		adoYMaxNorthField = adotableDef.CreateField("NorthingMaximum", DAO.DataTypeEnum.dbDouble)
		adotableDef.Fields.Append((adoYMaxNorthField))
		
		adoEastBlocksField = adotableDef.CreateField("EastingBlockResolution", DAO.DataTypeEnum.dbLong)
		adotableDef.Fields.Append((adoEastBlocksField))
		
		adoNorthBlocksField = adotableDef.CreateField("NorthingBlockResolution", DAO.DataTypeEnum.dbLong)
		adotableDef.Fields.Append((adoNorthBlocksField))
		
		adoLayerDesignField = adotableDef.CreateField("Layer Design", DAO.DataTypeEnum.dbText)
		adotableDef.Fields.Append((adoLayerDesignField))
		
		
		adoSoftParameterField = adotableDef.CreateField("SoftDataSupportID", DAO.DataTypeEnum.dbLong)
		adotableDef.Fields.Append((adoSoftParameterField))
		
		' The index is named ChemicalID so the Seek calls in this class can select it by name.
		' Being primary and unique, it also rejects a second row with the same ID.
		adoChemicalIDIndex = adotableDef.CreateIndex("ChemicalID")
		adoChemicalIDIndex.Primary = True
		adoChemicalIDIndex.Unique = True
		' A new field object with the column's name is appended to the index to name the column
		' being indexed; it is not added to the table a second time.
		adoIDField = adotableDef.CreateField("ChemicalID", DAO.DataTypeEnum.dbLong)
		adoChemicalIDIndex.Fields.Append(adoIDField)
		
		adotableDef.Indexes.Append((adoChemicalIDIndex))
		aWorkingBase.TableDefs.Append(adotableDef)
		abOk = True


	End Sub
End Class
