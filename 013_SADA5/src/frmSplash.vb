''' <summary>
''' Splash form that sizes itself to its picture box when it loads, moves the box to the top-left
''' corner, and refreshes the picture on every paint.
''' </summary>
Friend Class frmSplash
    Private Sub frmSplash_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Taking the size from the picture box makes the image fill the form.
        Me.Width = pbxSplash.Width
        Me.Height = pbxSplash.Height
        pbxSplash.Top = 0
        pbxSplash.Left = 0


    End Sub

    Private Sub Frame1_Click()
        Close()
    End Sub


    Private Sub frmSplash_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        pbxSplash.Refresh()
    End Sub
End Class
