' Modal dialog for editing a clsPhotoToolProperties object in place. ShowTheForm stores the
' caller's object, loads its expansion, shift, rotation and pin color into the controls, then
' blocks until the form is hidden. Each text box's TextChanged handler writes accepted values
' straight back to the shared object, so there is no separate commit or cancel step.
Option Strict Off
Option Explicit On

Public Class frmPhotoToolProperties
    Inherits System.Windows.Forms.Form
    Private mclsPhotoToolProperties As clsPhotoToolProperties

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub ShowTheForm(ByRef aclsPhotoToolProperties As clsPhotoToolProperties)
        ' The object must be stored before the text boxes are filled, because each assignment
        ' below raises TextChanged, whose handler reads this field.
        mclsPhotoToolProperties = aclsPhotoToolProperties

        ' Try to fill out the form from information in that class
        txtExpandShrink.Text = CStr(aclsPhotoToolProperties.ExpansionValue)
        txtShift.Text = CStr(aclsPhotoToolProperties.ShiftValue)
        txtRotation.Text = CStr(aclsPhotoToolProperties.RotationValue)
        lblColorPallette.BackColor = aclsPhotoToolProperties.PinColor
        ' Display the form
        Me.ShowDialog()
    End Sub

    Private Sub txtShift_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShift.TextChanged
        ' Non-numeric text, such as an empty box, is ignored and the stored value stays unchanged.
        ' Zero or below is rejected and the text is reset to the stored value; for example, "3" is
        ' saved as 3.
        If IsNumeric(txtShift.Text) Then
            If CDbl(txtShift.Text) <= 0 Then
                MsgBox("You can't have negative values.")
                txtShift.Text = CStr(mclsPhotoToolProperties.ShiftValue) ' Use some default value
            Else
                mclsPhotoToolProperties.ShiftValue = CDbl(txtShift.Text)
            End If
        End If
    End Sub
    Private Sub txtExpandShrink_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExpandShrink.TextChanged
        If IsNumeric(txtExpandShrink.Text) Then
            If CDbl(txtExpandShrink.Text) <= 0 Then
                MsgBox("You can't have negative values.")
                txtExpandShrink.Text = CStr(mclsPhotoToolProperties.ExpansionValue) ' Use some default value
            Else
                mclsPhotoToolProperties.ExpansionValue = CDbl(txtExpandShrink.Text)
            End If
        End If
    End Sub

    Private Sub txtRotation_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRotation.TextChanged
        If IsNumeric(txtRotation.Text) Then
            If CDbl(txtRotation.Text) <= 0 Then
                MsgBox("You can't have negative values.")
                txtRotation.Text = CStr(mclsPhotoToolProperties.RotationValue) ' Use some default value
            Else
                mclsPhotoToolProperties.RotationValue = CDbl(txtRotation.Text)
            End If
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Hiding the form ends the ShowDialog call in ShowTheForm. Edits have already been applied
        ' as they were typed.
        Me.Hide()
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click

        ColorDialog1.Color = mclsPhotoToolProperties.PinColor
        ColorDialog1.SolidColorOnly = True
        ColorDialog1.FullOpen = False

        ' The dialog result is not checked. If the user cancels, the dialog keeps the preset
        ' color, so the same color is written back.
        ColorDialog1.ShowDialog(Me)
        If Err.Number = 0 Then
            mclsPhotoToolProperties.PinColor = ColorDialog1.Color
            lblColorPallette.BackColor = ColorDialog1.Color
        End If

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' The help topic is taken from the button's Tag.
        ShowHelpFile(Me, cmdHelp.Tag)
    End Sub

End Class
