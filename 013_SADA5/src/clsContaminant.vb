Option Strict Off
Option Explicit On
''' <summary>
''' A contaminant of the workspace; only declared (modDatabaseOperations), it holds nothing yet.
''' </summary>
Public Class clsContaminant
End Class
