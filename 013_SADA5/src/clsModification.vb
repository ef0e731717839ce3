' Declares plain value structures: a block's region ID and value, an i-j-k block index, and grid
' spacing, counts and z values.
Option Strict Off
Option Explicit On
Public Structure block
    Dim regionID As Integer
    Dim value As Double
End Structure

Public Structure blockindex
    Dim i As Integer
    Dim j As Integer
    Dim k As Integer
End Structure

Public Structure gridParms
    Dim xSize As Double
    Dim ySize As Double
    Dim numberX As Long
    Dim numberY As Long
    Dim numberZ As Long

    Dim zValues() As Double
End Structure
