Option Strict Off
Option Explicit On
''' <summary>
''' A list of data locations; only declared (frmControlPanel.CheckStepFormParameters), it holds nothing yet.
''' </summary>
Public Class clsDataLocationList
End Class
