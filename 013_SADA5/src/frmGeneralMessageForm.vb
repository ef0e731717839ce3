Option Strict Off
Option Explicit On
''' <summary>
''' A small "one moment" window: the caller sets lblMessage and the caption, hides ProgressBar when
''' there is nothing to count, and closes the window when the work is done.
''' </summary>
Public Class frmGeneralMessageForm
    Inherits System.Windows.Forms.Form
End Class
