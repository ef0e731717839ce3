Option Strict Off
Option Explicit On
''' <summary>
''' Asks for a name to save a converter (or a risk set) under, listing the names in use
''' (asExistingNames, 1-based; Nothing when there are none). A name already in use is accepted only
''' when abAllowReplace is set and the user agrees to replace it; abReplaceExisting then comes back
''' True. abOk is False when the dialog was cancelled, and asName is set only on OK.
''' </summary>
Public Class frmNewConverterName
    Inherits System.Windows.Forms.Form
    Private msExistingNames() As String
    Private mbAllowReplace As Boolean
    Private mbOk As Boolean
    Private mbReplaceExisting As Boolean

    Public Sub ShowTheForm(ByRef asName As String, ByRef asExistingNames() As String, ByRef abAllowReplace As Boolean, ByRef abOk As Boolean, ByRef abReplaceExisting As Boolean, ByRef afrmOwner As System.Windows.Forms.Form)
        Dim liIndex As Integer

        msExistingNames = asExistingNames
        mbAllowReplace = abAllowReplace
        mbOk = False
        mbReplaceExisting = False
        lstExistingNames.Items.Clear()
        If Not msExistingNames Is Nothing Then
            For liIndex = 1 To UBound(msExistingNames)
                lstExistingNames.Items.Add(msExistingNames(liIndex))
            Next liIndex
        End If
        txtNewName.Text = asName

        If afrmOwner Is Nothing Then
            Me.ShowDialog()
        Else
            Me.ShowDialog(afrmOwner)
        End If

        abOk = mbOk
        abReplaceExisting = mbReplaceExisting
        If mbOk Then asName = txtNewName.Text
    End Sub

    Private Sub lstExistingNames_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstExistingNames.SelectedIndexChanged
        If lstExistingNames.SelectedIndex >= 0 Then txtNewName.Text = lstExistingNames.Text
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim liIndex As Integer

        If Trim(txtNewName.Text) = "" Then
            MsgBox("You must enter a name.")
            Exit Sub
        End If
        mbReplaceExisting = False
        If Not msExistingNames Is Nothing Then
            For liIndex = 1 To UBound(msExistingNames)
                If StringsAreTheSame(msExistingNames(liIndex), txtNewName.Text) Then
                    If Not mbAllowReplace Then
                        MsgBox("That name is already in use.  Please try another.")
                        Exit Sub
                    End If
                    If MsgBox(msExistingNames(liIndex) & " already exists. Do you want to replace it?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
                    ' The caller removes the entry under its stored spelling.
                    txtNewName.Text = msExistingNames(liIndex)
                    mbReplaceExisting = True
                    Exit For
                End If
            Next liIndex
        End If
        mbOk = True
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mbOk = False
        Me.Hide()
    End Sub
End Class
