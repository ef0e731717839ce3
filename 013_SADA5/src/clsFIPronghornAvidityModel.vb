Option Strict Off
Option Explicit On
''' <summary>
''' The avidity model of clsFIPronghorn, which only declares it; it holds nothing yet.
''' </summary>
Public Class clsFIPronghornAvidityModel
End Class
