' Edits a radius multiplier in a modal dialog. ShowTheForm puts the current value in the text box
' and waits for OK or Cancel. The parsed value is written back only when the OK handler accepted
' it.
Imports VB = Microsoft.VisualBasic

Friend Class frmDataPlotRadius
    Inherits System.Windows.Forms.Form
    Dim mbOK As Boolean = False
    Private Const mclHelpContextID As Integer = 0

    Public Sub ShowTheForm(ByRef adRadiusMultiplier As Double, ByRef abOk As Boolean, ByRef afrmOwner As System.Windows.Forms.Form)


        radiuschoice.Text = CStr(adRadiusMultiplier)

        ' Reset first, so closing the window any other way reports not OK.
        mbOK = False
        Me.ShowDialog(afrmOwner)
        abOk = mbOK

        If mbOK Then

            ' cmdOK sets mbOK only after checking that the text is numeric and above zero.
            adRadiusMultiplier = CDbl(radiuschoice.Text)

        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mbOK = False
        Me.Hide()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim msAlert As String


        msAlert = "You must choose a value greater than zero."

        If radiuschoice.Text = "" Then


            MsgBox(msAlert)
            Exit Sub

        End If

        If IsNumeric(radiuschoice.Text) = False Then


            MsgBox(msAlert)
            Exit Sub

        End If

        ' "0" and "-2" stop here, while "1.5" passes.
        If CDbl(radiuschoice.Text) <= 0 Then


            MsgBox(msAlert)
            Exit Sub

        End If


        mbOK = True
        Me.Hide()

    End Sub
End Class
