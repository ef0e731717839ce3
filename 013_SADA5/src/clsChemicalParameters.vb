Option Strict Off
Option Explicit On
''' <summary>
''' A chemical's parameters; only declared (modGeneralModeling.PostIKAnalysisAndSpatialInclusions), it holds nothing yet.
''' </summary>
Public Class clsChemicalParameters
End Class
