' Closing this window only hides it: the close is cancelled, cost reader line drawing is switched
' off and the main form's menus and toolbar are refreshed.
Option Strict Off
Option Explicit On
Public Class frmLineReader
  Inherits System.Windows.Forms.Form

  Sub New()
    MyBase.New()
    'This call is required by the Windows Form Designer.
    InitializeComponent()
  End Sub

  Private Sub frmLineReader_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    gclsCanvasEvents.DrawingCostReaderLines = False
    ' Runs after the flag is cleared, so the refresh sees line drawing already off.
    gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
    e.Cancel = True
    Me.Hide()
  End Sub

End Class
