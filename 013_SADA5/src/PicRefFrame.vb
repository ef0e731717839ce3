Option Strict Off
Option Explicit On
''' <summary>
''' A picture's map reference frame; only declared (modGraphicFunctionsLibrary.DrawAPointRiskMap), it holds nothing
''' yet.
''' </summary>
Public Class PicRefFrame
End Class
