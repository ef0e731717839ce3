Option Strict Off
Option Explicit On
''' <summary>
''' Display precision settings; only declared (modGraphicFunctionsLibrary.SetupThePictureStructureForModeledMaps), it holds nothing yet.
''' </summary>
Public Class clsPrecision
End Class
