' Keeps the DAO project database in step when new contaminants, edited sample data or model
' results enter it, and reads external gridded model files into a grid definition plus a flat
' value array. UpdateSADAFileAfterANewContaminantHasBeenEnteredRegardlessOfItsType is the hub: the
' import and model entry points fill one-based arrays that describe the new entries and call it.
' It recounts General Indexes, rebuilds the legend tables and then extends each per-contaminant
' table in a fixed order. Data Summary and Geospatial Parameters hold a block of 13 rows directly
' after the contaminant rows, so new rows are inserted by saving that block, writing the new
' contaminants into its place and rewriting the block further on. Several tables are reached with
' Seek on an index named TableIndexer, so those tables need that index and the sought rows must
' already exist.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module modDataManagerFunctions
  ''' <summary>
  ''' Builds a fresh colDataRequirements with one entry per import column, keyed "1", "2", ... in
  ''' column order. A column whose number equals one of the PrimaryDataColumn slots 0 to 8 gets a
  ''' clone of the requirement stored under that slot's number in DataImportRequirementsCollection;
  ''' every other column gets a new default clsDataRequirementsClass. Example: four columns with
  ''' PrimaryDataColumn(1)=1 and PrimaryDataColumn(0)=3 give key 1 from template "1", key 2 default,
  ''' key 3 from template "0" and key 4 default. abOk turns True only after the loop ends; an error
  ''' jumps to ErrorHandler with the collection partly built.
  ''' </summary>
  Public Sub CreateADataRequirementsCollectionForCurrentDataSet(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef abOk As Boolean, ByRef aclsSADAConstants As clsSADAConstants, ByRef acolDataRequirements As colDataRequirements)
    Dim llColumnCounter As Integer
    Dim lbColumnPrimaryDataColumn As Boolean
    Dim lclsDataRequirementsClass As clsDataRequirementsClass
    Dim llDataRequirementsCounter As Integer
    Dim lalPrimaryDataColumn() As Integer
    Dim llEntryCode As Integer
    Dim lclsDataManagmentConstants As clsDataManagmentConstants
    On Error GoTo ErrorHandler
    abOk = False
    lclsDataManagmentConstants = aclsSADAConstants.DataManagementConstants
    ' The ByRef argument is pointed at a new collection, so whatever it referred to before is not
    ' emptied or changed here.
    acolDataRequirements = New colDataRequirements
    ' Each slot holds a one-based import column number; a slot set to -1, as tested elsewhere in
    ' this module for slots 1 and 8, can never equal the loop counter, which starts at 1.
    lalPrimaryDataColumn = aclsDataQueryTools.PrimaryDataColumn
    llDataRequirementsCounter = 0
    For llColumnCounter = 1 To aclsDataQueryTools.TotalNumberOfImportcolumns
      llEntryCode = llColumnCounter
      ' Slots are tested in a fixed order (1, 7, 0, 4, 6, 2, 3, 8, 5); if two slots named the same
      ' column, the first slot in this order decides which template is cloned.
      If llEntryCode = lalPrimaryDataColumn(1) Then
        ' The template's own key is replaced just below by the running counter, so keys in the new
        ' collection stay contiguous from "1" whatever the template was keyed under.
        lclsDataRequirementsClass = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(1)).Clone
        llDataRequirementsCounter = llDataRequirementsCounter + 1
        lclsDataRequirementsClass.Key = CStr(llDataRequirementsCounter)
        Call acolDataRequirements.Add(lclsDataRequirementsClass, lclsDataRequirementsClass.Key)
        lbColumnPrimaryDataColumn = True
      ElseIf llEntryCode = lalPrimaryDataColumn(7) Then
        '//Media type
        lclsDataRequirementsClass = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(7)).Clone
        llDataRequirementsCounter = llDataRequirementsCounter + 1
        lclsDataRequirementsClass.Key = CStr(llDataRequirementsCounter)
        Call acolDataRequirements.Add(lclsDataRequirementsClass, lclsDataRequirementsClass.Key)
        lbColumnPrimaryDataColumn = True
      ElseIf llEntryCode = lalPrimaryDataColumn(0) Then
        lclsDataRequirementsClass = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(0)).Clone
        llDataRequirementsCounter = llDataRequirementsCounter + 1
        lclsDataRequirementsClass.Key = CStr(llDataRequirementsCounter)
        Call acolDataRequirements.Add(lclsDataRequirementsClass, lclsDataRequirementsClass.Key)
        lbColumnPrimaryDataColumn = True
      ElseIf llEntryCode = lalPrimaryDataColumn(4) Then
        lclsDataRequirementsClass = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(4)).Clone
        llDataRequirementsCounter = llDataRequirementsCounter + 1
        lclsDataRequirementsClass.Key = CStr(llDataRequirementsCounter)
        Call acolDataRequirements.Add(lclsDataRequirementsClass, lclsDataRequirementsClass.Key)
        lbColumnPrimaryDataColumn = True
      ElseIf llEntryCode = lalPrimaryDataColumn(6) Then
        lclsDataRequirementsClass = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(6)).Clone
        llDataRequirementsCounter = llDataRequirementsCounter + 1
        lclsDataRequirementsClass.Key = CStr(llDataRequirementsCounter)
        Call acolDataRequirements.Add(lclsDataRequirementsClass, lclsDataRequirementsClass.Key)
        lbColumnPrimaryDataColumn = True
      ElseIf llEntryCode = lalPrimaryDataColumn(2) Then
        lclsDataRequirementsClass = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(2)).Clone
        llDataRequirementsCounter = llDataRequirementsCounter + 1
        lclsDataRequirementsClass.Key = CStr(llDataRequirementsCounter)
        Call acolDataRequirements.Add(lclsDataRequirementsClass, lclsDataRequirementsClass.Key)
        lbColumnPrimaryDataColumn = True
      ElseIf llEntryCode = lalPrimaryDataColumn(7) Then
        '//Media type
        lclsDataRequirementsClass = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(7)).Clone
        llDataRequirementsCounter = llDataRequirementsCounter + 1
        lclsDataRequirementsClass.Key = CStr(llDataRequirementsCounter)
        Call acolDataRequirements.Add(lclsDataRequirementsClass, lclsDataRequirementsClass.Key)
        lbColumnPrimaryDataColumn = True
      ElseIf llEntryCode = lalPrimaryDataColumn(0) Then
        lclsDataRequirementsClass = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(0)).Clone
        llDataRequirementsCounter = llDataRequirementsCounter + 1
        lclsDataRequirementsClass.Key = CStr(llDataRequirementsCounter)
        Call acolDataRequirements.Add(lclsDataRequirementsClass, lclsDataRequirementsClass.Key)
        lbColumnPrimaryDataColumn = True
      ElseIf llEntryCode = lalPrimaryDataColumn(3) Then
        lclsDataRequirementsClass = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(3)).Clone
        llDataRequirementsCounter = llDataRequirementsCounter + 1
        lclsDataRequirementsClass.Key = CStr(llDataRequirementsCounter)
        Call acolDataRequirements.Add(lclsDataRequirementsClass, lclsDataRequirementsClass.Key)
        lbColumnPrimaryDataColumn = True
      ElseIf llEntryCode = lalPrimaryDataColumn(8) Then
        '//Sample starting date
        lclsDataRequirementsClass = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(8)).Clone
        llDataRequirementsCounter = llDataRequirementsCounter + 1
        lclsDataRequirementsClass.Key = CStr(llDataRequirementsCounter)
        Call acolDataRequirements.Add(lclsDataRequirementsClass, lclsDataRequirementsClass.Key)
        lbColumnPrimaryDataColumn = True
      ElseIf llEntryCode = lalPrimaryDataColumn(5) Then
        lclsDataRequirementsClass = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(5)).Clone
        llDataRequirementsCounter = llDataRequirementsCounter + 1
        lclsDataRequirementsClass.Key = CStr(llDataRequirementsCounter)
        Call acolDataRequirements.Add(lclsDataRequirementsClass, lclsDataRequirementsClass.Key)
        lbColumnPrimaryDataColumn = True
      Else
        ' Columns that are not primary data columns still get an entry, so the collection's keys
        ' line up one-to-one with import column numbers.
        lclsDataRequirementsClass = New clsDataRequirementsClass
        llDataRequirementsCounter = llDataRequirementsCounter + 1
        lclsDataRequirementsClass.Key = CStr(llDataRequirementsCounter)
        Call acolDataRequirements.Add(lclsDataRequirementsClass, lclsDataRequirementsClass.Key)
        lbColumnPrimaryDataColumn = True
      End If
    Next llColumnCounter
    lclsDataManagmentConstants = Nothing

    abOk = True
    ' abOk has just been set True, so this test is always met and acts as the exit that keeps the
    ' success path from falling into ErrorHandler.
    If abOk Then Exit Sub
ErrorHandler:
    ' Reached only through On Error; the caller sees abOk False and acolDataRequirements holds
    ' only the entries added before the failure.
    abOk = False
  End Sub
  ''' <summary>
  ''' Opens a new frmDataEditor and hands every argument to its ShowEditor, which receives abOk and
  ''' so decides the value the caller gets back; abOk is cleared first so it reads False unless
  ''' ShowEditor sets it.
  ''' </summary>
  Public Sub InitializeAndShowTheDataEditor(ByRef aInputRecordSet As DAO.Recordset, ByRef adbSADAFile As DAO.Database, ByRef abOk As Boolean, ByRef acolDataRequirements As colDataRequirements, ByRef aOutputRecordSet As DAO.Recordset, ByRef asCaption As String, ByRef abCheckForErrorsOnFirstLoad As Boolean, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asFieldDescription() As String)
    Dim larrAnalysisTypesWithThisChemical() As Integer
    Dim lfrmDataEditor As New frmDataEditor
    abOk = False

    Call lfrmDataEditor.ShowEditor(aInputRecordSet, adbSADAFile, abCheckForErrorsOnFirstLoad, acolDataRequirements, aOutputRecordSet, abOk, asCaption, aclsDataQueryTools, asFieldDescription)

    If Not abOk Then Exit Sub

  End Sub
  ''' <summary>
  ''' Sets MediaIsAvailable to True for every media ID listed in alMediaTypes from index 1 (index 0
  ''' is skipped) and only then rebuilds the available-media table from aclsMediaData, so the table
  ''' reflects all flags at once. Flags are only set here, never cleared. The update routine passes
  ''' its whole alMediaId array, so media of existing contaminants are marked again, which leaves
  ''' them as they were.
  ''' </summary>
  Public Sub AddNewContaminantMediaInformationToAvailableMediaTable(ByRef adbSADAFile As DAO.Database, ByRef aclsMediaData As clsMediaData, ByRef alMediaTypes() As Integer)
    Dim llMediaCounter As Integer

    For llMediaCounter = 1 To UBound(alMediaTypes)
      aclsMediaData.MediaIsAvailable(alMediaTypes(llMediaCounter)) = True
    Next llMediaCounter

    Call ConstructMediaAvailableTable(adbSADAFile, aclsMediaData)

  End Sub
  ''' <summary>
  ''' Appends one row per new contaminant to the "&lt;analysis name&gt; Indexes" table of each
  ''' analysis type whose Setup flag is True. TableIndexer and Index both take consecutive values
  ''' from alStartingIndexForNewContaminants: a start of 21 and three names give 21, 22 and 23.
  ''' Officially Assigned starts at 0; RegisterResultForAllAnalysisTypes and
  ''' RegisterAllResultsForAnAnalysisType later set it True for the same TableIndexer. The name and
  ''' CAS arrays are one-based and need the same upper bound.
  ''' </summary>
  Public Sub AddNewContaminantsToAllAnalysisTypeIndexTables(ByRef adbSADAFile As DAO.Database, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef asNewContaminantNames() As String, ByRef asNewContaminantCASNumbers() As String, ByRef alStartingIndexForNewContaminants As Integer)
    Dim lsTableToOpen As String
    Dim lrecTempRecordset As DAO.Recordset
    Dim llContaminantCounter As Integer
    Dim llAnalysisTypeCounter As Integer
    Dim llNumberOfNewContaminants As Integer

    ' The name array is one-based and element 0 is not read, so UBound equals the count of new
    ' contaminants.
    llNumberOfNewContaminants = UBound(asNewContaminantNames)

    For llAnalysisTypeCounter = 1 To aclsAnalysisTypes.Number
      If aclsAnalysisTypes.Setup(llAnalysisTypeCounter) Then
        lsTableToOpen = aclsAnalysisTypes.Name(llAnalysisTypeCounter) & " Indexes"
        lrecTempRecordset = adbSADAFile.OpenRecordset(lsTableToOpen)
        For llContaminantCounter = 1 To llNumberOfNewContaminants
          lrecTempRecordset.AddNew()
          lrecTempRecordset.Fields("TableIndexer").Value = alStartingIndexForNewContaminants + llContaminantCounter - 1
          lrecTempRecordset.Fields("Officially Assigned").Value = 0
          lrecTempRecordset.Fields("Assigned Contaminant Names").Value = (asNewContaminantNames(llContaminantCounter))
          lrecTempRecordset.Fields("Assigned CasNumbers").Value = (asNewContaminantCASNumbers(llContaminantCounter))
          lrecTempRecordset.Fields("Index").Value = alStartingIndexForNewContaminants + llContaminantCounter - 1
          ' dbUpdateRegular with False writes each new row at once rather than holding it for a
          ' batch update.
          lrecTempRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
        Next llContaminantCounter
        lrecTempRecordset.Close()
      End If
    Next llAnalysisTypeCounter

  End Sub

  ''' <summary>
  ''' Marks one chemical as officially assigned, with Index equal to its ID, in the index table of
  ''' every set-up analysis type. Rows are found by Seek on the TableIndexer index, so the row for
  ''' alChemicalID must already exist, as added by AddNewContaminantsToAllAnalysisTypeIndexTables.
  ''' </summary>
  Public Sub RegisterResultForAllAnalysisTypes(ByRef adbSADAFile As DAO.Database, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alChemicalID As Integer)
    Dim lsTableToOpen As String
    Dim lrecTempRecordset As DAO.Recordset
    Dim llAnalysisTypeCounter As Integer

    For llAnalysisTypeCounter = 1 To aclsAnalysisTypes.Number
      If aclsAnalysisTypes.Setup(llAnalysisTypeCounter) Then
        lsTableToOpen = aclsAnalysisTypes.Name(llAnalysisTypeCounter) & " Indexes"
        lrecTempRecordset = adbSADAFile.OpenRecordset(lsTableToOpen)
        ' A table-type DAO recordset needs its Index property set before Seek can be used.
        lrecTempRecordset.Index = "TableIndexer"
        lrecTempRecordset.Seek("=", alChemicalID)
        lrecTempRecordset.Edit()
        lrecTempRecordset.Fields("Officially Assigned").Value = True
        lrecTempRecordset.Fields("Index").Value = alChemicalID
        Call lrecTempRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
        lrecTempRecordset.Close()
      End If
    Next llAnalysisTypeCounter

  End Sub

  ''' <summary>
  ''' For a single analysis type, registers every contaminant whose entry in alMediaIDs equals 10:
  ''' the caller's flag array gets True at that position, and the index-table row whose TableIndexer
  ''' equals the position is set Officially Assigned with Index equal to it. Example: if
  ''' alMediaIDs(4) is 10, row 4 is updated and abContaminantIsRegisteredForThisAnalysis(4) becomes
  ''' True; other positions keep their values. The flag array must reach at least
  ''' UBound(alMediaIDs).
  ''' </summary>
  Public Sub RegisterAllResultsForAnAnalysisType(ByRef adbSADAFile As DAO.Database, ByRef asAnalysisTypeName As String, ByRef alMediaIDs() As Integer, ByRef abContaminantIsRegisteredForThisAnalysis() As Boolean)
    Dim lsTableToOpen As String
    Dim lrecTempRecordset As DAO.Recordset
    Dim llContaminantIndex As Integer

    Dim lclsMediaTypes As New clsMediaTypes

    lsTableToOpen = asAnalysisTypeName & " Indexes"
    lrecTempRecordset = adbSADAFile.OpenRecordset(lsTableToOpen)
    ' One recordset and index serve every Seek in the loop, and the recordset is closed once after
    ' it.
    lrecTempRecordset.Index = "TableIndexer"
    For llContaminantIndex = 1 To UBound(alMediaIDs)
      If alMediaIDs(llContaminantIndex) = 10 Then
        abContaminantIsRegisteredForThisAnalysis(llContaminantIndex) = True
        lrecTempRecordset.Seek("=", llContaminantIndex)
        lrecTempRecordset.Edit()
        lrecTempRecordset.Fields("Officially Assigned").Value = True
        lrecTempRecordset.Fields("Index").Value = llContaminantIndex
        Call lrecTempRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
      End If
    Next llContaminantIndex

    lrecTempRecordset.Close()

  End Sub
  ''' <summary>
  ''' Adds the new contaminants to Contaminants Currently Included in two passes: the first appends
  ''' one row per contaminant with Included 0 and TableIndexer old + 13 + k, the second selects the
  ''' row whose ChemicalID is old + k and sets Included to -1, which DAO treats as True. Example:
  ''' with 20 old and 2 new, TableIndexer 34 and 35 are appended, then ChemicalID 21 and 22 are
  ''' switched on. Under On Error Resume Next only a failure to open the table is checked; later
  ''' failures are passed over.
  ''' </summary>
  Public Sub AddNewContaminantsToContaminantsCurrentlyIncludedTable(ByRef adbSADAFile As DAO.Database, ByRef alOldNumberOfContaminants As Integer, ByRef alNumberOfNewContaminants As Integer)
    Dim lrecExistingContaminantsCurrentlyIncludedTable As DAO.Recordset
    Dim llContaminantCounter As Integer
    Dim lclsMediaTypes As New clsMediaTypes
    Dim lsTableToOpen As String

    On Error Resume Next
    lrecExistingContaminantsCurrentlyIncludedTable = adbSADAFile.OpenRecordset("Contaminants Currently Included")
    ' If the table cannot be opened the routine leaves with nothing changed.
    If Err.Number > 0 Then Exit Sub

    For llContaminantCounter = 1 To alNumberOfNewContaminants
      lrecExistingContaminantsCurrentlyIncludedTable.AddNew()
      lrecExistingContaminantsCurrentlyIncludedTable.Fields("Included").Value = 0
      lrecExistingContaminantsCurrentlyIncludedTable.Fields("TableIndexer").Value = alOldNumberOfContaminants + 13 + llContaminantCounter
      Call lrecExistingContaminantsCurrentlyIncludedTable.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
    Next llContaminantCounter
    lrecExistingContaminantsCurrentlyIncludedTable.Close()

    For llContaminantCounter = 1 To alNumberOfNewContaminants
      lsTableToOpen = "Select * from [Contaminants Currently Included] where ChemicalID = " & alOldNumberOfContaminants + llContaminantCounter
      lrecExistingContaminantsCurrentlyIncludedTable = adbSADAFile.OpenRecordset(lsTableToOpen)
      lrecExistingContaminantsCurrentlyIncludedTable.Edit()
      lrecExistingContaminantsCurrentlyIncludedTable.Fields("Included").Value = -1
      Call lrecExistingContaminantsCurrentlyIncludedTable.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

      lrecExistingContaminantsCurrentlyIncludedTable.Close()
    Next llContaminantCounter
    lrecExistingContaminantsCurrentlyIncludedTable = Nothing
  End Sub
  ''' <summary>
  ''' Inserts the new contaminants into Data Summary ahead of the 13 rows that follow the old
  ''' contaminants. It saves rows old+1 to old+13, appends blank rows old+14 to old+13+n to make
  ''' room, writes the new contaminants into rows old+1 to old+n and rewrites the saved rows into
  ''' old+n+1 to old+n+13. Example: old 20, n 2: rows 21-33 are saved, 34 and 35 appended, rows
  ''' 21-22 get the new data and the saved block lands in 23-35. The save must come first because
  ''' the next writes overwrite those rows.
  ''' </summary>
  Public Sub AddNewContaminantsToDataSummaryTable(ByRef adbSADAFile As DAO.Database, ByRef asNewContaminantNames() As String, ByRef asNewContaminantCASNumbers() As String, ByRef alMediaId() As Integer, ByRef alOldNumberOfContaminants As Integer, ByRef alNumberOfNewContaminants As Integer, ByRef alNewDataTypes() As Integer, ByRef alNewDataSubTypes() As Integer, ByRef abNewWarnUserAboutDepth() As Boolean, ByRef abNewWarnUserAboutextent() As Boolean, ByRef abContaminantMayBeIncluded() As Boolean, ByRef abContaminantIsDeleted() As Boolean)
    Dim lrecExistingDataSummaryInformation As DAO.Recordset
    Dim lsTableToOpen As String
    Dim llContaminantCounter As Integer
    Dim lclsMediaTypes As New clsMediaTypes
    Dim lclsDataTypes As New clsDataTypes
    Dim lclsDataSubTypes As New clsDataSubTypes
    ' Snapshot arrays for the 13 shifted rows, used from index 1; element 0 stays unused.
    Dim lasOldContaminantNames(13) As String
    Dim lasOldCasNumbers(13) As String
    Dim lablOldContaminantIsIncluded(13) As Boolean
    Dim lablOldLogTransform(13) As Boolean
    Dim lalOldMediaTypes(13) As Integer
    Dim lalOldDataTypes(13) As Integer
    Dim lalOldDataSubtypes(13) As Integer
    Dim lablOldWarnAboutDepth(13) As Boolean
    Dim lablOldWarnAboutExtent(13) As Boolean
    Dim lablOldDeleted(13) As Boolean

    lsTableToOpen = "Data Summary"
    lrecExistingDataSummaryInformation = adbSADAFile.OpenRecordset(lsTableToOpen)
    lrecExistingDataSummaryInformation.Index = "TableIndexer"

    ' All 13 rows must exist: each Seek is followed by reads with no NoMatch test.
    For llContaminantCounter = 1 To 13
      lrecExistingDataSummaryInformation.Seek("=", alOldNumberOfContaminants + llContaminantCounter)
      lasOldContaminantNames(llContaminantCounter) = lrecExistingDataSummaryInformation.Fields("Name").Value
      lasOldCasNumbers(llContaminantCounter) = lrecExistingDataSummaryInformation.Fields("CasNumber").Value
      lablOldContaminantIsIncluded(llContaminantCounter) = lrecExistingDataSummaryInformation.Fields("ContaminantIsIncluded").Value
      lablOldLogTransform(llContaminantCounter) = lrecExistingDataSummaryInformation.Fields("Log Transformed").Value
      lalOldMediaTypes(llContaminantCounter) = lrecExistingDataSummaryInformation.Fields("MediaType").Value
      lalOldDataTypes(llContaminantCounter) = lrecExistingDataSummaryInformation.Fields("DataType").Value
      lalOldDataSubtypes(llContaminantCounter) = lrecExistingDataSummaryInformation.Fields("DataSubtype").Value
      lablOldWarnAboutDepth(llContaminantCounter) = lrecExistingDataSummaryInformation.Fields("WarnUserAboutDepth").Value
      lablOldWarnAboutExtent(llContaminantCounter) = lrecExistingDataSummaryInformation.Fields("WarnUserAboutExtent").Value
      lablOldDeleted(llContaminantCounter) = lrecExistingDataSummaryInformation.Fields("Deleted").Value
    Next llContaminantCounter

    ' These rows carry only a TableIndexer; their other fields are filled when the saved block is
    ' rewritten below, since the block's last rows land on them.
    For llContaminantCounter = 1 To alNumberOfNewContaminants
      lrecExistingDataSummaryInformation.AddNew()
      lrecExistingDataSummaryInformation.Fields("TableIndexer").Value = alOldNumberOfContaminants + 13 + llContaminantCounter
      Call lrecExistingDataSummaryInformation.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
    Next llContaminantCounter

    ' alMediaId here is the per-new-contaminant array built by the update routine, indexed 1 to n,
    ' not the media array for all contaminants.
    For llContaminantCounter = 1 To alNumberOfNewContaminants
      lrecExistingDataSummaryInformation.Seek("=", alOldNumberOfContaminants + llContaminantCounter)
      lrecExistingDataSummaryInformation.Edit()
      lrecExistingDataSummaryInformation.Fields("Name").Value = asNewContaminantNames(llContaminantCounter)
      lrecExistingDataSummaryInformation.Fields("CasNumber").Value = asNewContaminantCASNumbers(llContaminantCounter)
      lrecExistingDataSummaryInformation.Fields("ContaminantIsIncluded").Value = abContaminantMayBeIncluded(llContaminantCounter)
      ' New contaminants start without log transformation; the other values come from the caller's
      ' arrays.
      lrecExistingDataSummaryInformation.Fields("Log Transformed").Value = False
      lrecExistingDataSummaryInformation.Fields("MediaType").Value = alMediaId(llContaminantCounter)
      lrecExistingDataSummaryInformation.Fields("DataType").Value = alNewDataTypes(llContaminantCounter)
      lrecExistingDataSummaryInformation.Fields("DataSubtype").Value = alNewDataSubTypes(llContaminantCounter)
      lrecExistingDataSummaryInformation.Fields("Deleted").Value = abContaminantIsDeleted(llContaminantCounter)
      lrecExistingDataSummaryInformation.Fields("WarnUserAboutDepth").Value = abNewWarnUserAboutDepth(llContaminantCounter)
      lrecExistingDataSummaryInformation.Fields("WarnUserAboutExtent").Value = abNewWarnUserAboutextent(llContaminantCounter)
      Call lrecExistingDataSummaryInformation.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
    Next llContaminantCounter

    ' Each saved row moves up by n: with old 20 and n 2, the row saved from 21 is written to 23.
    For llContaminantCounter = 1 To 13
      lrecExistingDataSummaryInformation.Seek("=", alOldNumberOfContaminants + alNumberOfNewContaminants + llContaminantCounter)
      lrecExistingDataSummaryInformation.Edit()
      lrecExistingDataSummaryInformation.Fields("Name").Value = lasOldContaminantNames(llContaminantCounter)
      lrecExistingDataSummaryInformation.Fields("CasNumber").Value = lasOldCasNumbers(llContaminantCounter)
      lrecExistingDataSummaryInformation.Fields("ContaminantIsIncluded").Value = lablOldContaminantIsIncluded(llContaminantCounter)
      lrecExistingDataSummaryInformation.Fields("Log Transformed").Value = lablOldLogTransform(llContaminantCounter)
      lrecExistingDataSummaryInformation.Fields("MediaType").Value = lalOldMediaTypes(llContaminantCounter)
      lrecExistingDataSummaryInformation.Fields("Deleted").Value = lablOldDeleted(llContaminantCounter)
      lrecExistingDataSummaryInformation.Fields("DataType").Value = lalOldDataTypes(llContaminantCounter)
      lrecExistingDataSummaryInformation.Fields("DataSubtype").Value = lalOldDataSubtypes(llContaminantCounter)
      lrecExistingDataSummaryInformation.Fields("WarnUserAboutDepth").Value = lablOldWarnAboutDepth(llContaminantCounter)
      lrecExistingDataSummaryInformation.Fields("WarnUserAboutExtent").Value = lablOldWarnAboutExtent(llContaminantCounter)
      Call lrecExistingDataSummaryInformation.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
    Next llContaminantCounter

    lrecExistingDataSummaryInformation.Close()
    lrecExistingDataSummaryInformation = Nothing
  End Sub
  ''' <summary>
  ''' Appends one Background Matches row per new contaminant with its name, Background Match 0 and
  ''' TableIndexer old + k, so old 20 gives 21 and 22. No rows are shifted here; a plain append is
  ''' used.
  ''' </summary>
  Public Sub AddNewContaminantsToBackGroundMatchTable(ByRef adbSADAFile As DAO.Database, ByRef asNewContaminantNames() As String, ByRef alOldNumberOfContaminants As Integer, ByRef alNumberOfNewContaminants As Integer)
    Dim lrecExistingBackgroundMatchTable As DAO.Recordset
    Dim lsTableToOpen As String
    Dim llContaminantCounter As Integer


    lsTableToOpen = "Background Matches"
    lrecExistingBackgroundMatchTable = adbSADAFile.OpenRecordset(lsTableToOpen)
    lrecExistingBackgroundMatchTable.Index = "TableIndexer"


    For llContaminantCounter = 1 To alNumberOfNewContaminants
      lrecExistingBackgroundMatchTable.AddNew()
      lrecExistingBackgroundMatchTable.Fields("Name").Value = asNewContaminantNames(llContaminantCounter)
      lrecExistingBackgroundMatchTable.Fields("Background Match").Value = 0
      lrecExistingBackgroundMatchTable.Fields("TableIndexer").Value = alOldNumberOfContaminants + llContaminantCounter
      Call lrecExistingBackgroundMatchTable.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
    Next llContaminantCounter

    lrecExistingBackgroundMatchTable.Close()
    lrecExistingBackgroundMatchTable = Nothing
  End Sub
  ''' <summary>
  ''' Adds default geospatial parameter rows for the new contaminants. The 13 rows from
  ''' alStartingIndexForNewContaminants onward are first copied into a string array with their
  ''' TableIndexer raised by n, each new contaminant's defaults are then computed from the data's
  ''' spatial extent and written at start + k - 1, and the copied rows are written back from start +
  ''' n. Example: start 21 and n 2 give new rows 21 and 22 and move the copied block to 23-35. Null
  ''' fields in the copied rows become -999.
  ''' </summary>
  Public Sub AddNewContaminantsToGeospatialParametersTable(ByRef adbSADAFile As DAO.Database, ByRef acolGeospatialParametersForNewContaminantsOnly As colGeospatialParameters, ByRef alStartingIndexForNewContaminants As Integer, ByRef aclsDataSpatialExtent As clsDataSpatialExtent)
    Dim llContaminantCounter As Integer
    Dim lbChemicalIsIncludedAsAHotSpot As Boolean
    Dim lclsGeospatialParameters As clsGeospatialParameters
    Dim lclsRemedialDesign As New clsRemedialDesign
    Dim ldMissingValue As Double
    Dim lasPooledInformation(,) As String
    Dim lsTableName As String
    Dim llNumberOfNewContaminants As Integer
    Const ldMissingDataValue As Double = -999

    ldMissingValue = ldMissingDataValue
    lsTableName = "Geospatial Parameters"
    llNumberOfNewContaminants = acolGeospatialParametersForNewContaminantsOnly.Count
    Call CopyPooledInformationFromARecordSetAndIncrementItsTableIndexerField(adbSADAFile, lsTableName, alStartingIndexForNewContaminants, ldMissingValue, lasPooledInformation, llNumberOfNewContaminants)

    ' The remedial design arrays must reach the highest chemical index written below, start + n -
    ' 1; sizing them to start + n covers it, so start 21 and n 2 give bounds 0 to 23.
    ReDim lclsRemedialDesign.CostingInformation.CostPerContaminatedUnit(alStartingIndexForNewContaminants + llNumberOfNewContaminants)
    ReDim lclsRemedialDesign.CostingInformation.CostPerOverBurdenUnit(alStartingIndexForNewContaminants + llNumberOfNewContaminants)
    ReDim lclsRemedialDesign.UpperRemedialValue(alStartingIndexForNewContaminants + llNumberOfNewContaminants)
    ReDim lclsRemedialDesign.LowerRemedialValue(alStartingIndexForNewContaminants + llNumberOfNewContaminants)

    For llContaminantCounter = 1 To llNumberOfNewContaminants
      ' Items are keyed "1" to n by the update routine, in the same order as the new chemical IDs.
      lclsGeospatialParameters = acolGeospatialParametersForNewContaminantsOnly.Item(CStr(llContaminantCounter))
      ' Defaults come from the easting, northing and vertical bounds; the same hot-spot flag
      ' variable goes to this call and to the database update for the same chemical index.
      Call CalculateDefaultGeospatialParametersForASingleContaminant(aclsDataSpatialExtent.EastingMinimum, aclsDataSpatialExtent.NorthingMinimum, aclsDataSpatialExtent.EastingMaximum, aclsDataSpatialExtent.NorthingMaximum, aclsDataSpatialExtent.VerticalMinimum, aclsDataSpatialExtent.VerticalMaximum, lclsGeospatialParameters, lclsRemedialDesign, 0, 0, alStartingIndexForNewContaminants + llContaminantCounter - 1, lbChemicalIsIncludedAsAHotSpot)

      Call UpdateGeospatialParametersForASingleContaminant(adbSADAFile, alStartingIndexForNewContaminants + llContaminantCounter - 1, 0, lclsGeospatialParameters, lclsRemedialDesign, lbChemicalIsIncludedAsAHotSpot)
    Next llContaminantCounter

    ' The block goes back starting at start + n, matching the TableIndexer values already raised
    ' during the copy.
    Call PastePooledInformationIntoRecordSet(adbSADAFile, lsTableName, lasPooledInformation, alStartingIndexForNewContaminants + llNumberOfNewContaminants)
  End Sub
  ''' <summary>
  ''' Appends one Soft Data Support row per new contaminant with Soft Data Index 0 and TableIndexer
  ''' old + k. Errors are resumed; a failure while opening the table or setting its index ends the
  ''' routine before any row is added.
  ''' </summary>
  Public Sub AddNewContaminantsToSoftDataSupportTable(ByRef adbSADAFile As DAO.Database, ByRef alOldNumberOfContaminants As Integer, ByRef alNumberOfNewContaminants As Integer)
    Dim lrecExistingSoftDataSupportTable As DAO.Recordset
    Dim lsTableToOpen As String
    Dim llContaminantCounter As Integer

    On Error Resume Next
    lsTableToOpen = "Soft Data Support"
    lrecExistingSoftDataSupportTable = adbSADAFile.OpenRecordset(lsTableToOpen)
    lrecExistingSoftDataSupportTable.Index = "TableIndexer"
    If Err.Number > 0 Then Exit Sub

    For llContaminantCounter = 1 To alNumberOfNewContaminants
      lrecExistingSoftDataSupportTable.AddNew()
      lrecExistingSoftDataSupportTable.Fields("Soft Data Index").Value = 0
      lrecExistingSoftDataSupportTable.Fields("TableIndexer").Value = alOldNumberOfContaminants + llContaminantCounter
      Call lrecExistingSoftDataSupportTable.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
    Next llContaminantCounter

    lrecExistingSoftDataSupportTable.Close()
  End Sub

  ''' <summary>
  ''' Scans every row of the named table and returns the smallest and largest non-null values of the
  ''' field at alFieldIndex, converted to Double. The outputs start at 1E+20 and -1E+20, so a field
  ''' that is null throughout returns a minimum greater than the maximum, a state callers can test
  ''' for. Example: values 4, null, -2 give -2 and 4. There is no error handler, so a failing
  ''' MoveFirst on an empty table reaches the caller.
  ''' </summary>
  Public Sub CalculateMaximumAndMinimumFieldValues(ByRef adbSADAFile As DAO.Database, ByRef asRecordSetName As String, ByRef alFieldIndex As Integer, ByRef adMinimumFieldValue As Double, ByRef adMaximumFieldValue As Double)
    Dim lrecTempRecordSet As DAO.Recordset

    lrecTempRecordSet = adbSADAFile.OpenRecordset(asRecordSetName)
    lrecTempRecordSet.MoveFirst()

    adMinimumFieldValue = 1.0E+20#
    adMaximumFieldValue = -1.0E+20#

    While Not lrecTempRecordSet.EOF

      If Not IsDBNull(lrecTempRecordSet.Fields(alFieldIndex).Value) Then

        ' The extra parentheses pass the running value by value to Max and Min.
        adMaximumFieldValue = Max((adMaximumFieldValue), CDbl(lrecTempRecordSet.Fields(alFieldIndex).Value))
        adMinimumFieldValue = Min((adMinimumFieldValue), CDbl(lrecTempRecordSet.Fields(alFieldIndex).Value))
      End If
      lrecTempRecordSet.MoveNext()
    End While

    lrecTempRecordSet.Close()
  End Sub
  ''' <summary>
  ''' Returns the largest value of one field over the recordset, or 0 when MoveFirst fails, as it
  ''' does on an empty recordset. The first record seeds the result and is then compared again,
  ''' which leaves it unchanged. On Error Resume Next stays active in the loop, so a record whose
  ''' value cannot be converted is skipped and the previous maximum kept. The cursor is left at EOF.
  ''' Example: 3, 7, 5 give 7.
  ''' </summary>
  Public Function MaximumFieldValueInARecordSet(ByRef arsRecordSet As DAO.Recordset, ByRef alFieldId As Integer) As Double
    Dim ldMaximumValue As Double
    Dim ldAbsoluteMaximumValue As Double

    ldAbsoluteMaximumValue = 0 '//Initialization

    On Error Resume Next
    arsRecordSet.MoveFirst()
    If Err.Number > 0 Then
      MaximumFieldValueInARecordSet = ldAbsoluteMaximumValue
      Exit Function
    End If
    ldMaximumValue = arsRecordSet.Fields(alFieldId).Value
    While arsRecordSet.EOF = False
      ldMaximumValue = Max(CDbl(arsRecordSet.Fields(alFieldId).Value), ldMaximumValue)

      arsRecordSet.MoveNext()
    End While
    ldAbsoluteMaximumValue = ldMaximumValue
    MaximumFieldValueInARecordSet = ldAbsoluteMaximumValue
  End Function
  ''' <summary>
  ''' Mirror of MaximumFieldValueInARecordSet for the smallest value, with the same 0 result when
  ''' MoveFirst fails and the same skip-on-error behaviour in the loop; the field value goes to Min
  ''' without an explicit CDbl. Example: 3, 7, 5 give 3.
  ''' </summary>
  Public Function MinimumFieldValueInARecordSet(ByRef arsRecordSet As DAO.Recordset, ByRef alFieldId As Integer) As Double
    Dim ldMinimumValue As Double
    Dim ldAbsoluteMinimumValue As Double

    ldAbsoluteMinimumValue = 0 '//Initialization

    On Error Resume Next
    arsRecordSet.MoveFirst()
    If Err.Number > 0 Then
      MinimumFieldValueInARecordSet = ldAbsoluteMinimumValue
      Exit Function
    End If

    ldMinimumValue = arsRecordSet.Fields(alFieldId).Value
    While arsRecordSet.EOF = False
      ldMinimumValue = Min(arsRecordSet.Fields(alFieldId).Value, ldMinimumValue)
      arsRecordSet.MoveNext()
    End While
    ldAbsoluteMinimumValue = ldMinimumValue
    MinimumFieldValueInARecordSet = ldAbsoluteMinimumValue
  End Function
  ''' <summary>
  ''' Replaces, in the original table, all rows of every ChemicalID present in the edited table.
  ''' First each distinct ChemicalID in the edited table is deleted from the original, one DELETE
  ''' per ID; then the edited rows are appended with INSERT INTO ... SELECT. The SELECT names every
  ''' edited field except the last one and gives no target column list, so values land by position:
  ''' edited fields A, B, C, D send A, B and C to the original's first three columns. abOk is not
  ''' changed.
  ''' </summary>
  Public Sub MergeEditedDataIntoDataSet(ByRef adbSADAFile As DAO.Database, ByRef asOriginalDataSetName As String, ByRef asEditedDataSetName As String, ByRef abOk As Boolean)
    Dim lrecMergeChemicalID As DAO.Recordset
    Dim lsOldSqlStatement As String
    Dim llFieldCounter As Integer
    Dim lsEditedDataSetfields As String
    Dim lasNewDataSetFields() As String
    Dim lrecNewDataSetRecordSet As DAO.Recordset

    lsOldSqlStatement = "SELECT DISTINCT [" & asEditedDataSetName & "].ChemicalID FROM [" & asEditedDataSetName & "];"
    lrecMergeChemicalID = adbSADAFile.OpenRecordset(lsOldSqlStatement)
    lrecMergeChemicalID.MoveFirst()
    Do While Not lrecMergeChemicalID.EOF
      ' Table names are bracketed so names with spaces work; the ChemicalID is concatenated as a
      ' number.
      lsOldSqlStatement = "DELETE [" & asOriginalDataSetName & "].ChemicalID From [" & asOriginalDataSetName & "] WHERE [" & asOriginalDataSetName & "].ChemicalID = " & lrecMergeChemicalID.Fields("ChemicalID").Value & ";"
      Call adbSADAFile.Execute(lsOldSqlStatement)

      lrecMergeChemicalID.MoveNext()
    Loop
    Call lrecMergeChemicalID.Close()

    lrecNewDataSetRecordSet = adbSADAFile.OpenRecordset(asEditedDataSetName)
    ReDim lasNewDataSetFields(lrecNewDataSetRecordSet.Fields.Count - 1)
    lsEditedDataSetfields = ""

    For llFieldCounter = 0 To lrecNewDataSetRecordSet.Fields.Count - 2
      ' Each field name is qualified with the bracketed table name; the trailing comma and space
      ' are cut off after the loop.
      lsEditedDataSetfields = lsEditedDataSetfields & "[" & asEditedDataSetName & "].[" & lrecNewDataSetRecordSet.Fields(llFieldCounter).Name & "], "
    Next llFieldCounter
    lsEditedDataSetfields = Left(lsEditedDataSetfields, Len(lsEditedDataSetfields) - 2)
    lrecNewDataSetRecordSet = Nothing

    lsOldSqlStatement = "INSERT INTO [" & asOriginalDataSetName & "] SELECT " & lsEditedDataSetfields & " From [" & asEditedDataSetName & "];"
    Call adbSADAFile.Execute(lsOldSqlStatement)
  End Sub
  ''' <summary>
  ''' Deletes only the rows of alChemicalID from the original table, then appends every row of the
  ''' edited table with SELECT *, whatever ChemicalID those rows carry; the positional insert needs
  ''' both tables to share column order. abOk is not changed.
  ''' </summary>
  Public Sub MergeEditedDataIntoDataSet_New(ByRef adbSADAFile As DAO.Database, ByRef asOriginalDataSetName As String, ByRef asEditedDataSetName As String, ByRef abOk As Boolean, ByRef alChemicalID As Integer)
    Dim lsSQLStatement As String

    lsSQLStatement = "DELETE * From [" & asOriginalDataSetName & "] WHERE [" & asOriginalDataSetName & "].ChemicalID = " & alChemicalID & ";"
    Call adbSADAFile.Execute(lsSQLStatement)

    lsSQLStatement = "INSERT INTO [" & asOriginalDataSetName & "] SELECT * From [" & asEditedDataSetName & "];"
    Call adbSADAFile.Execute(lsSQLStatement)
  End Sub

  ''' <summary>
  ''' Finishes rows in Selected Data whose ChemicalID is 0: each gets alChemicalID, DuplicateID 0,
  ''' the contaminant name, the media string for the chemical's media type and, when a CAS column
  ''' exists, the CAS number. The chemical's rows are then queried again and duplicate tags
  ''' recomputed over them. PrimaryDataColumn holds one-based column numbers while Fields is
  ''' zero-based, hence the -1: slot 0 at column 3 writes Fields(2).
  ''' </summary>
  Public Sub CorrectNewlyInsertedEditedData(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalID As Integer, ByRef aclsSADAConstants As clsSADAConstants)
    Dim lrecEditedSelectedData As DAO.Recordset
    Dim lsSQLStatement As String
    Dim lsNewContaminantName As String
    Dim lbThereIsAtLeast1ComponentDuplicate As Boolean
    Dim lbThereIsAtLeast1SpatialDuplicate As Boolean

    lsNewContaminantName = aclsDataQueryTools.ContaminantNameUnderGeneralAnalysis(alChemicalID)

    lsSQLStatement = "Select * from [Selected Data] where ChemicalID = 0"
    lrecEditedSelectedData = aclsDataQueryTools.SADAFile.OpenRecordset(lsSQLStatement)
    ' Testing RecordCount first keeps MoveFirst from running on an empty result.
    If lrecEditedSelectedData.RecordCount > 0 Then
      lrecEditedSelectedData.MoveFirst()
      Do While Not lrecEditedSelectedData.EOF
        lrecEditedSelectedData.Edit()
        lrecEditedSelectedData.Fields("ChemicalID").Value = alChemicalID
        lrecEditedSelectedData.Fields("DuplicateID").Value = 0
        lrecEditedSelectedData.Fields(aclsDataQueryTools.PrimaryDataColumn(0) - 1).Value = lsNewContaminantName
        lrecEditedSelectedData.Fields(aclsDataQueryTools.PrimaryDataColumn(7) - 1).Value = aclsDataQueryTools.MediaData.MediaString(aclsDataQueryTools.MediaType(alChemicalID))
        ' When slot 1 is -1 there is no CAS column to address, and the write is skipped.
        If Not aclsDataQueryTools.PrimaryDataColumn(1) = -1 Then lrecEditedSelectedData.Fields(aclsDataQueryTools.PrimaryDataColumn(1) - 1).Value = aclsDataQueryTools.CASNumbers(alChemicalID)
        Call lrecEditedSelectedData.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
        lrecEditedSelectedData.MoveNext()
      Loop
    End If
    lrecEditedSelectedData.Close()

    ' The same recordset variable goes to QueryAllFields and then to the duplicate-tagging
    ' routine, which reports two flags; only the component-duplicate flag is tested for the
    ' message.
    Call QueryAllFields(aclsDataQueryTools, alChemicalID, lrecEditedSelectedData, True)

    Call IdentifyAndAssignDuplicateTagsInSampleRecordsetAlternate(aclsDataQueryTools, lrecEditedSelectedData, lbThereIsAtLeast1ComponentDuplicate, lbThereIsAtLeast1SpatialDuplicate)
    If lbThereIsAtLeast1ComponentDuplicate Then MsgBox("Warning: Spatial duplicates exist in this data set.")

  End Sub
  ''' <summary>
  ''' Adds freshly imported contaminants to the database and, unless the data are a results gallery,
  ''' refreshes date ranges and other derived information. llNumberOfContaminantsAddedToTheDatabase
  ''' is 0 when passed as the old count, so the update routine reads media IDs from alMediaId(1) to
  ''' alMediaId(n); it then overwrites that variable with the General Indexes row count. Errors are
  ''' resumed throughout, and abOk as passed in decides whether the after-edit refresh does
  ''' anything.
  ''' </summary>
  Public Sub AddNewlyImportedDataToTheSADAFile(ByRef asNewContaminantNames() As String, ByRef asNewContaminantCASNumbers() As String, ByRef adbSADAFile As DAO.Database, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alNumberOfContaminantsBeforeNewContaminant As Integer, ByRef alMediaId() As Integer, ByRef aclsMediaData As clsMediaData, ByRef alNumberOfImportColumns As Integer, ByRef alPrimaryDataColumn() As Integer, ByRef abThisDataIsResultsGallery As Boolean, ByRef aclsDataSpatialExtent As clsDataSpatialExtent, ByRef alNewDataTypes() As Integer, ByRef alNewDataSubTypes() As Integer, ByRef abNewWarnUserAboutDepth() As Boolean, ByRef abNewWarnUserAboutExtent() As Boolean, ByRef abContaminantMayBeIncluded() As Boolean, ByRef abContaminantIsDeleted() As Boolean, ByRef acolLegends As colLegends, ByRef asLegendKeys(,) As String, ByRef abOk As Boolean)
    Dim llNumberOfNewContaminants As Integer 'stores the size of the NewContaminantName() array. (Also the number of new contaminants)
    Dim llNumberOfContaminantsAddedToTheDatabase As Integer
    Dim lsSelectedDataMergeName As String
    Dim lsTempDescription As String
    On Error Resume Next

    ' Names are one-based, so UBound is the number of new contaminants.
    llNumberOfNewContaminants = UBound(asNewContaminantNames)

    Call UpdateSADAFileAfterANewContaminantHasBeenEnteredRegardlessOfItsType(adbSADAFile, llNumberOfNewContaminants, llNumberOfContaminantsAddedToTheDatabase, asNewContaminantNames, asNewContaminantCASNumbers, aclsAnalysisTypes, aclsMediaData, alMediaId, aclsDataSpatialExtent, alNewDataTypes, alNewDataSubTypes, acolLegends, asLegendKeys, abNewWarnUserAboutDepth, abNewWarnUserAboutExtent, abContaminantIsDeleted, abContaminantMayBeIncluded)

    If abThisDataIsResultsGallery Then
      'The results pictures for these types of data are handled differently, they do not first need to be edited and subsequently imported.

    Else
      ' The total passed is the caller's count before the import plus the new ones, e.g. 20 + 2 =
      ' 22; the two empty strings receive the computed minimum start and maximum end dates.
      Call UpdateInformationAfterDataHasBeenEdited(adbSADAFile, alNumberOfContaminantsBeforeNewContaminant + llNumberOfNewContaminants, alPrimaryDataColumn, lsSelectedDataMergeName, lsTempDescription, abOk)
    End If
  End Sub

  ''' <summary>
  ''' Registers a newly created user grid model as one extra contaminant. Single-entry arrays at
  ''' index 1 describe it with media type 8, data type 1, the model's data subtype and both warnings
  ''' on; the deleted and include flags are left for the update routine, which sets them to False
  ''' and True. Legend keys are widened for one entry, the model's legends added, default keys built
  ''' for chemical old + 1 and then pointed at "Default Color", before the shared database update
  ''' runs.
  ''' </summary>
  Public Sub AddNewlyCreatedUserModelToTheSADAFile(ByRef aclsStandardUserGridModel As clsStandardUserGridModel, ByRef adbSADAFile As DAO.Database, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alNumberOfContaminantsBeforeThisUserModel As Integer, ByRef aclsMediaData As clsMediaData, ByRef alMediaType() As Integer, ByVal aclsDataSpatialExtent As clsDataSpatialExtent, ByRef acolLegends As colLegends, ByVal asLegendKeys(,) As String, ByRef abOk As Boolean)
    Dim llNumberOfNewContaminants As Integer
    Dim llNumberOfContaminantsAddedToTheDatabase As Integer
    '******REMEDIATION DESIGN*******
    Dim larrNewContaminantsDataTypeID() As Integer
    Dim larrNewContaminantsDataSubTypeID() As Integer
    Dim larrNewContaminantsMediaTypeID() As Integer
    Dim lasNewContaminantCASNumbers() As String
    Dim larrNewContaminantNames() As String
    Dim lablWarnUserAboutDepth() As Boolean
    Dim lablWarnUserAboutExtent() As Boolean
    Dim lablContaminantIsDeleted() As Boolean
    Dim lablIncludeDataInTable() As Boolean
    '******REMEDIATION DESIGN*******
    Dim llErrorManagerCounter As Integer
    Dim lclsSADAConstants As New clsSADAConstants
    On Error Resume Next
    Dim lclsLegend As clsLegend

    ' Exactly one new contaminant; every array below is sized 0 to 1 and used at index 1.
    llNumberOfNewContaminants = 1

    '//First information
    ReDim larrNewContaminantNames(llNumberOfNewContaminants)
    ReDim lasNewContaminantCASNumbers(llNumberOfNewContaminants)
    ReDim larrNewContaminantsMediaTypeID(llNumberOfNewContaminants)
    ReDim larrNewContaminantsDataTypeID(llNumberOfNewContaminants)
    ReDim larrNewContaminantsDataSubTypeID(llNumberOfNewContaminants)
    ReDim lablWarnUserAboutDepth(llNumberOfNewContaminants)
    ReDim lablWarnUserAboutExtent(llNumberOfNewContaminants)
    ReDim lablContaminantIsDeleted(llNumberOfNewContaminants)
    ReDim lablIncludeDataInTable(llNumberOfNewContaminants)
    larrNewContaminantNames(1) = aclsStandardUserGridModel.Name
    lasNewContaminantCASNumbers(1) = ""
    larrNewContaminantsMediaTypeID(1) = 8
    larrNewContaminantsDataTypeID(1) = 1
    larrNewContaminantsDataSubTypeID(1) = aclsStandardUserGridModel.DataSubtype
    lablWarnUserAboutDepth(1) = True
    lablWarnUserAboutExtent(1) = True


    'Set SADA to look for media attributes for the user defined model
    Call ExpandLegendKeysToIncludeNewContaminants(asLegendKeys, llNumberOfNewContaminants, lclsSADAConstants)

    If aclsStandardUserGridModel.IsStandardGrid Then
      'Generate an attribute legend from scratch
      lclsLegend = aclsStandardUserGridModel.UserDefinedModel.GenerateLegendBasedOnAttributeValues
      Call acolLegends.Add(lclsLegend, lclsLegend.Key)
    End If
    ' Both tests can be true; the probability and variance legends are then added after the
    ' attribute legend.
    If aclsStandardUserGridModel.IsGeobayesian Then
      lclsLegend = aclsStandardUserGridModel.GeobayesianModel.GenerateProbabilityLegendBasedOnAttributeValues
      Call acolLegends.Add(lclsLegend, "")
      lclsLegend = aclsStandardUserGridModel.GeobayesianModel.GenerateVarianceLegendBasedOnAttributeValues
      Call acolLegends.Add(lclsLegend, "")
    End If

    'Make changes to the database
    Call BuildDefaultCollectionOfLegendKeys(asLegendKeys, lclsSADAConstants, alNumberOfContaminantsBeforeThisUserModel + 1, alNumberOfContaminantsBeforeThisUserModel + llNumberOfNewContaminants)
    Call SetLegendKeyToAttributeLegendForAllPictureTypes(asLegendKeys, alNumberOfContaminantsBeforeThisUserModel + 1, "Default Color", lclsSADAConstants)

    ' alMediaType, not the local media array, goes to the update routine, which reads the media at
    ' alMediaType(old + 1) before recounting General Indexes; the caller's array must already hold
    ' the model's media at that position. The recount also overwrites
    ' alNumberOfContaminantsBeforeThisUserModel.
    Call UpdateSADAFileAfterANewContaminantHasBeenEnteredRegardlessOfItsType(adbSADAFile, llNumberOfNewContaminants, alNumberOfContaminantsBeforeThisUserModel, larrNewContaminantNames, lasNewContaminantCASNumbers, aclsAnalysisTypes, aclsMediaData, alMediaType, aclsDataSpatialExtent, larrNewContaminantsDataTypeID, larrNewContaminantsDataSubTypeID, acolLegends, asLegendKeys, lablWarnUserAboutDepth, lablWarnUserAboutExtent, lablContaminantIsDeleted, lablIncludeDataInTable)
  End Sub
  ''' <summary>
  ''' Registers an imported stored model result as one new contaminant, like
  ''' AddNewlyCreatedUserModelToTheSADAFile but with name, media type and data subtype supplied by
  ''' the caller and the deleted and include flags set explicitly. The legend key for
  ''' alNewChemicalID is set through aclsStoredModelResults before the shared update writes the
  ''' tables.
  ''' </summary>
  Public Sub AddNewlyImportedModelToTheSADAFile(ByRef aclsStoredModelResults As clsStoredModelResults, ByRef adbSADAFile As DAO.Database, ByRef alNewChemicalID As Integer, ByRef asNewModelName As String, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alNumberOfContaminantsBeforeThisUserModel As Integer, ByRef aclsMediaData As clsMediaData, ByRef alMediaType() As Integer, ByVal aclsDataSpatialExtent As clsDataSpatialExtent, ByRef acolLegends As colLegends, ByVal asLegendKeys(,) As String, ByRef abOk As Boolean, ByRef alNewMediaType As Integer, ByRef alNewDataSubType As Integer)
    Dim llNumberOfNewContaminants As Integer
    Dim llNumberOfContaminantsAddedToTheDatabase As Integer
    '******REMEDIATION DESIGN*******
    Dim larrNewContaminantsDataTypeID() As Integer
    Dim larrNewContaminantsDataSubTypeID() As Integer
    Dim larrNewContaminantsMediaTypeID() As Integer
    Dim lasNewContaminantCASNumbers() As String
    Dim larrNewContaminantNames() As String
    Dim lablWarnUserAboutDepth() As Boolean
    Dim lablWarnUserAboutExtent() As Boolean
    Dim lablContaminantIsDeleted() As Boolean
    Dim lablIncludeDataInTable() As Boolean
    '******REMEDIATION DESIGN*******
    Dim llErrorManagerCounter As Integer
    Dim lclsSADAConstants As New clsSADAConstants
    On Error Resume Next

    llNumberOfNewContaminants = 1

    '//First information
    ReDim larrNewContaminantNames(llNumberOfNewContaminants)
    ReDim lasNewContaminantCASNumbers(llNumberOfNewContaminants)
    ReDim larrNewContaminantsMediaTypeID(llNumberOfNewContaminants)
    ReDim larrNewContaminantsDataTypeID(llNumberOfNewContaminants)
    ReDim larrNewContaminantsDataSubTypeID(llNumberOfNewContaminants)
    ReDim lablWarnUserAboutDepth(llNumberOfNewContaminants)
    ReDim lablWarnUserAboutExtent(llNumberOfNewContaminants)
    ReDim lablContaminantIsDeleted(llNumberOfNewContaminants)
    ReDim lablIncludeDataInTable(llNumberOfNewContaminants)
    larrNewContaminantNames(1) = asNewModelName
    lasNewContaminantCASNumbers(1) = ""
    larrNewContaminantsMediaTypeID(1) = alNewMediaType
    larrNewContaminantsDataTypeID(1) = 1
    larrNewContaminantsDataSubTypeID(1) = alNewDataSubType
    lablWarnUserAboutDepth(1) = True
    lablWarnUserAboutExtent(1) = True
    lablContaminantIsDeleted(1) = False
    lablIncludeDataInTable(1) = True


    '******REMEDIATION DESIGN*******

    'Set SADA to look for media attributes for the user defined model
    Call ExpandLegendKeysToIncludeNewContaminants(asLegendKeys, llNumberOfNewContaminants, lclsSADAConstants)
    Call aclsStoredModelResults.SetLegendKeyToAttributeLegendForAllPictureTypes(asLegendKeys, alNewChemicalID, "Default Color")


    'Make changes to the database
    Call UpdateSADAFileAfterANewContaminantHasBeenEnteredRegardlessOfItsType(adbSADAFile, llNumberOfNewContaminants, alNumberOfContaminantsBeforeThisUserModel, larrNewContaminantNames, lasNewContaminantCASNumbers, aclsAnalysisTypes, aclsMediaData, alMediaType, aclsDataSpatialExtent, larrNewContaminantsDataTypeID, larrNewContaminantsDataSubTypeID, acolLegends, asLegendKeys, lablWarnUserAboutDepth, lablWarnUserAboutExtent, lablContaminantIsDeleted, lablIncludeDataInTable)
  End Sub
  Public Sub AddNewlyCreatedResultsGalleryToTheSADAFile(ByRef asResultsGalleryName As String, ByRef adbSADAFile As DAO.Database, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsMediaData As clsMediaData, ByRef alMediaType() As Integer, ByRef alOldNumberOfContaminants As Integer, ByRef aclsDataSpatialExtent As clsDataSpatialExtent, ByRef acolLegends As colLegends, ByRef asLegendKeys(,) As String, ByRef abOk As Boolean)
    Dim llNumberOfContaminantsAddedToTheDatabase As Integer
    '******REMEDIATION DESIGN*******
    Dim larrNewContaminantsDataSubTypeID() As Integer
    Dim larrNewContaminantsMediaTypeID() As Integer
    Dim lasNewContaminantCASNumbers() As String
    Dim larrNewContaminantNames() As String
    Dim lablWarnUserAboutDepth() As Boolean
    Dim lablWarnUserAboutExtent() As Boolean
    Dim lablContaminantIsDeleted() As Boolean
    Dim lablIncludeDataInTable() As Boolean

  End Sub
  ''' <summary>
  ''' Refreshes information derived from the data after editing, but only when abOk is already True
  ''' on entry. When slot 8 of the primary columns is not -1, the minimum start and maximum end
  ''' dates are computed and the time interval table is edited with them; derived tables are then
  ''' refreshed for alNumberOfContaminants. abOk ends True whatever the date edit reported, since it
  ''' is set after both calls.
  ''' </summary>
  Public Sub UpdateInformationAfterDataHasBeenEdited(ByRef adbSADAFile As DAO.Database, ByRef alNumberOfContaminants As Integer, ByRef alPrimaryDataColumn() As Integer, ByRef asMinimumStartingDate As String, ByRef asMaximumEndingDate As String, ByRef abOk As Boolean)
    Dim lclsSADAConstants As New clsSADAConstants

    If abOk Then

      If alPrimaryDataColumn(8) <> -1 Then 'There exist starting dates
        Call CalculateMinimumAndMaximumDatesForAllData(adbSADAFile, alPrimaryDataColumn(8), asMinimumStartingDate, asMaximumEndingDate)
        Call EditTimeIntervalTableForMinAndMaxDates(adbSADAFile, asMinimumStartingDate, asMaximumEndingDate, abOk)
      End If

      Call UpdateMiscellaneousAfterDataEditing(adbSADAFile, alNumberOfContaminants)

      abOk = True

    End If

    lclsSADAConstants = Nothing
  End Sub
  ''' <summary>
  ''' Same refresh without the date step and without the abOk gate: abOk is cleared, derived tables
  ''' refreshed and abOk set True, so an error inside the refresh leaves the caller's flag False.
  ''' </summary>
  Public Sub UpdateInformationAfterProfessionalJudgmentDataHasBeenEdited(ByRef adbSADAFile As DAO.Database, ByRef alNumberOfContaminants As Integer, ByRef abOk As Boolean)
    Dim llTemp1 As Integer
    Dim lsTemp1 As String
    Dim lsTemp2 As String
    abOk = False


    Call UpdateMiscellaneousAfterDataEditing(adbSADAFile, alNumberOfContaminants)


    abOk = True
  End Sub
  ''' <summary>
  ''' Appends alNumberOfNewRows rows to a table, giving every field from position 1 on the missing
  ''' value and TableIndexer consecutive numbers from alStartingTableIndexerValue: a start of 10 and
  ''' three rows give 10, 11 and 12. Field 0 is not written and keeps its default unless it is
  ''' TableIndexer. The TableIndexer assignment follows the fill loop, so it overwrites the missing
  ''' value that field was given.
  ''' </summary>
  Public Sub AddANewRowToARecordSetAndPopulateItWithMissingValues(ByRef adbSADAFile As DAO.Database, ByRef asRecordSetName As String, ByRef adMissingValue As Double, ByRef alNumberOfNewRows As Integer, ByRef alStartingTableIndexerValue As Integer)
    Dim llFieldCounter As Integer
    Dim llNewRowCounter As Integer
    Dim lrecTempRecordSet As DAO.Recordset

    lrecTempRecordSet = adbSADAFile.OpenRecordset(asRecordSetName)
    lrecTempRecordSet.Index = "TableIndexer"

    For llNewRowCounter = 1 To alNumberOfNewRows
      lrecTempRecordSet.AddNew()

      For llFieldCounter = 1 To lrecTempRecordSet.Fields.Count - 1
        lrecTempRecordSet.Fields(llFieldCounter).Value = adMissingValue
      Next llFieldCounter
      lrecTempRecordSet.Fields("TableIndexer").Value = alStartingTableIndexerValue + llNewRowCounter - 1
      Call lrecTempRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
    Next llNewRowCounter

    lrecTempRecordSet.Close()
    lrecTempRecordSet = Nothing
  End Sub
  ''' <summary>
  ''' Tells whether a non-deleted contaminant in the given media already has this exact name.
  ''' alMediaTypeContaminantArray(media, k) maps the k-th contaminant of the media to its overall
  ''' index, which indexes the name and deleted arrays. Example: media 2 holds overall contaminants
  ''' 5 and 9, 5 deleted, 9 named "Lead"; a new name "Lead" returns True through 9, while "lead"
  ''' returns False because the comparison is binary. A media with no contaminants returns False.
  ''' </summary>
  Public Function ContaminantNameAlreadyExistsForThisMediaType(ByRef alMediaId As Integer, ByRef asNewContaminantName As String, ByRef asPreviousContaminantNames() As String, ByRef alNumberOfContaminantsInThisMedia As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef abPreviousContaminantIsDeleted() As Boolean) As Boolean
    Dim llContaminantCounter As Integer

    ContaminantNameAlreadyExistsForThisMediaType = False
    For llContaminantCounter = 1 To alNumberOfContaminantsInThisMedia
      If abPreviousContaminantIsDeleted(alMediaTypeContaminantArray(alMediaId, llContaminantCounter)) = False Then
        If asPreviousContaminantNames(alMediaTypeContaminantArray(alMediaId, llContaminantCounter)) = asNewContaminantName Then
          ContaminantNameAlreadyExistsForThisMediaType = True
          Exit For
        End If
      End If
    Next llContaminantCounter
  End Function
  ''' <summary>
  ''' Same test for CAS numbers with the same mapping and deleted-entry skip; two empty strings
  ''' compare equal, so an empty new CAS number matches any non-deleted contaminant of the media
  ''' whose CAS is empty.
  ''' </summary>
  Public Function CasNumberAlreadyExistsForThisMediaType(ByRef alMediaId As Integer, ByRef asNewCASNumber As String, ByRef asPreviousCasNumbers() As String, ByRef alNumberOfContaminantsInThisMedia As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef abPreviousContaminantIsDeleted() As Boolean) As Boolean
    Dim llContaminantCounter As Integer

    CasNumberAlreadyExistsForThisMediaType = False

    For llContaminantCounter = 1 To alNumberOfContaminantsInThisMedia
      If abPreviousContaminantIsDeleted(alMediaTypeContaminantArray(alMediaId, llContaminantCounter)) = False Then

        If asPreviousCasNumbers(alMediaTypeContaminantArray(alMediaId, llContaminantCounter)) = asNewCASNumber Then
          CasNumberAlreadyExistsForThisMediaType = True
          Exit For
        End If
      End If
    Next llContaminantCounter

  End Function
  ''' <summary>
  ''' Copies the first 13 rows with TableIndexer &gt;= the given start, ordered by TableIndexer,
  ''' into a string array indexed (row 1 to 13, field position 0 to Count - 1), with nulls replaced
  ''' by the missing value's text. Each copied TableIndexer is then raised by
  ''' alNumberOfNewContaminants so PastePooledInformationIntoRecordSet can write the rows back after
  ''' the new ones. Example: start 21, n 2: the row with TableIndexer 21 is stored as "23". The
  ''' table needs at least 13 such rows.
  ''' </summary>
  Public Sub CopyPooledInformationFromARecordSetAndIncrementItsTableIndexerField(ByRef adbSADAFile As DAO.Database, ByRef asRecordSetName As String, ByRef llPooledInformationStartingIndex As Integer, ByRef adMissingValue As Double, ByRef asPooledInformationArray(,) As String, ByRef alNumberOfNewContaminants As Integer)
    Dim llColumnCounter As Integer
    Dim llRowCounter As Integer
    Dim lrecTempRecordSet As DAO.Recordset
    Dim lclsMediaTypes As New clsMediaTypes
    Dim lsTableToOpen As String

    lsTableToOpen = "Select * from [" & asRecordSetName & "] where [" & asRecordSetName & "].TableIndexer >= " & CStr(llPooledInformationStartingIndex) & " Order by [" & asRecordSetName & "].TableIndexer"
    lrecTempRecordSet = adbSADAFile.OpenRecordset(lsTableToOpen)

    ' Row 0 of the array is not used.
    ReDim asPooledInformationArray(13, lrecTempRecordSet.Fields.Count - 1)

    lrecTempRecordSet.MoveFirst()
    For llRowCounter = 1 To 13
      For llColumnCounter = 0 To lrecTempRecordSet.Fields.Count - 1
        If Not IsDBNull(lrecTempRecordSet.Fields(llColumnCounter).Value) Then
          asPooledInformationArray(llRowCounter, llColumnCounter) = lrecTempRecordSet.Fields(llColumnCounter).Value
        Else
          ' The Double missing value is stored as its text, so -999 becomes "-999".
          asPooledInformationArray(llRowCounter, llColumnCounter) = adMissingValue
        End If
      Next llColumnCounter
      lrecTempRecordSet.MoveNext()
    Next llRowCounter

    For llRowCounter = 1 To 13
      ' The stored text is converted with CInt, increased and written back as text; the
      ' TableIndexer position is looked up by name.
      asPooledInformationArray(llRowCounter, FieldLocationGivenFieldName(lrecTempRecordSet, "TableIndexer")) = CStr(CInt(asPooledInformationArray(llRowCounter, FieldLocationGivenFieldName(lrecTempRecordSet, "TableIndexer"))) + alNumberOfNewContaminants)
    Next llRowCounter

    lrecTempRecordSet.Close()
    lrecTempRecordSet = Nothing

  End Sub
  ''' <summary>
  ''' Rebuilds Temporary Selected Data as a copy of part of Selected Data and gives it a primary,
  ''' unique index on TableIndexer. ChemicalID 0 copies rows whose TableIndexer is 0; an ID above
  ''' the contaminant count copies rows whose media column equals asMediaType; any other ID copies
  ''' that chemical's rows. Errors are resumed, and abOk is False when an error is pending after the
  ''' index is appended, covering failures of both the copy and the index.
  ''' </summary>
  Public Sub CreateATemporaryTableFromExistingDataStructureForAddingAndEditingData(ByRef adbSADAFile As DAO.Database, ByRef alPrimaryDataColumnForMedia As Integer, ByRef alNumberOfContaminants As Integer, ByRef asMediaType As String, ByRef alChemicalID As Integer, ByRef abOk As Boolean)
    Dim lsOldSqlStatement As String
    Dim lsNewSqlStatement As String
    Dim lrecTempRecordSet As DAO.Recordset
    Dim llCounter As Integer
    Dim llTemp1 As Integer
    Dim lsTemp1 As String
    Dim lsTemp2 As String
    Dim lsName As String
    Dim laColumnCompositeKeyField() As DAO.Field
    Dim lField As DAO.Field
    Dim lIndex2 As DAO.Index
    Dim ctdTableDef As DAO.TableDef


    Err.Clear()
    On Error Resume Next
    ' Any earlier copy is dropped first, since SELECT INTO cannot write over an existing table;
    ' the error raised when none exists is cleared.
    adbSADAFile.TableDefs.Delete("Temporary Selected Data")
    adbSADAFile.TableDefs.Refresh()
    Err.Clear()


    If alChemicalID = 0 Then
      lsNewSqlStatement = "Select *  into [Temporary Selected Data] from [Selected Data] where [Selected Data].TableIndexer = " & "0" & ";"
    ElseIf alChemicalID > alNumberOfContaminants Then
      lrecTempRecordSet = adbSADAFile.OpenRecordset("Selected Data")
      ' alPrimaryDataColumnForMedia is used directly as the zero-based field position to fetch the
      ' media column's name.
      lsName = lrecTempRecordSet.Fields(alPrimaryDataColumnForMedia).Name
      lrecTempRecordSet = Nothing
      ' Single quotes in the media text are doubled so the text stays one SQL literal.
      lsNewSqlStatement = "Select * into [Temporary Selected Data] From [Selected Data] where [Selected Data].[" & lsName & "]='" & Replace(asMediaType, "'", "''") & "';"
    Else
      lsNewSqlStatement = "Select * into [Temporary Selected Data] From [Selected Data] where [Selected Data].ChemicalId = " & CStr(alChemicalID) & ";"
    End If
    Call adbSADAFile.Execute(lsNewSqlStatement)
    ' Refreshing TableDefs makes the newly created table visible to the lookup below.
    adbSADAFile.TableDefs.Refresh()

    ctdTableDef = adbSADAFile.TableDefs("Temporary Selected Data")
    lIndex2 = ctdTableDef.CreateIndex("TableIndexer")
    lIndex2.Primary = True
    lIndex2.Unique = True
    ' CreateField on the index only names the column, binding the index to the existing
    ' TableIndexer column rather than adding one.
    lField = ctdTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
    lIndex2.Fields.Append(lField)

    ctdTableDef.Indexes.Append(lIndex2)

    ' Err.Number still holds any error raised since the Err.Clear after the drop, so failures in
    ' the copy or the index show up here.
    If Err.Number <> 0 Then
      abOk = False
      Exit Sub
    End If
    abOk = True
  End Sub
  ''' <summary>
  ''' Writes the 13 saved rows back: for each offset 0 to 12 it seeks TableIndexer start + offset,
  ''' adds the row when absent and edits it otherwise, then writes every field, TableIndexer
  ''' included, from array row offset + 1. Since the copy already raised TableIndexer by n, the
  ''' written key equals the sought one. Example: copy start 21, n 2, paste start 23: offset 0 seeks
  ''' 23 and writes the row first stored with TableIndexer 21.
  ''' </summary>
  Public Sub PastePooledInformationIntoRecordSet(ByRef adbSADAFile As DAO.Database, ByRef asRecordSetName As String, ByRef asPooledInformationArray(,) As String, ByRef alStartingIndexForPooledInformation As Integer)
    Dim llColumnCounter As Integer
    Dim llRowCounter As Integer
    Dim lrecTempRecordSet As DAO.Recordset
    Dim lclsSadaConstants As New clsSADAConstants

    lrecTempRecordSet = adbSADAFile.OpenRecordset(asRecordSetName)
    lrecTempRecordSet.Index = "TableIndexer"
    For llRowCounter = 0 To 12
      lrecTempRecordSet.Seek("=", alStartingIndexForPooledInformation + llRowCounter)
      If lrecTempRecordSet.NoMatch Then
        lrecTempRecordSet.AddNew()
        ' The key is set before the field loop so the added row has it, even though the loop
        ' writes it again.
        lrecTempRecordSet.Fields("TableIndexer").Value = alStartingIndexForPooledInformation + llRowCounter
      Else
        lrecTempRecordSet.Edit()
      End If
      For llColumnCounter = 0 To lrecTempRecordSet.Fields.Count - 1
        lrecTempRecordSet.Fields(llColumnCounter).Value = asPooledInformationArray(llRowCounter + 1, llColumnCounter)
      Next llColumnCounter
      Call lrecTempRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
    Next llRowCounter
    lrecTempRecordSet.Close()

  End Sub
  ''' <summary>
  ''' Resets rows start to start + n - 1 of a table to the missing value in every field except
  ''' TableIndexer, which keeps each row's key. The rows must already exist, since Seek is not
  ''' followed by a NoMatch test. Example: start 21 and n 2 reset rows 21 and 22.
  ''' </summary>
  Public Sub PlaceMissingValuesIntoNewContaminantsPosition(ByRef adbSADAFile As DAO.Database, ByRef asRecordSetName As String, ByRef adMissingValue As Double, ByRef alNewContaminantStartingIndex As Integer, ByRef alNumberOfNewContaminants As Integer)
    Dim llColumnCounter As Integer
    Dim llRowCounter As Integer
    Dim lrecTempRecordSet As DAO.Recordset
    Dim lsTempString As String


    lrecTempRecordSet = adbSADAFile.OpenRecordset(asRecordSetName)
    lrecTempRecordSet.Index = "TableIndexer"
    For llRowCounter = 1 To alNumberOfNewContaminants
      lrecTempRecordSet.Seek("=", alNewContaminantStartingIndex + llRowCounter - 1)
      lrecTempRecordSet.Edit()
      For llColumnCounter = 0 To lrecTempRecordSet.Fields.Count - 1
        If llColumnCounter <> FieldLocationGivenFieldName(lrecTempRecordSet, "TableIndexer") Then
          lrecTempRecordSet.Fields(llColumnCounter).Value = adMissingValue
        End If
      Next llColumnCounter
      Call lrecTempRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
    Next llRowCounter

    lrecTempRecordSet = Nothing
  End Sub
  ''' <summary>
  ''' The row and column come from the grid's MouseRow and MouseCol properties.
  ''' </summary>
  Public Sub CellWhereMouseClickHappened(ByRef adX As Double, ByRef adY As Double, ByRef aMSFLEXGrid As AxMSFlexGridLib.AxMSFlexGrid, ByRef alRowID As Integer, ByRef alColumnId As Integer)

    alRowID = aMSFLEXGrid.MouseRow
    alColumnId = aMSFLEXGrid.MouseCol

  End Sub
  ''' <summary>
  ''' Central routine for adding contaminants of any kind; it does nothing when
  ''' alNumberOfNewContaminants is 0 or less. It marks each new entry not deleted and includable,
  ''' copies the new entries' media from alMediaId positions old + 1 onward, then recounts General
  ''' Indexes: alOldNumberOfContaminants is overwritten with that count and the new entries start at
  ''' count + 1. Legend tables are rebuilt before the per-table additions, which all use the
  ''' recounted values, and a final refresh covers old plus new contaminants.
  ''' </summary>
  Public Sub UpdateSADAFileAfterANewContaminantHasBeenEnteredRegardlessOfItsType(ByRef adbSADAFile As DAO.Database, ByRef alNumberOfNewContaminants As Integer, ByRef alOldNumberOfContaminants As Integer, ByRef asNewContaminantNames() As String, ByRef asNewContaminantCASNumbers() As String, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsMediaData As clsMediaData, ByRef alMediaId() As Integer, ByRef aclsDataSpatialExtent As clsDataSpatialExtent, ByRef alNewDataTypes() As Integer, ByRef alNewDataSubTypes() As Integer, ByRef acolLegends As colLegends, ByRef asLegendKeys(,) As String, ByRef abNewWarnUserAboutDepth() As Boolean, ByRef abNewWarnUserAboutExtent() As Boolean, ByRef abContaminantIsDeleted() As Boolean, ByRef abContaminantMayBeIncluded() As Boolean)
    Dim llContaminantCounterIndex As Integer
    Dim lclsGeospatialParameters As clsGeospatialParameters
    Dim lcolGeospatialParametersForNewContaminantsOnly As New colGeospatialParameters
    Dim llNumberOfContaminantsBeforeNewContaminants As Integer
    Dim larrMediaType() As Integer
    Dim larrNewContaminantStartingIndex() As Integer
    Dim llNumberOfContaminantAtLevelZero As Integer
    Dim lrecTempRecordSet As DAO.Recordset
    Dim lsContaminantIndexerTableSQL As String
    Dim llCounter As Integer
    Dim lsKey As String
    Dim lsTempString As String

    'Initialization
    If alNumberOfNewContaminants > 0 Then
      ' These flag arrays belong to the caller and come back changed.
      For llContaminantCounterIndex = 1 To alNumberOfNewContaminants
        abContaminantIsDeleted(llContaminantCounterIndex) = False
        abContaminantMayBeIncluded(llContaminantCounterIndex) = True
      Next llContaminantCounterIndex


      'BEGIN TO FILL NEW CONTAMINANT RECORD SETS
      ReDim larrMediaType(alNumberOfNewContaminants)
      For llContaminantCounterIndex = 1 To alNumberOfNewContaminants
        ' Media IDs are read with the caller's old count, before it is replaced below: old 20 and
        ' two new entries take alMediaId(21) and alMediaId(22) into positions 1 and 2.
        larrMediaType(llContaminantCounterIndex) = alMediaId(llContaminantCounterIndex + alOldNumberOfContaminants)
      Next llContaminantCounterIndex

      lsContaminantIndexerTableSQL = "Select TableIndexer from [General Indexes] order by [General Indexes].TableIndexer"
      lrecTempRecordSet = adbSADAFile.OpenRecordset(lsContaminantIndexerTableSQL)
      ' The count is the number of rows in General Indexes; an empty table gives 0 old
      ' contaminants and a start index of 1.
      llNumberOfContaminantAtLevelZero = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(lrecTempRecordSet)
      If llNumberOfContaminantAtLevelZero = 0 Then
        alOldNumberOfContaminants = 0
        llNumberOfContaminantsBeforeNewContaminants = 1
      Else
        lrecTempRecordSet.MoveLast()
        ' Example: 20 rows give an old count of 20 and a start index of 21 for the new entries.
        alOldNumberOfContaminants = llNumberOfContaminantAtLevelZero
        llNumberOfContaminantsBeforeNewContaminants = llNumberOfContaminantAtLevelZero + 1
      End If
      lrecTempRecordSet.Close()

      ' Both tables are rebuilt from the keys and legends that callers widened beforehand, so the
      ' new legend keys are saved.
      Call ConstructLegendKeysTable(adbSADAFile, asLegendKeys)
      Call ConstructLegendTable(adbSADAFile, acolLegends)

      ' The analysis index tables take the start index, not the old count, so their TableIndexer
      ' values begin at old + 1.
      Call AddNewContaminantsToAllAnalysisTypeIndexTables(adbSADAFile, aclsAnalysisTypes, asNewContaminantNames, asNewContaminantCASNumbers, llNumberOfContaminantsBeforeNewContaminants)

      'lcolGeospatialParametersForNewContaminantsOnly is a collection of geospatial parameters with indices
      'starting at 1 and ending at llNumberOfContaminantNames. The indices of these geospatialparameters will
      'not match the chemicalId, but they will coresspond in order to chemicalIDs




      For llContaminantCounterIndex = 1 To alNumberOfNewContaminants
        ' One empty parameter object per new entry, keyed "1" to n; the geospatial routine reads
        ' them back by these keys and fills in defaults.
        lclsGeospatialParameters = New clsGeospatialParameters
        lsKey = CStr(llContaminantCounterIndex)
        Call lcolGeospatialParametersForNewContaminantsOnly.Add(lsKey, lclsGeospatialParameters)
      Next llContaminantCounterIndex

      ' Geospatial Parameters is keyed from the start index while the tables below take the old
      ' count and add 1 to n themselves; both give the same TableIndexer for the k-th new entry.
      Call AddNewContaminantsToGeospatialParametersTable(adbSADAFile, lcolGeospatialParametersForNewContaminantsOnly, llNumberOfContaminantsBeforeNewContaminants, aclsDataSpatialExtent)

      Call AddNewContaminantsToBackGroundMatchTable(adbSADAFile, asNewContaminantNames, alOldNumberOfContaminants, alNumberOfNewContaminants)

      ' larrMediaType, the one-based media array for the new entries only, is passed instead of
      ' alMediaId.
      Call AddNewContaminantsToDataSummaryTable(adbSADAFile, asNewContaminantNames, asNewContaminantCASNumbers, larrMediaType, alOldNumberOfContaminants, alNumberOfNewContaminants, alNewDataTypes, alNewDataSubTypes, abNewWarnUserAboutDepth, abNewWarnUserAboutExtent, abContaminantMayBeIncluded, abContaminantIsDeleted)

      ' Here the full alMediaId array goes in, so every listed media is marked available.
      Call AddNewContaminantMediaInformationToAvailableMediaTable(adbSADAFile, aclsMediaData, alMediaId)

      Call AddNewContaminantsToContaminantsCurrentlyIncludedTable(adbSADAFile, alOldNumberOfContaminants, alNumberOfNewContaminants)

      ' The refresh runs last, over the total of old and new contaminants.
      Call UpdateMiscellaneousAfterDataEditing(adbSADAFile, alNumberOfNewContaminants + alOldNumberOfContaminants)
    End If
  End Sub

  ''' <summary>
  ''' Saves a model result under a name. A stored model builds a simple spatial result from the grid
  ''' values and layer designs; a geospatial simulation copies the current simulation result
  ''' together with its database tables, marks it permanent and stores its basic parameters. Each is
  ''' added to aclsStoredModelResults only when the local error report still has ErrorID 0, and
  ''' other data subtypes add nothing. Every path, success included, ends by replacing the caller's
  ''' report with a clone of the local one and calling DisplayErrorMessage on it.
  ''' </summary>
  Public Sub UserRequestedToSaveModelResults(ByRef asResultName As String, ByRef adbDatabase As DAO.Database, ByRef aclsGridDefinition As clsGridDefinition, ByRef acolLayerDesigns As colLayerDesigns, ByRef adEstimatedValues() As Double, ByVal alChemicalID As Integer, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef alDataSubtype As Integer, ByRef aclsErrorReport As clsErrorReport, ByRef abPleaseCreateLockAndAddTheCurrentLayerDesign As Boolean, ByRef asIAlreadyCreatedLockedAndAddedLayerDesignName As String)
    'This procedure adds the outputed spatial model result to existing ones in its storage
    'The aclsErrorReport is initialized and sent to SADA error reporting system

    Dim aclsErrorReportNewCopy As New clsErrorReport
    ' Runtime errors jump to the same exit, so the local report is still copied back and
    ' displayed.
    On Error GoTo ExitSubroutine
    Dim lclsSadaConstants As New clsSADAConstants
    Dim lclsSimpleSpatialModelResult As clsSimpleSpatialModelResult
    Dim lclsSimulationResult As clsSimulationResult

    ' The local copy is prepared from the caller's report and named after this routine; all work
    ' below reports into it.
    Call aclsErrorReportNewCopy.PrepareMeAsLocalErrorReport(aclsErrorReport, "UserRequestedToSaveModelResults")

    Select Case alDataSubtype

      Case clsDataSubTypes.StoredModel
        lclsSimpleSpatialModelResult = New clsSimpleSpatialModelResult
        Call lclsSimpleSpatialModelResult.PopulateModelResultWithBasicParametersAndModelValues(adbDatabase, alDataSubtype, aclsGridDefinition, asResultName, acolLayerDesigns, adEstimatedValues, alChemicalID, aclsErrorReportNewCopy, abPleaseCreateLockAndAddTheCurrentLayerDesign, asIAlreadyCreatedLockedAndAddedLayerDesignName)
        If aclsErrorReportNewCopy.ErrorID = 0 Then
          Call aclsStoredModelResults.SimpleSpatialModelResults.Add(lclsSimpleSpatialModelResult)
        Else
          GoTo ExitSubroutine
        End If
      Case clsDataSubTypes.GeospatialSimulation
        lclsSimulationResult = aclsStoredModelResults.SimulationResults.CurrentSimulationResult.CompleteSimulationCopyIncludingDatabaseTables(adbDatabase, asResultName, alChemicalID, acolLayerDesigns, aclsErrorReportNewCopy)
        ' The flag is cleared before the basic parameters are stored, so the stored record carries
        ' it.
        lclsSimulationResult.BasicParameters.IsATemporaryResult = False
        Call lclsSimulationResult.BasicParameters.ModelResultDatabaseSupport.StoreSimulationResultsInBasicParametersTable(adbDatabase, lclsSimulationResult.BasicParameters, aclsErrorReportNewCopy)
        If aclsErrorReportNewCopy.ErrorID = 0 Then
          Call aclsStoredModelResults.SimulationResults.Add(lclsSimulationResult)
        Else
          GoTo ExitSubroutine
        End If
    End Select

ExitSubroutine:
    aclsErrorReport = aclsErrorReportNewCopy.Clone
    aclsErrorReport.DisplayErrorMessage()
  End Sub

  ''' <summary>
  ''' Reads a text model file laid out as Xbegin, NumberOfX, XSize, Ybegin, NumberOfY, YSize, a
  ''' layer count, a top and bottom pair for each layer, a no-data marker and then the values layer
  ''' by layer, with X varying fastest within each Y row. Layers are checked and turned into a
  ''' hidden layer design added to acolLayerDesigns, and the values, optionally down-sampled, go to
  ''' adModelResults from index 1. The grid definition is replaced with the sampled grid. Errors
  ''' land in ErrorHandler, which copies the local report back to the caller.
  ''' </summary>
  Public Sub ReadExternalModelFile(ByRef asFileNameWithFullPath As String, ByRef aclsGridDefinition As clsGridDefinition, ByRef acolLayerDesigns As colLayerDesigns, ByRef adModelResults() As Double, ByRef alVerticalOrientation As Integer, ByRef asModelResultName As String, ByRef acolSimpleModelResults As colSimpleSpatialModelResults, ByRef aclsErrorReport As clsErrorReport, ByRef asLayerDesignThatWasCreated As String, ByRef abSilentImport As Boolean, ByRef alSilentSamplingRate As Integer)
    Dim lclsSADAConstants As New clsSADAConstants

    Dim lbFileIsOpen As Boolean
    Dim llDownSampleFactor As Integer
    Dim llTemp4 As Integer
    Dim llLayerCounter As Integer
    Dim llTemp2 As Integer
    Dim llTemp3 As Integer
    Dim llTemp1 As Integer
    Dim lsTemp1 As String
    Dim lsTemp2 As String
    Dim lclsLayer As clsLayer
    Dim lclsErrorReport As clsErrorReport
    Dim lclsTemporaryLayer As clsLayer
    Dim lclsLayerDesign As clsLayerDesign
    Dim llFileId As Integer
    Dim lcolLayers As colLayer
    Dim larrLayers() As Double
    Dim larrModelResultsTop() As Double
    Dim larrModelResultsBottom() As Double
    Dim llExitCode As Integer
    Dim lsTempFileName As String
    Dim lsTempLayerDesignName As String
    Dim lablWarnUserToCloseNoDataPoints As Boolean
    Dim lalAvailableDowNSampleFactor() As Integer
    Dim lsMsg1 As String
    Dim llTemp5 As Integer
    Dim llLayerAppendCounter As Integer
    Dim llNoDataPoints As Integer
    Dim lbUserCancelImport As Boolean
    Dim lbResponseIndicatingASquareSampling As Boolean
    Dim llNumberOfDataCollected As Integer
    Dim llGridCountMax As Integer
    Const llFileReadingModValue As Integer = 40
    Dim lbShowErrorMessagesInThisSubroutine As Boolean
    Dim lsErrorMessage As String
    Dim lsTempString As String
    Dim llNumberOfProgramPadding As Integer
    Dim lfrmModelSamplingChoice As frmModelSamplingChoice
    Dim ldXMinimum As Double
    Dim ldYMinimum As Double
    Dim llNumberOfYAfterSkip As Integer
    Dim llNumberOfXAfterSkip As Integer
    Dim llNumberOfModelLayers As Integer
    Dim lsErrorNumber As Integer
    Dim lsDescription As String
    Dim lsSource As String
    Dim lfrmSingleProgress As frmSingleProgress
    Dim llNumberOfGridsProcessed As Integer

    On Error GoTo ErrorHandler
    lclsErrorReport = New clsErrorReport
    Call lclsErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "ReadExternalModelFile")
    asLayerDesignThatWasCreated = ""

    ' The caller's grid definition is replaced, not updated, before any value is read.
    aclsGridDefinition = New clsGridDefinition
    lclsLayerDesign = New clsLayerDesign
    lcolLayers = New colLayer
    ' Above this many values (layers × X × Y) the user is offered down-sampling unless the import
    ' is silent.
    llGridCountMax = 100000
    ' FreeFile hands out a file number not in use; it is closed again on success, on cancel and in
    ' ErrorHandler.
    llFileId = FreeFile()


    FileOpen(llFileId, asFileNameWithFullPath, OpenMode.Input)


    ' Input reads one delimited field per call, so the header must appear in exactly this order.
    Input(llFileId, lsTempString)
    aclsGridDefinition.Xbegin = CDbl(lsTempString)


    Input(llFileId, lsTempString)
    aclsGridDefinition.NumberOfX = CLng(lsTempString)

    Input(llFileId, lsTempString)
    aclsGridDefinition.XSize = CDbl(lsTempString)

    Input(llFileId, lsTempString)
    aclsGridDefinition.Ybegin = CDbl(lsTempString)

    Input(llFileId, lsTempString)
    aclsGridDefinition.NumberOfY = CLng(lsTempString)

    Input(llFileId, lsTempString)
    aclsGridDefinition.YSize = CDbl(lsTempString)


    Input(llFileId, lsTempString)
    ' Layer bounds follow as a top and a bottom value per layer, stored from index 1.
    llNumberOfModelLayers = CLng(lsTempString)
    ReDim larrModelResultsTop(llNumberOfModelLayers)
    ReDim larrModelResultsBottom(llNumberOfModelLayers)
    For llLayerCounter = 1 To llNumberOfModelLayers
      Input(llFileId, lsTempString)
      larrModelResultsTop(llLayerCounter) = CDbl(lsTempString)
      Input(llFileId, lsTempString)
      larrModelResultsBottom(llLayerCounter) = CDbl(lsTempString)
    Next llLayerCounter

    For llLayerCounter = 1 To llNumberOfModelLayers
      ' Checks, in turn, that no layer's top exceeds its bottom, that each layer's top equals the
      ' previous bottom and that tops never decrease. Layers (0, 5) and (5, 12) pass; (0, 5) and
      ' (6, 12) fail the contiguity check. A failure sets ErrorID -1 with a description and jumps
      ' to ErrorHandler.
      If larrModelResultsTop(llLayerCounter) > larrModelResultsBottom(llLayerCounter) Then
        '//Error state
        lclsErrorReport.ErrorID = -1
        lclsErrorReport.ErrorDescription = "For layer number " & llLayerCounter & " the top of the layer is greater than the bottom of the layer."
        GoTo ErrorHandler
      End If
    Next llLayerCounter

    '//Check for contiguity
    For llLayerCounter = 2 To llNumberOfModelLayers
      If larrModelResultsTop(llLayerCounter) <> larrModelResultsBottom(llLayerCounter - 1) Then
        '//Error state
        lclsErrorReport.ErrorID = -1
        lclsErrorReport.ErrorDescription = "Layers are not contiguous."
        GoTo ErrorHandler
      End If
    Next llLayerCounter
    For llLayerCounter = 2 To llNumberOfModelLayers
      If larrModelResultsTop(llLayerCounter) < larrModelResultsTop(llLayerCounter - 1) Then
        '//Error state
        lclsErrorReport.ErrorID = -1
        lclsErrorReport.ErrorDescription = "Layers are out of order."
        GoTo ErrorHandler
      End If
    Next llLayerCounter

    ' Each layer is a clone of this template, so all share constant vertical interpolation and the
    ' caller's vertical orientation; ZMinimum takes the top, ZMaximum the bottom and ZOrder the
    ' layer number.
    lclsTemporaryLayer = New clsLayer
    lclsTemporaryLayer.Interpolate = True
    lclsTemporaryLayer.LayerInterpolationOption = CSADAConstantsInterpolationMethod.KConstant
    lclsTemporaryLayer.VerticalOrientation = alVerticalOrientation
    For llLayerCounter = 1 To llNumberOfModelLayers
      lclsLayer = lclsTemporaryLayer.Clone
      lclsLayer.ZMinimum = larrModelResultsTop(llLayerCounter)
      lclsLayer.ZMaximum = larrModelResultsBottom(llLayerCounter)
      lclsLayer.ZOrder = llLayerCounter
      Call lcolLayers.AddExistingLayer(lclsLayer)
    Next llLayerCounter

    Call lclsLayerDesign.AddExistingCollectionOfLayers(lcolLayers)

    ' A silent import takes the caller's sampling rate as is. Otherwise frmModelSamplingChoice is
    ' shown only when layers × X × Y exceeds 100000, for example 3 × 200 × 200 = 120000, and it
    ' returns the chosen factor or a cancel; smaller files use factor 1.
    If abSilentImport = False Then
      '//Check whether the grid holds too much information
      If lcolLayers.NumberOfLayers * aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY > llGridCountMax Then
        '//TOO MUCH INFORMATION
        '//Ask for input and return messages
        lfrmModelSamplingChoice = New frmModelSamplingChoice
        lsMsg1 = "This file has over " & llGridCountMax & " points of information. Choose a sampling rate for your data from below to see how it reduces the information load."
        Call lfrmModelSamplingChoice.ShowTheForm(aclsGridDefinition, lcolLayers.NumberOfLayers, llDownSampleFactor, lbUserCancelImport, lsMsg1)
        If lbUserCancelImport = True Then
          '//user does not want to import is file...
          FileClose(llFileId)
          ' Cancelling writes straight into the caller's report and returns after closing the
          ' file; the layer design has not been added yet.
          aclsErrorReport.ErrorID = -1
          aclsErrorReport.ErrorDescription = "user canceled"
          Exit Sub
        End If
      Else
        '//No Reduction
        llDownSampleFactor = 1
      End If
    Else
      llDownSampleFactor = alSilentSamplingRate
    End If

    lsTempFileName = System.IO.Path.GetFileNameWithoutExtension(asFileNameWithFullPath)

    lsTempLayerDesignName = asModelResultName

    ' The caption keeps up to 40 characters of the result name; the design name keeps up to 15 and
    ' gets a time-stamp suffix.
    If Len(lsTempLayerDesignName) > 40 Then lsTempLayerDesignName = Left(lsTempLayerDesignName, 40)
    lclsLayerDesign.Caption = lsTempLayerDesignName

    '//If the name is longer than 15 then truncate the name
    llTemp1 = 0
    If lsTempLayerDesignName.Length > 15 Then lsTempLayerDesignName = Left(lsTempLayerDesignName, 15)
    lsTempLayerDesignName = lsTempLayerDesignName & AValidLayerTimeStampName()

    '//Cut the String Down to Less than 60 characters
    Do While lsTempLayerDesignName.Length >= 60
      ' Characters are dropped from the front until the name is shorter than 60, so the end of the
      ' suffix survives; a 15-character prefix with a 50-character suffix (65) loses 6 and becomes
      ' 59.
      lsTempLayerDesignName = Microsoft.VisualBasic.Right(lsTempLayerDesignName, lsTempLayerDesignName.Length - 1)
    Loop


    lclsLayerDesign.Name = lsTempLayerDesignName
    lclsLayerDesign.Editable = False
    lclsLayerDesign.PartiallyEditable = True
    lclsLayerDesign.HideFromList = True
    lclsLayerDesign.VerticalInterpolationOptionForAllLayers = CSADAConstantsInterpolationMethod.KConstant
    ' The design is added and its name returned before any value is read, so a later read failure
    ' still leaves it in acolLayerDesigns and in asLayerDesignThatWasCreated.
    Call acolLayerDesigns.Add(lclsLayerDesign)
    ' The whole data layer is updated to the new design's vertical extent.
    Call acolLayerDesigns.UpdateTheEntireDataLayer(lclsLayerDesign.Layers.VerticalMinimum, lclsLayerDesign.Layers.VerticalMaximum)

    asLayerDesignThatWasCreated = lclsLayerDesign.Name

    llTemp1 = 0

    '//This is a huge model and the name of the game is straight forward file reading.
    '//This is to limit declarations and Updates of strings since it slows the program down
    llNumberOfDataCollected = llNumberOfModelLayers * aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY

    '//Handle the null value
    Input(llFileId, ldXMinimum)

    '//This adjusts for the off set of the mod calculation
    If llDownSampleFactor = 1 Then
      llNumberOfProgramPadding = 0
    Else
      llNumberOfProgramPadding = CInt(llDownSampleFactor / 2)
    End If

    ReDim adModelResults(llNumberOfDataCollected)

    llTemp4 = 0

    Dim llTempMod As Integer
    ' Progress is updated about 40 times over the whole read; the floor of 1 keeps Mod from
    ' dividing by zero on small grids, e.g. 30 values give 0.75, raised to 1.
    llTempMod = CInt((llNumberOfModelLayers * aclsGridDefinition.NumberOfY * aclsGridDefinition.NumberOfX) / llFileReadingModValue)
    If llTempMod < 1 Then llTempMod = 1

    lfrmSingleProgress = New frmSingleProgress
    lfrmSingleProgress.ShowTheForm("Reading gridded data...", 0, llNumberOfDataCollected, "", True)

    For llLayerCounter = 1 To llNumberOfModelLayers

      For llTemp2 = 1 To aclsGridDefinition.NumberOfY

        For llTemp3 = 1 To aclsGridDefinition.NumberOfX

          llTemp4 = llTemp4 + 1

          ' Every value is read, kept or not, so the file position stays in step with the grid
          ' indices.
          Input(llFileId, lsTempString)

          If ((llTemp2 - llNumberOfProgramPadding) Mod llDownSampleFactor = 0) Then
            If ((llTemp3 - llNumberOfProgramPadding) Mod llDownSampleFactor = 0) Then
              '//This is the cell that we sub sample
              If CDbl(lsTempString) = ldXMinimum Then
                lsTempString = CStr(lclsSADAConstants.MissingCalculatedValue)
              End If
              ' llTemp1 counts stored values from 1; the same sampling pattern applies to every
              ' layer.
              llTemp1 = llTemp1 + 1
              adModelResults(llTemp1) = CDbl(lsTempString)
            End If
          End If

          If (llTemp4) Mod llTempMod = 0 Then
            lfrmSingleProgress.UpdateTheForm("Reading gridded data...", llTemp4, "")
          End If

        Next llTemp3

      Next llTemp2

    Next llLayerCounter


    ' The array is trimmed to the stored count; element 0 stays unused.
    ReDim Preserve adModelResults(llTemp1)
    '//This is to get the populations for the sampling that was done.
    For llTemp2 = 1 To aclsGridDefinition.NumberOfY
      ' Kept rows and columns are recounted with the same rule so the grid definition matches the
      ' stored values: NumberOfX 10 with factor 3 keeps columns 2, 5 and 8, giving 3, and an XSize
      ' of 5 becomes 15. Xbegin and Ybegin are left as read.
      If (llTemp2 - llNumberOfProgramPadding) Mod llDownSampleFactor = 0 Then llNumberOfYAfterSkip = llNumberOfYAfterSkip + 1
    Next llTemp2

    For llTemp3 = 1 To aclsGridDefinition.NumberOfX
      If ((llTemp3 - llNumberOfProgramPadding) Mod llDownSampleFactor = 0) Then llNumberOfXAfterSkip = llNumberOfXAfterSkip + 1
    Next llTemp3


    aclsGridDefinition.Xbegin = aclsGridDefinition.Xbegin
    aclsGridDefinition.Ybegin = aclsGridDefinition.Ybegin
    aclsGridDefinition.NumberOfY = llNumberOfYAfterSkip
    aclsGridDefinition.NumberOfX = llNumberOfXAfterSkip
    aclsGridDefinition.XSize = aclsGridDefinition.XSize * llDownSampleFactor
    aclsGridDefinition.YSize = aclsGridDefinition.YSize * llDownSampleFactor


    FileClose(llFileId)


    lfrmSingleProgress.Hide()
    lfrmSingleProgress = Nothing
    lclsSADAConstants = Nothing
    Exit Sub


ErrorHandler:
    ' The error is recorded in the local report and shown when the report allows it; the caller's
    ' report is then replaced by a clone of the local one.
    Call lclsErrorReport.SetMyErrorProperties(Err)
    If lclsErrorReport.ShowErrorMessagingInThisSubroutine Then _
      MsgBox("An error " & Err.Description & " occured while trying to import the file " & asFileNameWithFullPath & ".")
    ' The file and the progress window are let go, so the file can be imported again once mended.
    FileClose(llFileId)
    If Not lfrmSingleProgress Is Nothing Then lfrmSingleProgress.Hide()
    lclsSADAConstants = Nothing
    aclsErrorReport = lclsErrorReport.Clone
  End Sub

  ''' <summary>
  ''' Reads a raster text file by position. The whole file is split into non-empty tokens stored
  ''' from index 1. Header values come from tokens 2, 4, 6, 8 and 10, and data from token 13 onward
  ''' go to adModelResults from index 1. Header keywords are never checked.
  ''' </summary>
  Public Sub ReadAStandardASCIIRasterSetAndReturnGridDefinitionAndResults(ByRef asFileName As String, ByRef aclsGridDefinition As clsGridDefinition, ByRef adModelResults() As Double)
    ' Only spaces, and the line ends turned into spaces, split tokens; tabs do not. Example: "a 3
    ' b 2 c 0 d 0 e 10 f -1" followed by six values gives NumberOfX 3, NumberOfY 2, origin (0, 0)
    ' and cell size 10 both ways, with tokens 13 to 18 filling values 1 to 6.
    Dim llTempCounter As Integer
    Dim lsTextReader As System.IO.StreamReader
    Dim lsteString As String
    Dim lregEx As System.Text.RegularExpressions.Regex
    Dim lasTempStringAfterSplitting As Object
    Dim llParameterCounter As Integer
    Dim llParameters As Integer
    Dim lasParameters() As String
    Dim lsTemp1 As String


    ' The output is cleared first, so a failure while reading leaves the caller with Nothing
    ' rather than stale values.
    adModelResults = Nothing
    lsTextReader = System.IO.File.OpenText(asFileName)


    lsteString = lsTextReader.ReadToEnd
    lsTextReader.Close()
    '//Take away all end of line markers!
    lsteString = System.Text.RegularExpressions.Regex.Replace(lsteString, Chr(13), " ")
    lsteString = System.Text.RegularExpressions.Regex.Replace(lsteString, Chr(10), " ")

    ' The first split is the one scanned for tokens; the second result is discarded by the ReDim
    ' below.
    lasTempStringAfterSplitting = VB.Split(lsteString, " ")
    lasParameters = VB.Split(lsteString, " ")


    '//Deconvolute into doubles
    llParameters = 0
    ' Two passes: count the non-empty pieces, then copy them into a one-based array. Consecutive
    ' spaces produce empty pieces, so "a  b" splits into "a", "", "b" and yields two tokens.
    For llTempCounter = 0 To UBound(lasTempStringAfterSplitting)
      If lasTempStringAfterSplitting(llTempCounter) = "" Then
        '//Do Nothing
      Else
        llParameters = llParameters + 1
      End If
    Next llTempCounter

    ReDim lasParameters(llParameters)

    llParameters = 0
    For llTempCounter = 0 To UBound(lasTempStringAfterSplitting)
      If lasTempStringAfterSplitting(llTempCounter) = "" Then
        '//Do Nothing
      Else
        llParameters = llParameters + 1
        lasParameters(llParameters) = lasTempStringAfterSplitting(llTempCounter)
      End If
    Next llTempCounter

    aclsGridDefinition.NumberOfX = CDbl(lasParameters(2))
    aclsGridDefinition.NumberOfY = CDbl(lasParameters(4))
    aclsGridDefinition.Xbegin = CDbl(lasParameters(6))
    aclsGridDefinition.Ybegin = CDbl(lasParameters(8))
    aclsGridDefinition.XSize = CDbl(lasParameters(10))
    '//~`This is a square grid
    aclsGridDefinition.YSize = aclsGridDefinition.XSize


    ' The array runs 0 to X × Y; token k goes to element k - 12, so token 13 lands in element 1
    ' and element 0 stays unused.
    ReDim adModelResults(aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY)
    For llParameterCounter = 13 To lasParameters.GetUpperBound(0)
      adModelResults(llParameterCounter - 12) = CDbl(lasParameters(llParameterCounter))
    Next llParameterCounter
  End Sub
End Module
