Option Strict Off
Option Explicit On
''' <summary>
''' A noise model of clsFIPronghorn, which only declares it; it holds nothing yet.
''' </summary>
Public Class clsFIPronghornNoiseModel
End Class
