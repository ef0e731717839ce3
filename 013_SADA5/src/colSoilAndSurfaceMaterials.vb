Option Strict Off
Option Explicit On
''' <summary>
''' The element, soil and building materials of clsFIPronghorn, which only declares it; it holds
''' nothing yet.
''' </summary>
Public Class colSoilAndSurfaceMaterials
End Class
