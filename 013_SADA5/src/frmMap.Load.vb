Option Strict Off
Option Explicit On

Partial Friend Class frmMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The viewer paints through a back buffer, and its bitmaps exist before anything draws into
    ''' them.
    ''' </summary>
    Private Sub frmMap_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call UseDoubleBuffer()
        Call AllocateBitmap()
    End Sub

End Class
