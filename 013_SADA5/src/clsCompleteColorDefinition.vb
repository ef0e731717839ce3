''' <summary>
''' Keeps one color in three matching forms: a Color, a packed ARGB integer, and an RGB integer with
''' a separate transparency value. Each setter stores its input and rebuilds the other forms through
''' clsColorConversion, so reading any property straight after a set gives matching values.
''' Everything starts as black with transparency 255.
''' </summary>
Public Class clsCompleteColorDefinition
    Private mlTransparency As Integer = 255
    Private mclsColorConversion As New clsColorConversion
    Private mColorValue As Color = Color.Black
    Private mlColorARGBNumber As Integer = mColorValue.ToArgb
    Private mlColorRGBNumber As Integer = mclsColorConversion.ConvertARGBValuesToRGBValues(mlColorARGBNumber)

    Public Property Transparency() As Integer
        Get
            'The larger the transparency number (maximum 255) the darker it will be.
            Transparency = mlTransparency
        End Get
        Set(ByVal Value As Integer)
            mlTransparency = Value
            ' The new transparency is merged with the stored RGB number into a new ARGB number,
            ' and the RGB number itself is left as it was.
            mlColorARGBNumber = mclsColorConversion.ConvertRGBValuesToARGBValues(mlColorRGBNumber, mlTransparency)
            mColorValue = Color.FromArgb(mlColorARGBNumber)
        End Set
    End Property

    Public Property ColorRGBNumber() As Integer
        Get
            ColorRGBNumber = mlColorRGBNumber
        End Get
        Set(ByVal Value As Integer)
            mlColorRGBNumber = Value
            mlColorARGBNumber = mclsColorConversion.ConvertRGBValuesToARGBValues(Value, mlTransparency)
            mColorValue = Color.FromArgb(mlColorARGBNumber)
        End Set
    End Property

    Public Property ColorARGBNumber() As Integer
        Get
            ColorARGBNumber = mlColorARGBNumber
        End Get
        Set(ByVal Value As Integer)
            ' Setting the ARGB number, or the Color below, does not change mlTransparency, so a
            ' later Transparency or ColorRGBNumber set recombines with the transparency value that
            ' was stored before.
            mlColorARGBNumber = Value
            mlColorRGBNumber = mclsColorConversion.ConvertARGBValuesToRGBValues(Value)
            mColorValue = Color.FromArgb(Value)
        End Set
    End Property

    Public Property ColorValue() As Color
        Get
            ColorValue = mColorValue
        End Get
        Set(ByVal Value As Color)
            mColorValue = Value
            mlColorARGBNumber = Value.ToArgb
            mlColorRGBNumber = mclsColorConversion.ConvertARGBValuesToRGBValues(mlColorARGBNumber)
        End Set
    End Property
End Class
