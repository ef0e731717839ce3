' Shows the table-picking form for a data file and turns its error report into the caller's OK
' flag. abOk is True only when ErrorID stays 0; every other error except a user cancel is also
' shown in a message box.
Option Strict Off
Option Explicit On
Module modUserPicksTableFromDatabase
    Public Sub LetUserPickATableFromADatabase(ByRef asDataFile As String, ByRef asSelectedTableName As String, ByRef abOk As Boolean)
        Dim dbData As DAO.Database
        Dim rs As DAO.Recordset
        Dim ws As DAO.Workspace
        Dim frmGetDBTable As frmRecordsetSelection
        Dim ier As clsErrorReport
        ier = New clsErrorReport
        frmGetDBTable = New frmRecordsetSelection
        frmGetDBTable.LaunchDatabasePreviewForm(asDataFile, asSelectedTableName, ier)
        If ier.ErrorID <> 0 Then
            If ier.ErrorID <> ier.ErrorConstants.UserCanceled Then
                MsgBox(ier.ErrorDescription)
            End If
            abOk = False
        Else
            abOk = True
        End If
        frmGetDBTable = Nothing
    End Sub
End Module
