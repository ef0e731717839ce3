''' <summary>
''' Shows point information in a flex grid as an MDI child of the main form, and opens a detail
''' window when a blue entry in column 1 is clicked. The grid is read as consecutive blocks of
''' TotalNumberOfImportcolumns + 2 rows per record, so the clicked row becomes a 1-based index into
''' glSingleIDs. Closing only hides the form, so one instance is reused through ShowTheForm.
''' </summary>
Public Class frmPointQuery
    Inherits System.Windows.Forms.Form

    Private mclsSADAConstants As New clsSADAConstants

    Sub New()
        MyBase.New()

        InitializeComponent()

        MdiParent = gfrmTheMainForm
    End Sub

    Public Sub ShowTheForm()

        MdiParent = gfrmTheMainForm
        Me.Show()

    End Sub
    Private Sub frmPointQuery_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Cancelling the close and hiding keeps the instance and its grid contents for the next
        ' ShowTheForm call.
        e.Cancel = True
        Me.Hide()

    End Sub

    Private Sub grdPointInformation_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSFlexGridLib.DMSFlexGridEvents_MouseDownEvent) Handles grdPointInformation.MouseDownEvent
        Dim fColor As System.Drawing.Color
        Dim TheCol As Integer
        Dim TheRow As Integer
        Dim lID As Integer
        Dim lRemainder As Integer

        Call CellWhereMouseClickHappened(eventArgs.x, eventArgs.y, grdPointInformation, TheRow, TheCol)

        If TheCol = 1 And TheRow >= 0 And TheRow <= grdPointInformation.Rows - 1 Then
            grdPointInformation.Row = TheRow
            grdPointInformation.Col = TheCol
            fColor = grdPointInformation.CellForeColor
            ' Only blue cells open a detail window; other cells in column 1 are ignored.
            If fColor.ToArgb = System.Drawing.Color.Blue.ToArgb Then
                ' Row-to-record mapping is a ceiling division by the block size. With a block size
                ' of 5, row 12 gives remainder 2 and (12-2)/5 = 2, which is raised to 3. Row 10
                ' gives 2, and rows up to 5 give 1.
                If TheRow > (gclsDataQueryTools.TotalNumberOfImportcolumns + 2) Then
                    lRemainder = TheRow Mod (gclsDataQueryTools.TotalNumberOfImportcolumns + 2)
                    lID = CInt((TheRow - lRemainder) / (gclsDataQueryTools.TotalNumberOfImportcolumns + 2))
                    If lRemainder > 0 Then
                        lID = lID + 1
                    End If
                Else
                    lID = 1
                End If

                If (gcolInformationSets.PrimaryInformationSet.IsPooledSampleData = True) Then
                    With gcolInformationSets.PrimaryInformationSet.StandardSampledData
                        Dim frmShowPooled As New frmShowPooledDataPointInformation
                        frmShowPooled.ShowPooledDataPointNew(gclsDataQueryTools, gbThreeDimensional, _
                                                             gclsDataQueryTools.ContaminantIsIncluded, .Easting(glSingleIDs(lID)), .Northing(glSingleIDs(lID)), _
                                                             .Depth(glSingleIDs(lID)), gclsDataQueryTools.ContaminantNames, False, gfrmTheMainForm)
                    End With

                End If
                ' This test is separate from the pooled test, so both windows open if both flags
                ' are set.
                If (gcolInformationSets.PrimaryInformationSet.IsSampledData = True) Then

                    Dim frmShowDuplicate As New frmShowDuplicateData
                    frmShowDuplicate.ShowDuplicateData(gclsDataQueryTools, glSingleIDs(lID), ChemicalID, mclsSADAConstants, "")
                End If
            End If
        End If
    End Sub

End Class
