' Provides helpers for axis labelling. One formats tick values and falls back to plain text when
' the format string fails. Another rotates a point about the origin by an angle given in degrees.
' DetermineTextSizeUnderRotation rotates the text box's width edge and height edge separately with
' that rotation, then adds up their projections to get the box around the rotated text.
Imports System.Math
Public Class clsGeneralAxisAndTileCalculationTools

    Public Function TickFormatter(ByVal adNumberToFormat As Double, ByVal asFormatType As String) As String
        Err.Clear()
        On Error Resume Next
        Dim sResult As String = Format(adNumberToFormat, asFormatType)
        ' A positive Err.Number from Format makes the method return the number's default ToString
        ' text.
        If Err.Number > 0 Then
            TickFormatter = adNumberToFormat.ToString()
        Else
            TickFormatter = sResult
        End If

    End Function

    Public Sub RotateAPointAboutAZero_ZeroOrigin(ByRef adX As Double, ByRef adY As Double, ByRef adAngleInDegrees As Double, ByRef adRotatedX As Double, ByRef adRotatedY As Double)
        Dim dAngleInRadians As Double
        dAngleInRadians = adAngleInDegrees / 180 * PI
        ' This is standard counter-clockwise rotation: x' = x·cos − y·sin and y' = y·cos + x·sin.
        adRotatedX = Cos(dAngleInRadians) * adX - Sin(dAngleInRadians) * adY
        adRotatedY = Cos(dAngleInRadians) * adY + Sin(dAngleInRadians) * adX
    End Sub

    Public Sub DetermineTextSizeUnderRotation(ByRef aTextSize As SizeF, ByRef adAngleOfRotation As Double, ByRef aRotatedTextSize As SizeF)
        Dim dXRot0 As Double
        Dim dXRot1 As Double
        Dim dYRot0 As Double
        Dim dYRot1 As Double
        ' For example, a 10 by 4 box at 90 degrees moves its width edge to (0,10) and its height
        ' edge to (-4,0), so the rotated size is 4 wide and 10 high.
        RotateAPointAboutAZero_ZeroOrigin(aTextSize.Width, 0, adAngleOfRotation, dXRot0, dYRot0)
        RotateAPointAboutAZero_ZeroOrigin(0, aTextSize.Height, adAngleOfRotation, dXRot1, dYRot1)

        ' Horizontal span: sum of the horizontal projections of the rotated width and height edges.
        aRotatedTextSize.Width = Math.Abs(dXRot0) + Math.Abs(dXRot1)
        ' Vertical span: sum of the vertical projections of the rotated width and height edges.
        aRotatedTextSize.Height = Math.Abs(dYRot0) + Math.Abs(dYRot1)
    End Sub

End Class
