Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmRecordsetSelection
    Inherits System.Windows.Forms.Form

    Private Const mclHelpContextID As Integer = 6001

    'object of this form
    Private msTableName As String
    Private msDatabaseName As String
    Private mbAllowUnload As Boolean
    Private mbCanceled As Boolean
    Private mWorkspace As DAO.Workspace
    Private mdbDatabase As DAO.Database

    ''' <summary>
    ''' Opens the database, lists its non-MSys tables, and shows this form modally. The result comes
    ''' back only through the ByRef table name and error report.
    ''' </summary>
    Public Sub LaunchDatabasePreviewForm(ByRef asDatabaseName As String, ByRef asTableName As String, ByRef aclsErrorReport As clsErrorReport)
        Dim lerrReturn As New clsErrorReport
        Call lerrReturn.PrepareMeAsLocalErrorReport(aclsErrorReport, "LaunchDatabasePreviewForm")

        On Error GoTo ErrorHandler

        Dim ltblDef As DAO.TableDef


        asTableName = ""
        ' Both defaults stay in place until OK is clicked, so closing through the title bar or any
        ' early exit also counts as a cancel with no table name.
        mbCanceled = True

        'open the database
        mWorkspace = modUpgradeSupport.DAODBEngine_definst.Workspaces.Item(0)
        mdbDatabase = mWorkspace.OpenDatabase(asDatabaseName)

        'now that the database is open, transfer all the recordsets into the list box
        List1.Items.Clear()
        'now populate the list box for selection from the database that the user has just selected
        For Each ltblDef In mdbDatabase.TableDefs
            ' Tables whose names begin with MSys are left out of the list.
            If Not Microsoft.VisualBasic.Left(ltblDef.Name, 4) = "MSys" Then
                'add this table name to the list box
                Call List1.Items.Add(ltblDef.Name)
            End If
        Next

        'update the code such that
        'if the number of tables in this database is zero
        'the show the error form
        If List1.Items.Count = 0 Then
            'there are no tables in this database
            'show the error form
            lerrReturn.ErrorDescription = "There are no tables in this database."
            lerrReturn.ErrorID = -1
            ' This replaces the caller's report object, and the form is never shown.
            aclsErrorReport = lerrReturn.Clone
            asTableName = ""
            'close the database
            mdbDatabase.Close()
            'exit the procedure
            Exit Sub
        Else
            'continue to launch to form to see the results
            'update the database name
            Me.Label1.Text = "Select a table from " & asDatabaseName & ".  When you choose a table, SADA will show you a preview of the table content on the right."

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            'set the list box 1 current selection to a value
            List1.SelectedIndex = 0
            Call List1_SelectedIndexChanged(List1, New System.EventArgs())


            'show the form as a modal form so that the user is forced to interact with this form
            Call ShowDialog()
        End If

        'only pass back the table name if this form was not canceled
        If mbCanceled = False Then
            asTableName = msTableName
        End If
        If mbCanceled = True Then
            ' On cancel the caller's own report object is changed in place rather than replaced.
            aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.UserCanceled
            aclsErrorReport.ErrorDescription = "User canceled"
        End If

        Exit Sub
' Any error, including a failed open, replaces the caller's report with the error number and text,
' and asTableName stays empty.
ErrorHandler:
        lerrReturn.ErrorID = Err.Number
        lerrReturn.ErrorDescription = Err.Description
        aclsErrorReport = lerrReturn.Clone()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        msTableName = ""
        mbCanceled = True
        ' Hiding ends the ShowDialog call in LaunchDatabasePreviewForm, which then reads
        ' msTableName and mbCanceled.
        Me.Hide()
    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        Call ShowHelpFile(Me, cmdHelp.Tag)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        msTableName = List1.Text()
        mbCanceled = False
        Me.Hide()
    End Sub

    Private Sub frmRecordsetSelection_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub List1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles List1.SelectedIndexChanged
        ' The success flag is not read here, and a failed preview leaves the grid cleared.
        Call ObtainPreviewOfRecordSet(mdbDatabase, VB6.GetItemString(List1, List1.SelectedIndex), MSFlexGrid1, False)
    End Sub

    ''' <summary>
    ''' Fills the grid with a header row of field names and then at most 10 records by 10 fields.
    ''' abPreviewSuccessful is True only if no error occurred.
    ''' </summary>
    Public Sub ObtainPreviewOfRecordSet(ByRef adbDataBase As DAO.Database, ByRef asRecordSetName As String, ByRef aMSFLEXGrid As AxMSFlexGridLib.AxMSFlexGrid, ByRef abPreviewSuccessful As Boolean)
        'obtain a preview of the recordset that has been selected from the list box
        'if the user selects the recordset then populate the recordset with
        'the first N number of records for N number of fields
        On Error GoTo ErrorHandler

        Dim lrecRowIndex As Integer
        Dim lrecFieldIndex As Integer
        Dim lintCurrRecordCount As Integer
        Dim lintCurrFieldCount As Integer
        Dim llngNumberOfRecordsToPreview As Integer
        Dim llngNumberOfFieldsToPreview As Integer
        Dim lrecGeneric As DAO.Recordset

        'initialize the variables
        abPreviewSuccessful = False

        llngNumberOfRecordsToPreview = 10
        llngNumberOfFieldsToPreview = 10

        'initialize the count of the recordset to be zero
        Call aMSFLEXGrid.Clear()

        'we only need to preview a few records
        'only worry about the first 10 records
        'open the recordset
        lrecGeneric = adbDataBase.OpenRecordset(asRecordSetName)

        'get the number of records in this recordset
        'and the number of fields in this recordset
        lintCurrRecordCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(lrecGeneric)
        lintCurrFieldCount = lrecGeneric.Fields.Count()

        'move to the first recordset
        If lintCurrRecordCount > 0 And lintCurrFieldCount > 0 Then
            'determine the number of records and fields that we should display
            lintCurrRecordCount = Min(lintCurrRecordCount, llngNumberOfRecordsToPreview)
            lintCurrFieldCount = Min(lintCurrFieldCount, llngNumberOfFieldsToPreview)

            ' Row 0 holds the field names, so 25 records with 3 fields gives an 11 by 3 grid.
            aMSFLEXGrid.Rows = lintCurrRecordCount + 1
            aMSFLEXGrid.Cols = lintCurrFieldCount

            'now transfer the data into the table
            For lrecFieldIndex = 0 To lintCurrFieldCount - 1
                'copy the name of this field into teh grid
                aMSFLEXGrid.set_TextMatrix(0, lrecFieldIndex, lrecGeneric.Fields(lrecFieldIndex).Name())
            Next

            'now transfer the data into the table
            Call lrecGeneric.MoveFirst()
            For lrecRowIndex = 0 To lintCurrRecordCount - 1
                For lrecFieldIndex = 0 To lintCurrFieldCount - 1
                    'copy the name of this field into teh grid
                    If Not IsDBNull(lrecGeneric.Fields(lrecFieldIndex).Value) Then
                        aMSFLEXGrid.set_TextMatrix(lrecRowIndex + 1, lrecFieldIndex, CStr(lrecGeneric.Fields(lrecFieldIndex).Value))
                    End If
                Next
                ' The cursor stays on the last previewed record, so when every record is shown no
                ' move reaches EOF.
                If Not lrecRowIndex = lintCurrRecordCount - 1 Then
                    'move next as long as this is not the final record
                    lrecGeneric.MoveNext()
                End If
            Next
        End If

        'close the recordset
        lrecGeneric.Close()
        lrecGeneric = Nothing

        'indicate that the preview was successful
        abPreviewSuccessful = True
        Exit Sub
ErrorHandler:
        'release the recordset
        If Not lrecGeneric Is Nothing Then lrecGeneric.Close()
        lrecGeneric = Nothing
        aMSFLEXGrid.Clear()

    End Sub

    ''' <summary>
    ''' Resume Next lets the form close even when the database never opened or was already closed on
    ''' the empty-table path.
    ''' </summary>
    Private Sub frmRecordsetSelection_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        On Error Resume Next

        'release the database
        mdbDatabase.Close()

    End Sub
End Class
