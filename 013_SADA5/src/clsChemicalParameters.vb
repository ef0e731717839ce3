Option Strict Off
Option Explicit On
''' <summary>
''' A chemical's parameters; only declared (modGeneralModeling.33), it holds nothing yet.
''' </summary>
Public Class clsChemicalParameters
End Class
