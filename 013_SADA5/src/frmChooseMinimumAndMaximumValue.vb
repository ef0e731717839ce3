' Modal dialog for editing a lower and an upper bound. ShowTheForm seeds two text boxes from the
' caller's values and blocks in ShowDialog until a button hides the form. It writes the bounds
' back only if OK passed validation.
Imports System.Windows.Forms

Public Class frmChooseMinimumAndMaximumValue
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays True unless cmdOK_Click accepts the input, so closing the window any other way counts
    ''' as a cancel.
    ''' </summary>
    Private mbUserCanceled As Boolean = True

    Public Sub ShowTheForm(ByRef adLower As Double, ByRef adUpper As Double, _
        ByRef afrmOwner As System.Windows.Forms.Form, _
        ByRef abUserCanceled As Boolean)

        abUserCanceled = True
        ' Reset on each call because the hidden form can be shown again after an earlier OK.
        mbUserCanceled = True

        txtMinimumValue.Text = CStr(adLower)
        txtMaximumValue.Text = CStr(adUpper)

        Me.ShowDialog(afrmOwner)

        abUserCanceled = mbUserCanceled
        If abUserCanceled = False Then
            adLower = CDbl(txtMinimumValue.Text)
            adUpper = CDbl(txtMaximumValue.Text)
        End If
    End Sub

    Public Sub New()
        MyBase.New()


        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If HalfwayCheckPassesForDoubleParameter(txtMinimumValue.Text) = False _
            Or txtMinimumValue.Text = vbNullString Then
            MsgBox("You must chose a numerical value for the minimum value.")
        ElseIf HalfwayCheckPassesForDoubleParameter(txtMaximumValue.Text) = False _
            Or txtMaximumValue.Text = vbNullString Then
            MsgBox("You must chose a numerical value for the maximum value.")
        ElseIf CDbl(txtMinimumValue.Text) > CDbl(txtMaximumValue.Text) Then
            MsgBox("The minimum value must be less than the maximum value.")
        Else
            mbUserCanceled = False
            ' Hiding ends the ShowDialog call in ShowTheForm, which then reads both text boxes.
            Me.Hide()
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        mbUserCanceled = True
        Me.Hide()
    End Sub
End Class
