Option Strict Off
Option Explicit On
''' <summary>
''' A workspace table; only declared (modGlobalizedRoutines), it holds nothing yet.
''' </summary>
Public Class clsSADATable
End Class
