Option Strict Off
Option Explicit On
''' <summary>
''' A decay model of clsFIPronghorn, which only declares it; it holds nothing yet.
''' </summary>
Public Class clsFIPronghornDecayModel
End Class
