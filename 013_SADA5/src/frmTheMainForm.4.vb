Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmTheMainForm
	Inherits System.Windows.Forms.Form

End Class
