Imports VB = Microsoft.VisualBasic
''' <summary>
''' Measures and draws chart text with GDI+.
''' </summary>
Public Class clsTextWritingSupport
    ''' <summary>
    ''' Returns 0 if MeasureString raises, because the error is skipped and lSizeF keeps its zero
    ''' default.
    ''' </summary>
    Public Function WidthOfText(ByRef aGraphicsCanvas As System.Drawing.Graphics, ByRef asText As String, ByRef aFont As System.Drawing.Font) As Double

        '(Graphics, String, Font) -> Double
        Dim lSizeF As SizeF

        'the default value
        WidthOfText = 0

        'this function calculates the width of the specified text object with the specified font.
        On Error Resume Next

        lSizeF = aGraphicsCanvas.MeasureString(asText, aFont)

        WidthOfText = lSizeF.Width

        On Error GoTo 0

    End Function

    ''' <summary>
    ''' If the font name cannot be loaded, it shows a message and renames the caller's clsFont to
    ''' Arial. Later calls with that object then use Arial silently.
    ''' </summary>
    Public Function WidthOfText(ByRef aGraphicsCanvas As System.Drawing.Graphics, ByRef asText As String, ByRef aclsFont As clsFont) As Double

        '(Graphics, String, clsFont) -> Double
        Dim lFont As Drawing.Font
        Dim lFontFamily As FontFamily
        Dim lFontStyle As FontStyle
        Dim lsFontName As String

        Dim lSizeF As SizeF

        'this function calculates the width of the specified text object with the specified font.
        On Error Resume Next
        lsFontName = aclsFont.Name
        lFontFamily = New FontFamily(lsFontName)
        If Err.Number > 0 Then
            MsgBox("Cannot use font " & aclsFont.Name & ". Switching to Arial for now.")
            aclsFont.Name = "Arial"
            lsFontName = aclsFont.Name
            lFontFamily = New FontFamily(lsFontName)
        End If
        lFontStyle = aclsFont.Style
        lFont = New Font(lFontFamily, aclsFont.Size, lFontStyle)


        WidthOfText = 0
        'this function calculates the width of the specified text object with the specified font.
        On Error Resume Next

        lSizeF = aGraphicsCanvas.MeasureString(asText, lFont)

        WidthOfText = lSizeF.Width

        On Error GoTo 0

    End Function
    ''' <summary>
    ''' Same font fallback as WidthOfText. Returns 0 height if measuring fails.
    ''' </summary>
    Public Function HeightOfText(ByRef aGraphicsCanvas As System.Drawing.Graphics, ByRef asText As String, ByRef aclsFont As clsFont) As Double

        '(Graphics, String, clsFont) -> Double
        Dim lFont As Drawing.Font
        Dim lFontFamily As FontFamily
        Dim lFontStyle As FontStyle
        Dim lsFontName As String

        Dim lSizeF As SizeF

        lSizeF = New SizeF
        'this function calculates the width of the specified text object with the specified font.
        On Error Resume Next
        lsFontName = aclsFont.Name
        lFontFamily = New FontFamily(lsFontName)
        If Err.Number > 0 Then
            MsgBox("Cannot use font " & aclsFont.Name & ". Switching to Arial for now.")
            aclsFont.Name = "Arial"
            lsFontName = aclsFont.Name
            lFontFamily = New FontFamily(lsFontName)
        End If
        lFontStyle = aclsFont.Style
        lFont = New Font(lFontFamily, aclsFont.Size, lFontStyle)

        HeightOfText = 0
        'this function calculates the width of the specified text object with the specified font.
        On Error Resume Next

        lSizeF = aGraphicsCanvas.MeasureString(asText, lFont)

        HeightOfText = lSizeF.Height

        On Error GoTo 0

    End Function
    ''' <summary>
    ''' Draws text at the given point and returns the corner after it, as start plus measured size.
    ''' For example, X 10 with width 40 gives 50, and Y 100 with height 12 gives 112.
    ''' </summary>
    Public Sub WriteSomeTextAtTheCurrentXandY(ByRef asText As String, ByRef adUpperLeftHandXCoordinateOfText As Double, ByRef adUpperLeftHandYCoordinateOfText As Double, ByRef aMatrixCurrentlyInUse As System.Drawing.Drawing2D.Matrix, ByRef abCanvasIsFlippedToLowerLeftIsOrigin As Boolean, ByRef aGraphicsCanvas As System.Drawing.Graphics, ByRef aclsSADAFont As clsFont, ByRef adLowerRightHandYCoordinateAfterTextIsWritten As Double, ByRef adLowerRightHandXCoordinateAfterTextIsWritten As Double)


        'this function calculates the width and height of the specified text object with the specified font.
        'UPGRADE_NOTE: lFont was upgraded to lFont_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim lFont_Renamed As Font
        Dim lFontFamily As FontFamily
        Dim lFontStyle As FontStyle
        Dim lsFontName As String
        Dim lMatrix As System.Drawing.Drawing2D.Matrix
        Dim lMatrixForNewOrigin As System.Drawing.Drawing2D.Matrix
        Dim lMatrixForReducing As System.Drawing.Drawing2D.Matrix
        Dim lSizeF As SizeF
        Dim lBrush As New Drawing.SolidBrush(Color.Black)

        On Error Resume Next
        lsFontName = aclsSADAFont.Name
        lFontFamily = New FontFamily(lsFontName)
        If Err.Number > 0 Then
            MsgBox("Cannot use font " & aclsSADAFont.Name & ". Switching to Arial for now.")
            aclsSADAFont.Name = "Arial"
            lsFontName = aclsSADAFont.Name
            lFontFamily = New FontFamily(lsFontName)
        End If
        lFontStyle = aclsSADAFont.Style
        lFont_Renamed = New Font(lFontFamily, aclsSADAFont.Size, lFontStyle)

        lSizeF = aGraphicsCanvas.MeasureString(asText, lFont_Renamed)


        '1. translate to new origin: 0, aGraphicsCanvas.PageScale - lSizeF.Height
        If abCanvasIsFlippedToLowerLeftIsOrigin = False Then
            ' Moves the origin so that drawing at 0,0 lands at the given X, with Y shifted by half
            ' the measured height.
            lMatrixForNewOrigin = New Drawing2D.Matrix(1, 0, 0, 1, adUpperLeftHandXCoordinateOfText, adUpperLeftHandYCoordinateOfText + lSizeF.Height / 2)
        Else
            lMatrixForNewOrigin = New Drawing2D.Matrix(1, 0, 0, 1, adUpperLeftHandXCoordinateOfText, adUpperLeftHandYCoordinateOfText + lSizeF.Height / 2)
        End If

        'combine the transformation matrices; there are more options for how to combine them; Matrix.Multiply(This, Specified, Append)
        lMatrix = aMatrixCurrentlyInUse.Clone
        lMatrix.Multiply(lMatrixForNewOrigin)

        'set the transformation
        aGraphicsCanvas.Transform = lMatrix
        'write the text
        aGraphicsCanvas.DrawString(asText, lFont_Renamed, lBrush, 0, 0)

        'reset the drawing object with the original transformation
        aGraphicsCanvas.Transform = aMatrixCurrentlyInUse

        adLowerRightHandYCoordinateAfterTextIsWritten = adUpperLeftHandYCoordinateOfText + lSizeF.Height
        adLowerRightHandXCoordinateAfterTextIsWritten = adUpperLeftHandXCoordinateOfText + lSizeF.Width

        ' The brush, font and family are created for this call only, so they are disposed here.
        lBrush.Dispose()
        lFont_Renamed.Dispose()
        lFontFamily.Dispose()

        lFont_Renamed = Nothing
        lFontFamily = Nothing

    End Sub
End Class
