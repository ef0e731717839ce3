''' <summary>
''' Modal dialog for editing one numeric range and the category value assigned to it. ShowTheForm
''' fills three text boxes from the caller's values and shows the form. The caller's variables
''' change only when OK passes CheckTheForm. cmdOK_Click clears mbUserCanceled and hides the form,
''' which ends ShowDialog so ShowTheForm can read the flag and return the parsed numbers through its
''' ByRef arguments.
''' </summary>
Public Class frmContToCatConvertRanges
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Starts True, so closing the form without a validated OK reports abOk False; only cmdOK_Click
    ''' sets it False.
    ''' </summary>
    Private mbUserCanceled As Boolean = True

    Public Sub ShowTheForm(ByRef adLower As Double, _
                           ByRef adUpper As Double, _
                           ByRef adCategoryValue As Double, _
                           ByRef abOk As Boolean, _
                           ByRef afrmOwner As Form)

        Me.txtMinimumValue.Text = adLower
        Me.txtMaximumValue.Text = adUpper
        Me.txtCategoryValue.Text = adCategoryValue

        Me.ShowDialog(afrmOwner)
        If (mbUserCanceled) Then
            abOk = False
            Exit Sub
        End If

        ' CDbl is reached only after OK, where CheckTheForm has already refused empty or failing
        ' text in each box.
        adLower = CDbl(Me.txtMinimumValue.Text)
        adUpper = CDbl(Me.txtMaximumValue.Text)
        adCategoryValue = CDbl(Me.txtCategoryValue.Text)
        abOk = True

    End Sub

    Public Sub CheckTheForm(ByRef abOK As Boolean)

        abOK = False

        If Not HalfwayCheckPassesForDoubleParameter(Me.txtMinimumValue.Text) Or (Me.txtMinimumValue.Text = "") Then
            MsgBox("Minimum value must be numeric.")
            Exit Sub
        End If
        If Not HalfwayCheckPassesForDoubleParameter(Me.txtMaximumValue.Text) Or (Me.txtMaximumValue.Text = "") Then
            MsgBox("Maximum value must be numeric.")
            Exit Sub
        End If
        If Not HalfwayCheckPassesForDoubleParameter(Me.txtCategoryValue.Text) Or (Me.txtCategoryValue.Text = "") Then
            MsgBox("Category value must be numeric.")
            Exit Sub
        End If

        ' Equal bounds pass, e.g. 5 and 5; only a minimum above the maximum is refused.
        If CDbl(Me.txtMinimumValue.Text) > CDbl(Me.txtMaximumValue.Text) Then
            MsgBox("Minimum value must be smaller than maximum value.")
            Exit Sub
        End If

        abOK = True

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim bOK As Boolean
        CheckTheForm(bOK)
        If Not bOK Then Exit Sub
        mbUserCanceled = False
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        mbUserCanceled = True
        Me.Hide()
    End Sub
End Class
