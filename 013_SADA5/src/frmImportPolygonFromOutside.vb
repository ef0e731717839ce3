Option Strict Off
Option Explicit On
''' <summary>
''' Reads the polygon layers of another workspace file (asFileName) and lets the user pick one.
''' aclsPolygonLevel comes back as an unnamed, unlocked copy of the chosen layer (the caller names
''' it); abOk is False when the file holds no polygon layers, cannot be read, or the user cancels.
''' </summary>
Public Class frmImportPolygonFromOutside
    Inherits System.Windows.Forms.Form
    Private mbOk As Boolean

    Public Sub ShowTheForm(ByRef asFileName As String, ByRef aclsPolygonLevel As clsPolygonLevel, ByRef abOk As Boolean)
        Dim ldbOtherFile As DAO.Database
        Dim lcolPolygonLevels As New colPolygonLevels
        Dim lclsPolygonLevel As clsPolygonLevel
        Dim liNumberRead As Integer

        abOk = False
        On Error GoTo ReadError
        ldbOtherFile = WorkingSpace.OpenDatabase(asFileName)
        Call ReadPolygonLevelsTable(ldbOtherFile, lcolPolygonLevels, liNumberRead)
        ldbOtherFile.Close()
        On Error GoTo 0

        If lcolPolygonLevels.Count = 0 Then
            MsgBox("That file holds no polygon layers.")
            Exit Sub
        End If

        lstPolygonLevels.Items.Clear()
        For Each lclsPolygonLevel In lcolPolygonLevels
            lstPolygonLevels.Items.Add(lclsPolygonLevel.Name)
        Next lclsPolygonLevel
        lstPolygonLevels.SelectedIndex = 0

        mbOk = False
        Me.ShowDialog()

        If mbOk Then
            lcolPolygonLevels.Item(lstPolygonLevels.Text).Clone(aclsPolygonLevel)
            ' Locks belong to the designs of the other file.
            aclsPolygonLevel.NumberOfLocks = 0
            abOk = True
        End If
        Exit Sub

ReadError:
        MsgBox("The polygon layers of " & asFileName & " could not be read (" & Err.Description & ").")
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If lstPolygonLevels.SelectedIndex < 0 Then
            MsgBox("Choose a polygon layer first.")
            Exit Sub
        End If
        mbOk = True
        Me.Hide()
    End Sub

    Private Sub lstPolygonLevels_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstPolygonLevels.DoubleClick
        Call cmdOK_Click(cmdOK, New System.EventArgs())
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mbOk = False
        Me.Hide()
    End Sub
End Class
