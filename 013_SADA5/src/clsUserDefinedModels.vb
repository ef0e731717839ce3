Option Strict Off
Option Explicit On
''' <summary>
''' The user-defined models (colUserDefinedModels holds them); only declared
''' (modDatabaseOperations.VariographyTablesAndDataSummary), it holds nothing yet.
''' </summary>
Public Class clsUserDefinedModels
End Class
