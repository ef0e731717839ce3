''' <summary>
''' Wraps one public Integer array, which stays Nothing until a caller assigns it.
''' </summary>
Public Class clsIntegerArrayClass
    Public ArrayValues() As Integer
End Class
