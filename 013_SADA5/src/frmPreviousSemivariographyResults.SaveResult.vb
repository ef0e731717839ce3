Option Strict Off
Option Explicit On

Partial Public Class frmPreviousSemivariographyResults
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the result on show, a semivariogram (picture 5) or a rose diagram (picture 34), under
    ''' a name the user gives. The lag or rose values go to the Stored Variography Results table,
    ''' and a variography set of that name keeps the cutoff's parameters and marks the stored
    ''' result, which is how the list and the correlation step find it again.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lsResultName As String
        Dim lclsVariographySet As clsVariographySet
        Dim lclsSourceSet As clsVariographySet
        Dim lclsRoseParameters As clsRoseParameters
        Dim lclsErrorReport As New clsErrorReport
        Dim rstStoredResults As DAO.Recordset
        Dim lsTempExportFileName As String
        Dim liSlot As Integer
        Dim liCounter As Integer

        If Not (mlPictureContent = 5 Or mlPictureContent = 34) Then Exit Sub
        If mclsCurrentVariographyCutoff Is Nothing Then Exit Sub

        lsResultName = Trim(InputBox("Enter a name for the current result.", "Save Current Result"))
        If lsResultName = "" Then Exit Sub
        For Each lclsVariographySet In mcolVariographySets
            If LCase(lclsVariographySet.Key) = LCase(lsResultName) Then
                MsgBox("A result with the name '" & lsResultName & "' already exists. Please choose another name.")
                Exit Sub
            End If
        Next lclsVariographySet

        ' The values are written to a temporary text file, which becomes the stored blob.
        lsTempExportFileName = AValidTempExportFileName()
        If mlPictureContent = 5 Then
            ExportVariographyLagResults(lsTempExportFileName, mclsCurrentVariographyCutoff, mclsSADAConstants, lclsErrorReport)
        Else
            ExportRoseResults(lsTempExportFileName, mdRoseValues, mcolRoseParameters.CurrentRoseParameterSet, mclsSADAConstants, lclsErrorReport)
        End If
        If lclsErrorReport.ErrorID <> lclsErrorReport.ErrorConstants.NoErrors Then Exit Sub

        rstStoredResults = mdbSADAFile.OpenRecordset("Stored Variography Results")
        rstStoredResults.Index = "Result Name"
        rstStoredResults.Seek("=", lsResultName)
        If rstStoredResults.NoMatch Then
            rstStoredResults.AddNew()
            rstStoredResults.Fields("Result Name").Value = lsResultName
        Else
            rstStoredResults.Edit()
        End If
        rstStoredResults.Fields("Picture Type").Value = mlPictureContent
        ActuallyStoreBlobInTheField(lsTempExportFileName, rstStoredResults, "Result")
        rstStoredResults.Update()
        rstStoredResults.Close()
        Kill(lsTempExportFileName)

        ' The cutoff keeps its slot: the one it has in its own set, or else the slot its transform
        ' type stands for.
        lclsSourceSet = mcolVariographySets.Item(mclsCurrentVariographyCutoff.PrimaryVariableID, mclsCurrentVariographyCutoff.SecondaryVariableID, "")
        liSlot = -1
        For liCounter = 0 To 12
            If lclsSourceSet.Item(liCounter) Is mclsCurrentVariographyCutoff Then
                liSlot = liCounter
                Exit For
            End If
        Next liCounter
        If liSlot = -1 Then
            Select Case mclsCurrentVariographyCutoff.TransformType
                Case 1
                    liSlot = 11
                Case 12
                    liSlot = 12
                Case Else
                    liSlot = 0
            End Select
        End If

        lclsVariographySet = mcolVariographySets.AddNew(mclsCurrentVariographyCutoff.PrimaryVariableID, mclsCurrentVariographyCutoff.SecondaryVariableID, lsResultName)
        lclsVariographySet.Item(liSlot).SetClass(mclsCurrentVariographyCutoff, ReturnTypeOfIndicatorTransformClass(liSlot))
        lclsVariographySet.StoredResult = True
        lclsVariographySet.StoredResultID = CStr(mclsCurrentVariographyCutoff.TransformType) & "/" & CStr(mclsCurrentVariographyCutoff.Cutoff)
        lclsVariographySet.StoreResultPictureType = mlPictureContent

        ' A stored rose diagram is restored by making its own parameter set current.
        If mlPictureContent = 34 Then
            lclsRoseParameters = mcolRoseParameters.CurrentRoseParameterSet.Clone()
            lclsRoseParameters.Key = lsResultName
            lclsRoseParameters.StoredResult = True
            mcolRoseParameters.Add(lclsRoseParameters, lsResultName)
        End If

        PopulateListBox(mcolVariographySets, mclsCurrentVariographyCutoff, mdbSADAFile)
    End Sub

End Class
