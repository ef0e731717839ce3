''' <summary>
''' Designs are keyed by name and saved in the "Stored Sample Design Results" table. Collection keys
''' ignore case.
''' </summary>
Public Class colStoredSampleDesigns
    Implements System.Collections.IEnumerable

    'MEMBER VARIABLES
    Private mCol As Collection

    Public CurrentlySelectedDesignName As String

    ''' <summary>
    ''' The comparison ignores case, matching how Collection treats keys, so a name differing only
    ''' in case counts as existing.
    ''' </summary>
    Public Function NameExists(ByRef asNewName As String) As Boolean
        'Purpose: 1) This function examines each of the stored names to determine if asNewName
        '            matches an existing stored design name.
        '         2) If a match occurs, TRUE is returned.  If no match occurs, FALSE is returned.
        Dim lclsStoredDesign As clsStoredSampleDesign
        Dim lbFoundMatch As Boolean

        lbFoundMatch = False

        For Each lclsStoredDesign In mCol
            If (String.Compare(lclsStoredDesign.Name, asNewName, True) = 0) Then
                lbFoundMatch = True
                Exit For
            End If
        Next

        NameExists = lbFoundMatch

    End Function
    ''' <summary>
    ''' The result is 1-based with index 0 unused. An empty collection leaves the array Nothing.
    ''' </summary>
    Public Sub ReturnAllNamesInCollection(ByRef asName() As String)
        Dim lclsStoredDesign As clsStoredSampleDesign
        Dim liNumber As Integer

        asName = Nothing

        For Each lclsStoredDesign In mCol
            liNumber += 1
            ReDim Preserve asName(liNumber)
            asName(liNumber) = lclsStoredDesign.Name
        Next

    End Sub
    ''' <summary>
    ''' Saves to the database first and adds to the collection only when the save reports no errors.
    ''' A failed save leaves the collection unchanged.
    ''' </summary>
    Public Sub AddFromScratch(ByRef aclsSampleDesignParameters As clsSampleDesignParameters, ByRef asName As String, ByRef adbSADAFile As DAO.Database, ByRef aclsErrorReport As clsErrorReport)

        Dim lclsTemp As New clsStoredSampleDesign

        lclsTemp.Name = asName
        lclsTemp.SaveResults(adbSADAFile, aclsSampleDesignParameters, asName, aclsErrorReport)

        'CHECK FOR ERRORS IN SAVE.
        If aclsErrorReport.ThereAreErrors Then
            'ALERT THE USER OF ANY ERRORS.
            MsgBox("An error (" & aclsErrorReport.ErrorDescription & ") occured while storing your results. The results were not stored.")
        Else
            'ADD THE CURRENT RESULT INTO THE COLLECTION.
            Me.Add(lclsTemp)

            'AND MAKE SURE THAT THIS RESULT IS SELECTED AS THE CURRENT RESULT.
            lclsTemp.RecoverResults(adbSADAFile)

        End If

    End Sub


    ''' <summary>
    ''' Builds entries holding names only. Errors are ignored, so a name that clashes with an
    ''' existing key is skipped.
    ''' </summary>
    Public Sub BuildCollectionDirectlyFromTable(ByRef adbSADAFile As DAO.Database, _
                                                ByRef aclsErrorReport As clsErrorReport)
        Dim lclsStoredDesign As clsStoredSampleDesign
        Dim lsStoredNames() As String
        Dim liIndex As Integer

        Call ReadNamesFromSampleDesignTable(adbSADAFile, _
                                            aclsErrorReport, _
                                            lsStoredNames)

        On Error Resume Next

        ' Stays Nothing when the table has no rows.
        If lsStoredNames Is Nothing Then
            Exit Sub
        Else
            For liIndex = 1 To lsStoredNames.GetUpperBound(0)
                lclsStoredDesign = New clsStoredSampleDesign
                lclsStoredDesign.Name = lsStoredNames(liIndex)
                Add(lclsStoredDesign)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Fills asNames from index 1 in name order, and leaves it as passed when the table is empty.
    ''' If the table is missing it is created first.
    ''' </summary>
    Public Sub ReadNamesFromSampleDesignTable(ByRef adbSADAFile As DAO.Database, _
                                                ByRef aclsErrorReport As clsErrorReport, _
                                                ByRef asNames() As String)
        Dim lrecSADA As DAO.Recordset
        Dim lsSQL As String
        Dim liNumber As Integer

        On Error Resume Next


        'INITIALIZE ERROR MESSAGING
        Dim lclsErrorReporting As clsErrorReport
        lclsErrorReporting = aclsErrorReport.Clone()
        lclsErrorReporting.ErrorLocation = lclsErrorReporting.ErrorLocation & "\" & "ReadNamesFromSampleDesignTable"
        lclsErrorReporting.ErrorDescription = ""
        lclsErrorReporting.ErrorID = 0


        lrecSADA = adbSADAFile.OpenRecordset("Stored Sample Design Results")

        ' An error from the open leads to the create call only when the table is missing.
        If Err.Number > 0 Then
            If modDBUtilities.bTableExists(adbSADAFile, "Stored Sample Design Results") Then GoTo ErrorHandler
            On Error GoTo ErrorHandler
            Call CreateStoredSampleDesignTable(adbSADAFile, _
                                                   aclsErrorReport)
            lrecSADA = adbSADAFile.OpenRecordset("Stored Sample Design Results")
        End If

        On Error GoTo ErrorHandler
        lrecSADA.Close()

        'READ IN SAMPLE ORGANIZATION INFO.
        lsSQL = "Select Name from [Stored Sample Design Results] ORDER BY Name"

        lrecSADA = adbSADAFile.OpenRecordset(lsSQL)

        ' A DAO RecordCount can be partial until MoveLast. Moving last and then first completes
        ' the count and rewinds for reading.
        If lrecSADA.RecordCount > 0 Then
            lrecSADA.MoveLast()
            lrecSADA.MoveFirst()

            Do Until lrecSADA.EOF

                liNumber += 1
                ReDim Preserve asNames(liNumber)
                asNames(liNumber) = lrecSADA.Fields("Name").Value

                lrecSADA.MoveNext()
            Loop
        End If

        lrecSADA.Close()
        Exit Sub

ErrorHandler:
        'DISPLAY ERROR INFORMATION (IF NECESSARY).
        If lclsErrorReporting.ShowErrorMessagingInThisSubroutine Then
            MsgBox("An error (" & Err.Description & ") occured while reading your stored results. Process terminated.")
        End If

        lclsErrorReporting.ErrorDescription = Err.Description
        lclsErrorReporting.ErrorID = Err.Number

        'ALERT CALLING ROUTINE OF ADDITIONAL ERROR INFORMATION.
        aclsErrorReport = lclsErrorReporting.Clone

    End Sub
    ''' <summary>
    ''' Drops any existing table of this name, including its stored designs. It then adds Result,
    ''' Documentation and a required non-empty Name with a unique primary index.
    ''' </summary>
    Public Sub CreateStoredSampleDesignTable(ByRef adbSADAFile As DAO.Database, _
                                             ByRef aclsErrorReport As clsErrorReport)

        On Error GoTo ErrorHandler

        'INITIALIZE ERROR MESSAGING
        Dim lclsErrorReporting As clsErrorReport
        lclsErrorReporting = aclsErrorReport.Clone()
        lclsErrorReporting.ErrorLocation = lclsErrorReporting.ErrorLocation & "\" & "CreateStoredSampleDesignTable"
        lclsErrorReporting.ErrorDescription = ""
        lclsErrorReporting.ErrorID = 0

        ' Errors are skipped for the delete only, so deleting an absent table does not stop creation.
        ' ErrorHandler covers the setup lines above and the creation below.
        On Error Resume Next

        adbSADAFile.TableDefs.Delete("Stored Sample Design Results")
        On Error GoTo ErrorHandler

        Dim tblD As DAO.TableDef
        Dim fldVarField As DAO.Field
        Dim idxVarIndex As DAO.Index

        'Create a new tabledef.
        tblD = adbSADAFile.CreateTableDef("Stored Sample Design Results")

        fldVarField = tblD.CreateField("Result", DAO.DataTypeEnum.dbLongBinary)
        tblD.Fields.Append(fldVarField)

        fldVarField = tblD.CreateField("Documentation", DAO.DataTypeEnum.dbLongBinary)
        tblD.Fields.Append(fldVarField)

        fldVarField = tblD.CreateField("Name", DAO.DataTypeEnum.dbText)
        fldVarField.AllowZeroLength = False
        fldVarField.Required = True
        tblD.Fields.Append(fldVarField)

        idxVarIndex = tblD.CreateIndex("Name")
        idxVarIndex.Primary = True
        idxVarIndex.Unique = True
        ' The index needs its own field object naming the column. The field appended to the table
        ' is not reused.
        fldVarField = tblD.CreateField("Name")
        idxVarIndex.Fields.Append(fldVarField)
        tblD.Indexes.Append(idxVarIndex)

        'Save the tabledef.
        adbSADAFile.TableDefs.Append(tblD)

        Exit Sub

ErrorHandler:
        'DISPLAY ERROR INFORMATION (IF NECESSARY).
        If lclsErrorReporting.ShowErrorMessagingInThisSubroutine Then
            MsgBox("An error (" & Err.Description & ") occured while storing your result. Process terminated.")
        End If

        lclsErrorReporting.ErrorDescription = Err.Description
        lclsErrorReporting.ErrorID = Err.Number

        'ALERT CALLING ROUTINE OF ADDITIONAL ERROR INFORMATION.
        aclsErrorReport = lclsErrorReporting.Clone

    End Sub
    ''' <summary>
    ''' Nothing is ignored and returns Nothing. A design with an empty name is added without a key
    ''' and cannot be fetched through Item. A duplicate name raises.
    ''' </summary>
    Public Function Add(ByRef aclsStoredSampleDesign As clsStoredSampleDesign) As clsStoredSampleDesign

        If aclsStoredSampleDesign Is Nothing Then
            Exit Function
        ElseIf Len(aclsStoredSampleDesign.Name) = 0 Then
            mCol.Add(aclsStoredSampleDesign)
        Else
            mCol.Add(aclsStoredSampleDesign, aclsStoredSampleDesign.Name)
        End If

        'RETURN A REFERENCE TO THE NEW OBJECT.
        Add = aclsStoredSampleDesign

    End Function

    ''' <summary>
    ''' A missing name raises, so check NameExists first.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal asName As String) As clsStoredSampleDesign
        Get
            Item = mCol.Item(asName)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count()
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        'UPGRADE_NOTE: GetEnumerator property was added. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A7AFE6A7-6A4D-4D7C-BE2F-4D5B9EE50C84"'
        Return mCol.GetEnumerator

    End Function

    ''' <summary>
    ''' Deletes the stored rows before dropping the entry. An unknown name does nothing.
    ''' </summary>
    Public Sub Remove(ByRef asName As String, ByRef adbSADAFile As DAO.Database)

        Dim lclsResults As clsStoredSampleDesign
        If NameExists(asName) Then

            lclsResults = mCol.Item(asName)
            lclsResults.DeleteResults(adbSADAFile, asName)

            mCol.Remove(asName)

        End If
    End Sub

    Public Sub New()
        MyBase.New()
        mCol = New Collection
    End Sub

End Class
