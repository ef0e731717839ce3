Option Strict Off
Option Explicit On
''' <summary>
''' The facility partitions of clsFIPronghorn, which only declares it; it holds nothing yet.
''' </summary>
Public Class colFSEGPartitions
End Class
