Option Strict Off
Option Explicit On
''' <summary>
''' Holds one string in SimpleText; Refresh has no effect.
''' </summary>
Public Class clsEmptyHasSimpleTextandRefresh
    Public SimpleText As String
    Public Sub Refresh()
        'nothing in here... 
        'so I can use an object to hold text for manageability
    End Sub
End Class
