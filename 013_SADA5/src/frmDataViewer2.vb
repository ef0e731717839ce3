Public Class frmDataViewer2
	Inherits System.Windows.Forms.Form
    Private mbShowErrors As Boolean

    ''' <summary>
    ''' Fills the grid from aQuery, then shows the form modally until OK hides it.
    ''' </summary>
    Public Sub ShowTheForm(ByRef aQuery As DAO.Recordset, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alMaximumRecordsToShow As Integer, ByRef asGeneralMessage As String, ByRef abShowErrors As Boolean, ByRef aclsDataManagementConstants As clsDataManagmentConstants)


        lblGeneralMessage.Text = asGeneralMessage
        grpErrorMessage.Visible = abShowErrors
        ' Kept so the mouse-move handler knows whether to show cell status.
        mbShowErrors = abShowErrors

        ManuallyFillInTheGridWithTheRecordSet(aclsDataQueryTools, aQuery, Grid, alMaximumRecordsToShow, abShowErrors, aclsDataManagementConstants)

        Me.ShowDialog()


    End Sub

    Public Sub ErrorMessageLabelControl(ByRef alRowID As Integer, ByRef alColumnId As Integer, ByRef aGrid As AxBeeGrid10.AxSGGrid, ByRef alblErrorLabel As System.Windows.Forms.Label)

        ' Data cells start at row 1 and column 0. Anywhere else, the label keeps its last text.
        If alRowID > 0 And alColumnId >= 0 Then

            alblErrorLabel.Text = aGrid.CellAt(alRowID, alColumnId).Tag

        End If

    End Sub

    ''' <summary>
    ''' The grid's Array and CellAt's columns are zero-based, while Columns and CellAt's rows are
    ''' one-based. Row n and field l go to Array(n, l - 1) and CellAt(n + 1, l - 1).
    ''' </summary>
    Public Sub ManuallyFillInTheGridWithTheRecordSet(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef arsTable As DAO.Recordset, ByRef aGrid As AxBeeGrid10.AxSGGrid, ByRef alMaximumToShow As Integer, ByRef abShowErrors As Boolean, ByRef aclsDataManagementConstants As clsDataManagmentConstants)

        Dim frm As New frmSingleProgress
        With frm


            .ShowTheForm("0%", 0, 100, "Loading data values into spreadsheet ... ", True)

            Dim l As Integer
            Dim msValue As String
            Dim i As Integer
            Dim n As Integer
            Dim lRow As Integer
            Dim lCol As Integer
            Dim lRowUpperBound As Integer
            Dim lColumnUpperBound As Integer
            Dim lTotalFieldCount As Integer
            Dim llRecordCount As Integer
            Dim msColumnNames() As String
            Dim mlPrimaryDataColumns() As Integer
            Dim lColumn As Integer
            Dim lPrimaryID As Integer
            Dim MsgColor As String
            Dim alCount As Integer
            Dim bIsPrimary As Boolean
            Dim lIntervals As Integer
            Dim iUsed As Integer
            Dim iAnother As Integer
            Dim lTotalValues As Integer
            Dim bFill As Boolean
            Dim lIncrement As Integer
            Dim UpperBound As Double
            Dim LowerBound As Double

            On Error Resume Next

            'this function takes the data and puts in the grid
            'put in the field names as the first row

            llRecordCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(arsTable)

            lTotalFieldCount = arsTable.Fields.Count

            msColumnNames = aclsDataQueryTools.ColumnNames
            mlPrimaryDataColumns = aclsDataQueryTools.PrimaryDataColumn


            lColumnUpperBound = msColumnNames.GetUpperBound(0)

            lRowUpperBound = llRecordCount

            iUsed = lRowUpperBound * lColumnUpperBound

            'Determine when to update progress form
            UpperBound = 1
            LowerBound = 0.05 * lRowUpperBound  'Approximately every 5% progress will be updated
            lIncrement = CInt(Max(UpperBound, LowerBound))


            aGrid.DataRowCount = 0
            aGrid.DataColCount = 0

            LowerBound = 1
            UpperBound = lRowUpperBound
            ' The grid keeps at least one row and one column, even when the query returns nothing.
            aGrid.DataRowCount = Max(LowerBound, UpperBound)
            UpperBound = lColumnUpperBound
            aGrid.DataColCount = Max(LowerBound, UpperBound)

            'try to add the field names as a caption in the grid
            For l = 1 To lColumnUpperBound

                aclsDataQueryTools.ColumnIsAPrimaryDataColumn(l, bIsPrimary, lPrimaryID)

                If bIsPrimary = True Then
                    'column is a PrimaryData column so add that to the description

                    aGrid.Columns.Item(l).Caption = aclsDataQueryTools.ColumnNames(l) & "(= SADA " & aclsDataManagementConstants.ReturnPrimaryDescriptionGivenPrimaryID(lPrimaryID) & ")"

                Else

                    aGrid.Columns.Item(l).Caption = aclsDataQueryTools.ColumnNames(l)

                End If
            Next

            arsTable.MoveFirst()
            n = 0
            lRow = 1
            ' From here on, errors while loading rows are raised.
            On Error GoTo 0

            Do While Not arsTable.EOF

                For l = 1 To lColumnUpperBound

                    ' CStr cannot convert DBNull, so missing values are shown as empty text.
                    If IsDBNull(arsTable.Fields(msColumnNames(l)).Value) Then
                        'If the value is missing (DBNull)

                        msValue = ""

                    Else

                        msValue = CStr(arsTable.Fields(msColumnNames(l)).Value)

                    End If

                    aGrid.Array.Value(n, l - 1) = msValue

                    If abShowErrors = True Then

                        ' A primary column's value is checked against its import requirement; an
                        ' empty message means it passes.
                        MsgColor = ""
                        aclsDataQueryTools.ColumnIsAPrimaryDataColumn(l, bIsPrimary, lPrimaryID)
                        If bIsPrimary = True Then aclsDataQueryTools.DataImportRequirementsCollection(CStr(lPrimaryID)).ValuePassesRequirements(msValue, MsgColor)

                        If MsgColor = "" Then

                            aGrid.CellAt(n + 1, l - 1).Tag = "Cell is ok."
                        Else

                            aGrid.CellAt(n + 1, l - 1).Tag = MsgColor
                            aGrid.CellAt(n + 1, l - 1).Style.BkgStyle = BeeGrid10.sgCellBkgStyle.ebkSolid
                            aGrid.CellAt(n + 1, l - 1).Style.BackColor = RGB(255, 0, 0)

                        End If

                    End If

                Next l

                'Increment proper variables

                lRow = lRow + 1
                n = n + 1

                'Check if exceeded maximum allowed to show

                If n >= alMaximumToShow Then
                    Exit Do
                End If

                ' For example, n = 50 of 1000 rows shows "5%".
                If n Mod lIncrement = 0 Then

                    'Update progress form
                    .UpdateTheForm(Format((n / lRowUpperBound) * 100, "###") & "%", (n / lRowUpperBound) * 100, "Loading data values into spreadsheet ... ")

                End If

                arsTable.MoveNext()

            Loop

            .UpdateTheForm("100%", 100, "Loading data values into spreadsheet ... Done")

            .UnloadTheForm()


        End With
    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Hiding ends ShowDialog, so ShowTheForm returns.
        Me.Hide()
    End Sub

    Private Sub Grid_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxBeeGrid10.DIsgGridEvents_MouseMoveEvent) Handles Grid.MouseMoveEvent

        If Me.mbShowErrors = True Then
            ErrorMessageLabelControl(Grid.MouseRow, Grid.MouseCol, Grid, lblErrorMessage)
        End If


    End Sub
End Class
