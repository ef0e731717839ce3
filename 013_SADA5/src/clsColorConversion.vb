''' <summary>
''' Converts between the OLE colour integer (red in the low byte, blue in the third byte) and
''' the packed ARGB integer of Drawing.Color (alpha in the high byte, blue in the low byte).
''' </summary>
Public Class clsColorConversion

    Public Function ConvertColorToVB6Color(ByRef aColor As Drawing.Color) As Integer

        ' ToOle already yields an Integer, and the string round trip returns the same number.
        ' For example, Color.Blue gives &HFF0000.
        ConvertColorToVB6Color = CInt(System.Drawing.ColorTranslator.ToOle(aColor).ToString())

    End Function


    ''' <summary>
    ''' Alpha is dropped. For example, &amp;HFF112233 unpacks to R=&amp;H11, G=&amp;H22,
    ''' B=&amp;H33, and RGB repacks that as &amp;H332211.
    ''' </summary>
    Public Function ConvertARGBValuesToRGBValues(ByRef aARGBValue As Integer) As Integer

        'OBJECTIVE

        'This function converts the color value stored within a list of ARBG parameters into VB6 RGB equivalents.  Thus, instead of storing trends in
        'Microsoft SQL using unfriendly RGB numeric string representations, the ARGB numeric string representations will be stored and their
        'VB6 RGB conversions used for coloring.

        'CONSIDERATIONS


        '.Red is only matched with R
        '.Blue is only matched with B
        '.Green is only matched with G
        Dim c2DrawingColor As Drawing.Color
        Dim lBluePart As Integer
        Dim lRedPart As Integer
        Dim lGreenPart As Integer

        c2DrawingColor = New Drawing.Color()

        c2DrawingColor = Drawing.Color.FromArgb(aARGBValue)

        lRedPart = c2DrawingColor.R 'to pick up only the red part
        lBluePart = c2DrawingColor.B 'to pick up only the blue part
        lGreenPart = c2DrawingColor.G 'to pick up only the green part

        'Convert ARGB to RGB
        ConvertARGBValuesToRGBValues = RGB(lRedPart, lGreenPart, lBluePart)

    End Function

    ''' <summary>
    ''' FromArgb throws ArgumentException if the transparency or any extracted part is outside 0
    ''' to 255. For example, &amp;H332211 with transparency 128 gives &amp;H80112233, which
    ''' ToArgb returns as a negative Integer.
    ''' </summary>
    Public Function ConvertRGBValuesToARGBValues(ByRef alRGBValue As Integer, ByRef alTransparencyValue As Integer) As Integer

        'OBJECTIVE

        'This function converts the color value stored within a list of parameters into their ARGB equivalents so
        'they may store in an ARGB format and used later to color trends.

        'CONSIDERATIONS

        'There are minor conceptual considerations
        Dim DrawningColor As Drawing.Color
        Dim lBluePart As New Integer
        Dim lRedPart As New Integer
        Dim lGreenPart As New Integer

        lBluePart = BlueRGBfromRGBLong_Legend(alRGBValue) 'extract blue component
        lRedPart = RedRGBfromRGBLong_Legend(alRGBValue) 'extract red component
        lGreenPart = GreenRGBfromRGBLong_Legend(alRGBValue) 'extract green component

        DrawningColor = Drawing.Color.FromArgb(alTransparencyValue, lRedPart, lGreenPart, lBluePart)

        ConvertRGBValuesToARGBValues = DrawningColor.ToArgb

    End Function

    ''' <summary>
    ''' Expects a non-negative value, because Mod keeps the sign of its left operand.
    ''' </summary>
    Function RedRGBfromRGBLong_Legend(ByRef RGBLong As Integer) As Integer
        Const levelCode As Integer = 256
        RedRGBfromRGBLong_Legend = RGBLong Mod levelCode
    End Function
    Function BlueRGBfromRGBLong_Legend(ByRef RGBLong As Integer) As Integer
        ' The masked value is a whole multiple of &H10000, so the floating division is exact
        ' before it converts back to Integer.
        BlueRGBfromRGBLong_Legend = (RGBLong And &HFF0000) / &H10000
    End Function
    Function GreenRGBfromRGBLong_Legend(ByRef RGBLong As Integer) As Integer
        Dim lByteMask As Integer = 255
        Dim lLevel As Integer = 256
        Const levelCode2 As Integer = 256
        ' Below &H1000000 only the green byte survives the mask. For example, &H332211 masks
        ' to &H2200, and dividing by 256 gives &H22.
        GreenRGBfromRGBLong_Legend = (RGBLong And &HFF00FF00) / levelCode2
    End Function
End Class
