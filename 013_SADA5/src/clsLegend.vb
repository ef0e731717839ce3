''' <summary>
''' Holds one color legend: it turns plotted numbers into colors and draws the matching key into a
''' bitmap that a picture box shows. Each category keeps three views of its color that are kept in
''' agreement: an RGB number from VB's RGB function, an ARGB number that carries the legend's alpha,
''' and a Color. The palette builders fill these views for the rainbow and grayscale styles, and the
''' preset builders set them directly for the categorical styles. InterpretColorLegend picks a color
''' according to Style: it interpolates over a range for the continuous styles, looks up an interval
''' among the thresholds for the categorical style, and needs an exact match for the purely
''' categorical style. DrawLegend sends each style to its own engine, which flips the canvas so that
''' y grows upward and places blocks and labels from the position data. Callers must set
''' NumberOfCategories before any thresholds, and must supply the bitmap, the picture box and (when
''' tick marks are on) LegendFont before drawing.
''' </summary>
Public Class clsLegend

    ''' <summary>
    ''' Format string that every engine passes to VB's Format for tick and box labels; the drawing
    ''' code reads this field and not NumberFormat, which the presets set to words such as "Fixed"
    ''' or "Scientific".
    ''' </summary>
    Private msResolvedLegendNumberFormat As String
    ''' <summary>
    ''' Default number of categories for the constructor and for the continuous and grayscale
    ''' presets; BuildRainBowPalette, BuildTheGrayScalePalette and ColorPalette fall back to it when
    ''' the count is zero or negative.
    ''' </summary>
    Private Const mconstNumberofPartitions As Integer = 300
    ''' <summary>
    ''' Every color setter calls this converter to derive the ARGB number from the RGB number or the
    ''' reverse, which is how the three views of a color stay in step.
    ''' </summary>
    Private mclsColorConversion As New clsColorConversion
    Public SADAConstants As New clsSADAConstants
    ''' <summary>
    ''' Supplies every coordinate the engines draw at: picture area, border, gradient, tick label
    ''' column and the fixed upper and lower limit boxes. All of these are measured upward from the
    ''' bottom once the canvas is flipped.
    ''' </summary>
    Private mclsLegendPositionData As New clsLegendPositionData

    Private mbTransparencyIsEditable As Boolean
    Private mLegendFont As System.Drawing.Font
    Private mlNumberOfLocks As Integer
    ''' <summary>
    ''' DataPlotMaximum and DataPlotMinimum give the range of the data being drawn; -1.0E+20 in
    ''' either one marks the range as unset, and DrawLegend then runs no engine.
    ''' </summary>
    Private mdDataPlotMaximum As Double
    Private mdDataPlotMinimum As Double
    ''' <summary>
    ''' Passed ByRef to SetLegendGraphicsCanvasScaling, so each call replaces this field with a new
    ''' matrix. Each label drawing step clones it and then sets it back as the canvas transform, so
    ''' that later fills return to plain upward coordinates.
    ''' </summary>
    Private mMatrixUsedToFlipAndScaleLegendGraphicsCanvas As System.Drawing.Drawing2D.Matrix
    ''' <summary>
    ''' Alpha used whenever an RGB number is turned into an ARGB number; the constructor sets 255.
    ''' Changing it through Transparency derives every category and the three special colors again.
    ''' </summary>
    Private mlTransparency As Integer
    ''' <summary>
    ''' Selects one of the clsGraphicalConstants palette styles; InterpretColorLegend treats a value
    ''' below 1 as unset and replaces it with the rainbow style.
    ''' </summary>
    Private mlStyle As Integer
    Private mlNumberofCategories As Integer
    ''' <summary>
    ''' Thresholds are 1-based like the color arrays: slot 0 exists, but every lookup and drawing
    ''' loop starts at 1. Their meaning depends on Style: positions from 0 to 1 for the continuous
    ''' palettes, interval edges for the categorical style, exact values for the purely categorical
    ''' style.
    ''' </summary>
    Private mdCategoryThreshold() As Double
    ''' <summary>
    ''' The three parallel color views of each category. ChangeCategoryRGBNumber,
    ''' ChangeCategoryARGBNumber and ChangeCategoryColor write all three and grow them together, so
    ''' the arrays must always keep the same length.
    ''' </summary>
    Private mlCategoryRGBNumber() As Integer
    Private mlCategoryARGBNumber() As Integer
    Private mCategoryColor() As System.Drawing.Color
    ''' <summary>
    ''' The not-found color is used only by the purely categorical style, for a value that equals no
    ''' threshold; the constructor sets it to Brown.
    ''' </summary>
    Private mlNumberNotFoundARGBNumber As Integer
    Private mlNumberNotFoundRGBNumber As Integer
    Private mlNumberNotFoundColor As System.Drawing.Color
    Private mbNumberNotFoundEditable As Boolean
    ''' <summary>
    ''' The too-high and too-low colors serve values outside the fixed continuous range or outside
    ''' the categorical thresholds, and they fill the matching boxes in the drawn legend; the
    ''' constructor sets RGB(255, 0, 0) and RGB(105, 0, 105).
    ''' </summary>
    Private mlNumbersTooHighARGBNumber As Integer
    Private mlNumbersTooLowARGBNumber As Integer
    Private mlNumbersTooHighRGBNumber As Integer
    Private mlNumbersTooLowRGBNumber As Integer
    Private mNumbersTooHighColor As System.Drawing.Color
    Private mNumbersTooLowColor As System.Drawing.Color
    ''' <summary>
    ''' When True, DetermineBottomAndTopOfCategoricalBlock gives every categorical block the same
    ''' height instead of a height in proportion to its threshold gap.
    ''' </summary>
    Private mbEvenSpacing As Boolean
    Private msFontName As String
    Private mlFontSize As Integer
    Private msNumberFormat As String
    Private mvarKey As String
    ''' <summary>
    ''' The virtual category bounds are only stored and returned here and in the three-D adapters;
    ''' the continuous and grayscale presets set them to 0 and 1.
    ''' </summary>
    Private mdVirtualCategoryTop As Double
    Private mdVirtualCategoryBottom As Double
    ''' <summary>
    ''' When True, the continuous lookup and the continuous tick labels use the fixed minimum and
    ''' maximum instead of the range the caller passes or the data plot range, and values outside
    ''' the fixed range take the too-high or too-low color.
    ''' </summary>
    Private mbFixedContinuousLegend As Boolean
    Private mdFixedContinuousLegendMaximum As Double
    Private mdFixedContinuousLegendMinimum As Double
    Private mpbxLegendPictureBox As System.Windows.Forms.PictureBox
    Private mbEditable As Boolean
    ''' <summary>
    ''' The categorical engines replace this canvas with a new Graphics over mLegendBitmap, and
    ''' ClearLegend draws on it. ContinuousLegendEngine instead draws on its own local Graphics over
    ''' the same bitmap.
    ''' </summary>
    Private mLegendCanvas As System.Drawing.Graphics
    Private mLegendBitmap As System.Drawing.Bitmap
    ''' <summary>
    ''' False after construction. When True, the engines build their label font from LegendFont, so
    ''' that font must be set first.
    ''' </summary>
    Private mbDrawLegendTickMarks As Boolean

    Public Property NumberNotFoundEditable() As Boolean
        Get
            Return mbNumberNotFoundEditable
        End Get
        Set(ByVal Value As Boolean)
            mbNumberNotFoundEditable = Value
        End Set
    End Property

    Public Property TransparencyIsEditable() As Boolean
        Get
            Return mbTransparencyIsEditable
        End Get
        Set(ByVal Value As Boolean)
            mbTransparencyIsEditable = Value
        End Set
    End Property

    Public Property NumberOfLocks() As Integer
        Get
            Return mlNumberOfLocks
        End Get
        Set(ByVal alNumberOfLocks As Integer)
            mlNumberOfLocks = alNumberOfLocks
        End Set
    End Property
    Public Property LegendFont() As System.Drawing.Font
        Get

            Return mLegendFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            mLegendFont = Value
        End Set
    End Property
    Public Property DataPlotMinimum() As Double
        Get
            Return mdDataPlotMinimum
        End Get
        Set(ByVal Value As Double)
            mdDataPlotMinimum = Value
        End Set
    End Property

    Public Property DataPlotMaximum() As Double
        Get
            Return mdDataPlotMaximum
        End Get
        Set(ByVal Value As Double)
            mdDataPlotMaximum = Value
        End Set
    End Property
    Public Property DrawLegendTickMarks() As Boolean
        Get
            Return mbDrawLegendTickMarks
        End Get
        Set(ByVal Value As Boolean)
            mbDrawLegendTickMarks = Value
        End Set
    End Property
    Public Property MatrixUsedToFlipAndScaleLegendGraphicsCanvas() As System.Drawing.Drawing2D.Matrix
        Get
            Return mMatrixUsedToFlipAndScaleLegendGraphicsCanvas
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.Matrix)
            mMatrixUsedToFlipAndScaleLegendGraphicsCanvas = Value
        End Set
    End Property
    Public Property LegendBitmap() As System.Drawing.Bitmap
        Get
            Return mLegendBitmap
        End Get
        Set(ByVal Value As System.Drawing.Bitmap)
            mLegendBitmap = Value
        End Set
    End Property
    Public Property LegendCanvas() As System.Drawing.Graphics
        Get
            Return mLegendCanvas
        End Get
        Set(ByVal Value As System.Drawing.Graphics)
            mLegendCanvas = Value
        End Set
    End Property
    Public Property LegendPictureBox() As System.Windows.Forms.PictureBox
        Get
            Return mpbxLegendPictureBox
        End Get
        Set(ByVal Value As System.Windows.Forms.PictureBox)
            mpbxLegendPictureBox = Value
        End Set
    End Property
    Public Property NumberNotFoundARGBColorNumber() As Integer
        Get
            Return mlNumberNotFoundARGBNumber
        End Get
        Set(ByVal Value As Integer)
            mlNumberNotFoundARGBNumber = Value
            ' All three not-found views are written together. The alpha comes from Value itself,
            ' not from Transparency, and a later Transparency change will replace it.
            mlNumberNotFoundRGBNumber = mclsColorConversion.ConvertARGBValuesToRGBValues(Value)
            mlNumberNotFoundColor = System.Drawing.Color.FromArgb(Value)
        End Set
    End Property
    Public Property NumberNotFoundColor() As System.Drawing.Color
        Get
            Return mlNumberNotFoundColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mlNumberNotFoundColor = Value
            ' ToArgb carries the color's own alpha into the ARGB number, and the RGB number is
            ' then derived from that.
            mlNumberNotFoundARGBNumber = Value.ToArgb
            mlNumberNotFoundRGBNumber = mclsColorConversion.ConvertARGBValuesToRGBValues(mlNumberNotFoundARGBNumber)
        End Set
    End Property
    Public Property NumberNotFoundRGBColorNumber() As Integer
        Get
            Return mlNumberNotFoundRGBNumber
        End Get
        Set(ByVal Value As Integer)
            mlNumberNotFoundRGBNumber = Value
            ' Unlike the ARGB and Color setters, the RGB form takes its alpha from mlTransparency,
            ' so the stored color follows the legend's current transparency.
            mlNumberNotFoundARGBNumber = mclsColorConversion.ConvertRGBValuesToARGBValues(Value, mlTransparency)
            mlNumberNotFoundColor = System.Drawing.Color.FromArgb(mlNumberNotFoundARGBNumber)
        End Set
    End Property
    Public Property NumbersTooLowRGBNumber() As Integer
        Get
            Return mlNumbersTooLowRGBNumber
        End Get
        Set(ByVal Value As Integer)
            mlNumbersTooLowRGBNumber = Value
            ' The same three-way sync as the not-found setters: the RGB number is stored, and the
            ' ARGB number and the Color are derived from it using mlTransparency.
            mlNumbersTooLowARGBNumber = mclsColorConversion.ConvertRGBValuesToARGBValues(Value, mlTransparency)
            mNumbersTooLowColor = System.Drawing.Color.FromArgb(mlNumbersTooLowARGBNumber)
        End Set
    End Property
    Public Property NumbersTooHighRGBColorNumber() As Integer
        Get
            Return mlNumbersTooHighRGBNumber
        End Get
        Set(ByVal Value As Integer)
            mlNumbersTooHighRGBNumber = Value
            ' The too-high color follows the same rule: an RGB number in, then an ARGB number and
            ' a Color at the legend's alpha.
            mlNumbersTooHighARGBNumber = mclsColorConversion.ConvertRGBValuesToARGBValues(Value, mlTransparency)
            mNumbersTooHighColor = System.Drawing.Color.FromArgb(mlNumbersTooHighARGBNumber)
        End Set
    End Property
    Public Property NumbersTooLowARGBNumber() As Integer
        Get
            Return mlNumbersTooLowARGBNumber
        End Get
        Set(ByVal Value As Integer)
            mlNumbersTooLowARGBNumber = Value
            ' Going from ARGB to RGB keeps the alpha given in Value for the Color, while the
            ' stored RGB number carries only what the converter returns.
            mlNumbersTooLowRGBNumber = mclsColorConversion.ConvertARGBValuesToRGBValues(Value)
            mNumbersTooLowColor = System.Drawing.Color.FromArgb(Value)
        End Set
    End Property
    Public Property NumbersTooHighARGBColorNumber() As Integer
        Get
            Return mlNumbersTooHighARGBNumber
        End Get
        Set(ByVal Value As Integer)
            mlNumbersTooHighARGBNumber = Value
            mlNumbersTooHighRGBNumber = mclsColorConversion.ConvertARGBValuesToRGBValues(Value)
            mNumbersTooHighColor = System.Drawing.Color.FromArgb(Value)
        End Set
    End Property
    Public Property NumbersTooHighColor() As System.Drawing.Color
        Get
            Return mNumbersTooHighColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mNumbersTooHighColor = Value
            ' The color's own alpha is kept here until the next Transparency change derives it
            ' again from the RGB number.
            mlNumbersTooHighARGBNumber = Value.ToArgb
            mlNumbersTooHighRGBNumber = mclsColorConversion.ConvertARGBValuesToRGBValues(mlNumbersTooHighARGBNumber)
        End Set
    End Property
    Public Property NumbersTooLowColor() As System.Drawing.Color
        Get
            Return mNumbersTooLowColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mNumbersTooLowColor = Value
            mlNumbersTooLowARGBNumber = Value.ToArgb
            mlNumbersTooLowRGBNumber = mclsColorConversion.ConvertARGBValuesToRGBValues(mlNumbersTooLowARGBNumber)
        End Set
    End Property

    'The CategoryRGBNumber is technically the current active description of the Legend
    'i.e., CategoryRgbNumber should be in exact agreement with CategoryARGBNumber (Same transparency info)
    'and with aCategoryColor.  Coercion happens in the setting functions
    Default Public Property CategoryRGBNumber(ByVal alIndex As Integer) As Integer
        Get
            ' A read past the array bound throws, but a write through the setter below grows the
            ' arrays instead (see ChangeCategoryRGBNumber).
            CategoryRGBNumber = mlCategoryRGBNumber(alIndex)
        End Get
        Set(ByVal Value As Integer)
            ' Because this is the Default property, legend(i) = value on an instance comes to this
            ' setter and so to the RGB path, with the legend's alpha.
            Call ChangeCategoryRGBNumber(Value, alIndex)
        End Set
    End Property
    ''' <summary>
    ''' Category alIndex's RGB number, as the default property CategoryRGBNumber.
    ''' </summary>
    Public ReadOnly Property Item(ByVal alIndex As Integer) As Integer
        Get
            Item = mlCategoryRGBNumber(alIndex)
        End Get
    End Property
    Public Property CategoryARGBNumber(ByVal alIndex As Integer) As Integer
        Get
            ' Returns the ARGB view, which carries the alpha last applied to this category.
            CategoryARGBNumber = mlCategoryARGBNumber(alIndex)
        End Get
        Set(ByVal Value As Integer)
            Call ChangeCategoryARGBNumber(Value, alIndex)
        End Set
    End Property
    Public Property CategoryColor(ByVal alIndex As Integer) As System.Drawing.Color
        Get
            CategoryColor = mCategoryColor(alIndex)
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Call ChangeCategoryColor(Value, alIndex)
        End Set
    End Property
    ''' <summary>
    ''' The property setters pass their Value and index here. Growth depends only on the RGB array's
    ''' bound, which is why all three color arrays must keep the same length; thresholds are not
    ''' grown, so a category added this way has no threshold slot until NumberOfCategories is
    ''' raised.
    ''' </summary>
    Private Sub ChangeCategoryRGBNumber(ByRef alRGBNumber As Integer, ByRef alIndex As Integer)
        '-----------------------------------------------------------------------------------------
        'Changes the CategoryRGBNumber appropriately changing coresponding CategoryARGBNumbers and aCategoryColors
        '-----------------------------------------------------------------------------------------
        If alIndex > UBound(mlCategoryRGBNumber) Then
            ' Example: with arrays 0..3 and alIndex 5, all three become 0..5 and keep entries
            ' 0..3, while slot 4 stays 0 or an empty Color.
            ReDim Preserve mlCategoryRGBNumber(alIndex)
            ReDim Preserve mlCategoryARGBNumber(alIndex)
            ReDim Preserve mCategoryColor(alIndex)
        End If
        mlCategoryRGBNumber(alIndex) = alRGBNumber
        ' The alpha comes from mlTransparency, so any alpha this category got earlier through the
        ' ARGB or Color path is replaced here.
        mlCategoryARGBNumber(alIndex) = mclsColorConversion.ConvertRGBValuesToARGBValues(alRGBNumber, mlTransparency)
        mCategoryColor(alIndex) = System.Drawing.Color.FromArgb(mlCategoryARGBNumber(alIndex))
    End Sub
    ''' <summary>
    ''' The alpha inside alARGBNumber is kept as given. A later Transparency change replaces it,
    ''' because UpdateLegendWithNewTransparency runs the RGB path again for every category.
    ''' </summary>
    Private Sub ChangeCategoryARGBNumber(ByRef alARGBNumber As Integer, ByRef alIndex As Integer)
        '------------------------------------------------------------------------------------------
        'Changes the CategoryARGBNumber appropriately.  Changes the coresponding CategoryRGBNumber and aCategoryColor
        '-----------------------------------------------------------------------------------------
        If alIndex > UBound(mlCategoryRGBNumber) Then
            ' The growth rule is the same as in ChangeCategoryRGBNumber: it depends on the RGB
            ' array's bound, and all three arrays grow together.
            ReDim Preserve mlCategoryRGBNumber(alIndex)
            ReDim Preserve mlCategoryARGBNumber(alIndex)
            ReDim Preserve mCategoryColor(alIndex)
        End If
        mlCategoryARGBNumber(alIndex) = alARGBNumber
        mCategoryColor(alIndex) = System.Drawing.Color.FromArgb(mlCategoryARGBNumber(alIndex))
        mlCategoryRGBNumber(alIndex) = mclsColorConversion.ConvertARGBValuesToRGBValues(alARGBNumber)
    End Sub
    ''' <summary>
    ''' The Color is stored as given, so its own alpha is kept until the next Transparency change.
    ''' </summary>
    Private Sub ChangeCategoryColor(ByRef aColor As System.Drawing.Color, ByRef alIndex As Integer)
        '--------------------------------------------------------------------------------------------------
        'Changes the CategoryColor appropriately.  Changes the corresponding CategoryRGBNumber
        'and aCategoryARGBnumber appropriately
        '--------------------------------------------------------------------------------------------------
        If alIndex > UBound(mlCategoryRGBNumber) Then
            ReDim Preserve mlCategoryRGBNumber(alIndex)
            ReDim Preserve mlCategoryARGBNumber(alIndex)
            ReDim Preserve mCategoryColor(alIndex)
        End If
        mCategoryColor(alIndex) = aColor
        mlCategoryARGBNumber(alIndex) = aColor.ToArgb
        mlCategoryRGBNumber(alIndex) = mclsColorConversion.ConvertARGBValuesToRGBValues(mlCategoryARGBNumber(alIndex))
    End Sub
    Public Property Transparency() As Integer
        Get
            Return mlTransparency
        End Get
        Set(ByVal alNewTransparency As Integer)
            ' The alpha is stored first, because UpdateLegendWithNewTransparency and the three
            ' conversions below all read mlTransparency.
            mlTransparency = alNewTransparency
            Call UpdateLegendWithNewTransparency()
            ' The special colors are derived again from their RGB numbers, so any alpha they got
            ' through their ARGB or Color setters is replaced as well.
            mlNumbersTooLowARGBNumber = mclsColorConversion.ConvertRGBValuesToARGBValues(mlNumbersTooLowRGBNumber, mlTransparency)
            mNumbersTooLowColor = System.Drawing.Color.FromArgb(mlNumbersTooLowARGBNumber)

            mlNumbersTooHighARGBNumber = mclsColorConversion.ConvertRGBValuesToARGBValues(mlNumbersTooHighRGBNumber, mlTransparency)
            mNumbersTooHighColor = System.Drawing.Color.FromArgb(mlNumbersTooHighARGBNumber)

            mlNumberNotFoundARGBNumber = mclsColorConversion.ConvertRGBValuesToARGBValues(mlNumberNotFoundRGBNumber, mlTransparency)
            mlNumberNotFoundColor = System.Drawing.Color.FromArgb(mlNumberNotFoundARGBNumber)

        End Set
    End Property
    ''' <summary>
    ''' The setter stores the caller's object itself, so later changes the caller makes to it move
    ''' this legend's drawing too.
    ''' </summary>
    Public Property LegendPositionData() As clsLegendPositionData
        Get
            Return mclsLegendPositionData
        End Get
        Set(ByVal Value As clsLegendPositionData)
            mclsLegendPositionData = Value
        End Set
    End Property

    ''' <summary>
    ''' Gives category k the wavelength 380 + (k-1)*300/(n-1) nm, so the palette runs from 380 to
    ''' 680 nm. Each category then places its position (k-1)/(n-1) among the thresholds and takes a
    ''' wavelength interpolated between the neighbouring categories. The method is reached through
    ''' BuildTheColorPalette.
    ''' </summary>
    Private Sub BuildRainBowPalette()
        '-----------------------------------------------------------------------------------------
        'Creates a color palette based on Red,Green,Blue colors and purples.  The rainbow.
        'The rainbow itself is based on the Wavelength approximation.
        '-----------------------------------------------------------------------------------------
        If mlNumberofCategories <= 0 Then mlNumberofCategories = mconstNumberofPartitions

        Dim lnSeekCategoryTwo As Integer

        Dim ldCategoryWaveLength(mlNumberofCategories) As Double
        Dim ldIdealWavelength As Double
        ' Example n = 300: the step is 300/299, about 1.0033 nm, so category 2 sits near 381.0 nm
        ' and category 300 lands on 380 + 299*300/299 = 680 nm.
        Dim ldIntervalSize As Double = 300 / (mlNumberofCategories - 1)
        Dim ldNumberOfCategories As Double
        Dim lnNumberOfSteps As Integer
        Dim lnFromCategoryNumber As Integer = 1
        Dim lnNearestNeighbor As Integer
        Dim lnCounter As Integer


        'Set the Wavelengths for each of PaletteEntrys
        lnNumberOfSteps = mlNumberofCategories
        For lnCounter = lnFromCategoryNumber To lnNumberOfSteps
            ldCategoryWaveLength(lnCounter) = 380 + (lnCounter - 1) * ldIntervalSize
        Next lnCounter

        ' ReDim without Preserve clears every category before the rebuild, while the thresholds
        ' are left as they were.
        ReDim mlCategoryRGBNumber(mlNumberofCategories)
        ReDim mlCategoryARGBNumber(mlNumberofCategories)
        ReDim mCategoryColor(mlNumberofCategories)
        '------------------------------------------------------------------------------------------------------
        'THE BUILD RAINBOW PALETTE
        'Interpolates the wavelength of each category between the category thresholds
        '------------------------------------------------------------------------------------------------------
        If mlStyle = clsGraphicalConstants.ColorPalette Then
            For lnCounter = 1 To mlNumberofCategories
                lnNearestNeighbor = 0
                ' The position of category k on the 0..1 scale; the first category always sits at
                ' 0.
                ldNumberOfCategories = (lnCounter - 1) / (mlNumberofCategories - 1)
                For lnSeekCategoryTwo = 1 To mlNumberofCategories - 1 Step 1
                    ' The lower edge is excluded, so a position equal to the first threshold (0
                    ' for the default thresholds) matches no interval and takes 380 nm below.
                    If ldNumberOfCategories <= mdCategoryThreshold(lnSeekCategoryTwo + 1) And ldNumberOfCategories > mdCategoryThreshold(lnSeekCategoryTwo) Then
                        lnNearestNeighbor = lnSeekCategoryTwo + 1
                        Exit For
                    End If
                Next lnSeekCategoryTwo
                If lnNearestNeighbor > 0 Then
                    ' After Exit For, lnSeekCategoryTwo still holds the interval that matched.
                    ' With the evenly spaced default thresholds, position (k-1)/(n-1) equals
                    ' threshold k, so category k receives its own wavelength; uneven thresholds
                    ' stretch or squeeze the rainbow along the categories.
                    ldIdealWavelength = funcLinearInterpolation(mdCategoryThreshold(lnSeekCategoryTwo), mdCategoryThreshold(lnSeekCategoryTwo + 1), ldCategoryWaveLength(lnSeekCategoryTwo), ldCategoryWaveLength(lnSeekCategoryTwo + 1), ldNumberOfCategories)
                Else
                    ldIdealWavelength = 380
                End If
                ' The wavelength becomes a VB RGB number, and the RGB path then applies the
                ' legend's alpha and fills the other two views.
                ChangeCategoryRGBNumber(RGBColorGivenWavelength(ldIdealWavelength), lnCounter)
            Next lnCounter
        End If
    End Sub

    ''' <summary>
    ''' Runs the RGB path for categories 1..n so that each ARGB number and Color picks up the
    ''' current mlTransparency; the stored RGB numbers do not change. Slot 0 is not touched.
    ''' </summary>
    Public Sub UpdateLegendWithNewTransparency()
        Dim lnIndex As Integer

        For lnIndex = 1 To mlNumberofCategories Step 1
            Call ChangeCategoryRGBNumber(mlCategoryRGBNumber(lnIndex), lnIndex)
        Next lnIndex
    End Sub

    ''' <summary>
    ''' Builds a table of gray levels, 255 - CInt((k-1)*255/(n-1)), from white at category 1 down to
    ''' black at category n. It then interpolates each category's gray from the thresholds, the same
    ''' way the rainbow builder interpolates wavelengths, and writes equal red, green and blue.
    ''' </summary>
    Private Sub BuildTheGrayScalePalette()
        '---------------------------------------------------------------------
        'Building the GrayScale Palette
        '---------------------------------------------------------------------
        Const lngrayScaleHighValue As Integer = 255

        Dim lnCategoryIndex As Integer
        Dim lnCounter As Integer
        Dim lnSeekInterval As Integer
        Dim ldCategoryValue As Double
        Dim ldGrayScaleValue As Double
        Dim liGrayScale() As Integer
        Dim lnInterpolatedGrayScaleValue As Integer
        ReDim liGrayScale(mlNumberofCategories)
        Dim ldVaryGrayScale As Double

        ' With a single category the gray table holds only black.
        If mlNumberofCategories = 1 Then
            liGrayScale(1) = 0
        Else
            ' Example n = 300: the step is 255/299, about 0.853, so category 2 gets 255 -
            ' CInt(0.853) = 254 and category 300 gets 255 - 255 = 0.
            ldVaryGrayScale = (lngrayScaleHighValue) / (mlNumberofCategories - 1)
            For lnCategoryIndex = 1 To mlNumberofCategories Step 1
                liGrayScale(lnCategoryIndex) = lngrayScaleHighValue - CInt((lnCategoryIndex - 1) * ldVaryGrayScale)
                ' These clamps keep each level within 0..255, the range VB's RGB expects for each
                ' channel.
                If liGrayScale(lnCategoryIndex) > 255 Then liGrayScale(lnCategoryIndex) = 255
                If liGrayScale(lnCategoryIndex) < 0 Then liGrayScale(lnCategoryIndex) = 0
            Next lnCategoryIndex
        End If

        If mlNumberofCategories <= 0 Then
            mlNumberofCategories = mconstNumberofPartitions
        End If

        ' As in the rainbow builder, ReDim without Preserve wipes all categories before they are
        ' filled again; the thresholds stay.
        ReDim mlCategoryRGBNumber(mlNumberofCategories)
        ReDim mlCategoryARGBNumber(mlNumberofCategories)
        ReDim mCategoryColor(mlNumberofCategories)

        For lnCategoryIndex = 1 To mlNumberofCategories Step 1
            lnSeekInterval = 0
            ' The category's position on the 0..1 scale, compared with the thresholds just as in
            ' BuildRainBowPalette.
            ldCategoryValue = (lnCategoryIndex - 1) / (mlNumberofCategories - 1)
            For lnCounter = 1 To mlNumberofCategories - 1 Step 1
                If ldCategoryValue <= mdCategoryThreshold(lnCounter + 1) And ldCategoryValue > mdCategoryThreshold(lnCounter) Then
                    lnSeekInterval = lnCounter + 1
                    Exit For
                End If
            Next lnCounter
            If lnSeekInterval > 0 Then
                ' After Exit For, lnCounter still holds the interval that matched; it selects both
                ' threshold edges and the gray levels of categories lnCounter and lnCounter+1.
                ldGrayScaleValue = funcLinearInterpolation(mdCategoryThreshold(lnCounter), mdCategoryThreshold(lnCounter + 1), liGrayScale(lnCounter), liGrayScale(lnCounter + 1), ldCategoryValue)
                lnInterpolatedGrayScaleValue = CInt(ldGrayScaleValue)
            Else
                ' A position that falls in no interval, such as the first category at 0, becomes
                ' white.
                lnInterpolatedGrayScaleValue = 255
            End If
            ' The gray goes through the RGB path, so the legend's current alpha applies to it as
            ' well.
            Call ChangeCategoryRGBNumber(RGB(lnInterpolatedGrayScaleValue, lnInterpolatedGrayScaleValue, lnInterpolatedGrayScaleValue), lnCategoryIndex)
        Next lnCategoryIndex

    End Sub
    Public Property Editable() As Boolean
        Get
            Return mbEditable
        End Get
        Set(ByVal Value As Boolean)
            mbEditable = Value
        End Set
    End Property

    Public Property FixedContinuousLegendMaximum() As Double
        Get
            Return mdFixedContinuousLegendMaximum
        End Get
        Set(ByVal Value As Double)
            mdFixedContinuousLegendMaximum = Value
        End Set
    End Property
    Public Property FixedContinuousLegendMinimum() As Double
        Get
            Return mdFixedContinuousLegendMinimum
        End Get
        Set(ByVal Value As Double)
            mdFixedContinuousLegendMinimum = Value
        End Set
    End Property
    Public Property FixedContinuousLegend() As Boolean
        Get
            Return mbFixedContinuousLegend
        End Get
        Set(ByVal Value As Boolean)
            mbFixedContinuousLegend = Value
        End Set
    End Property

    Public Property VirtualCategoryBottom() As Double
        Get
            Return mdVirtualCategoryBottom
        End Get
        Set(ByVal Value As Double)
            mdVirtualCategoryBottom = Value
        End Set
    End Property

    Public Property VirtualCategoryTop() As Double
        Get
            Return mdVirtualCategoryTop
        End Get
        Set(ByVal Value As Double)
            mdVirtualCategoryTop = Value
        End Set
    End Property
    Public Property Key() As String
        Get
            Return mvarKey
        End Get
        Set(ByVal Value As String)
            mvarKey = Value
        End Set
    End Property
    Public Property NumberFormat() As String
        Get
            Return msNumberFormat
        End Get
        Set(ByVal Value As String)
            msNumberFormat = Value
        End Set
    End Property
    Public Property FontSize() As Integer
        Get
            Return mlFontSize
        End Get
        Set(ByVal Value As Integer)
            mlFontSize = Value
        End Set
    End Property
    Public Property FontName() As String
        Get
            Return msFontName
        End Get
        Set(ByVal Value As String)
            msFontName = Value
        End Set
    End Property

    Public Property Style() As Integer
        Get
            Return mlStyle
        End Get
        Set(ByVal Value As Integer)
            mlStyle = Value
        End Set
    End Property
    Public Property EvenSpacing() As Boolean

        Get
            Return mbEvenSpacing
        End Get
        Set(ByVal Value As Boolean)
            mbEvenSpacing = Value
        End Set
    End Property
    ''' <summary>
    ''' Thresholds never grow here: an index above the array bound throws, so NumberOfCategories
    ''' must be set before any threshold is written.
    ''' </summary>
    Public Property CategoryThreshold(ByVal alIndex As Integer) As Double
        Get
            Return mdCategoryThreshold(alIndex)
        End Get
        Set(ByVal Value As Double)
            mdCategoryThreshold(alIndex) = Value
        End Set
    End Property
    Public Property NumberOfCategories() As Integer
        Get
            Return mlNumberofCategories
        End Get
        Set(ByVal Value As Integer)
            ' Resizes the thresholds and all three color arrays to 0..Value together and keeps the
            ' existing entries. Shrinking drops the top ones and growing adds zeros. Colors are
            ' not built again, so BuildTheColorPalette or explicit color setters must follow.
            mlNumberofCategories = Value
            ReDim Preserve mdCategoryThreshold(Value)
            ReDim Preserve mlCategoryRGBNumber(Value)
            ReDim Preserve mlCategoryARGBNumber(Value)
            ReDim Preserve mCategoryColor(Value)
        End Set
    End Property

    ''' <summary>
    ''' Reading has side effects: a count of zero or less is reset to 300, and an index past the
    ''' color arrays starts a full palette rebuild for the current style. Indices outside 1..n
    ''' return Black; inside that range the ARGB view is returned, so the legend's alpha is
    ''' included.
    ''' </summary>
    Public ReadOnly Property [ColorPalette](ByVal alIndex As Integer) As System.Drawing.Color
        Get
            If mlNumberofCategories <= 0 Then
                mlNumberofCategories = mconstNumberofPartitions
            End If
            If alIndex > UBound(mlCategoryRGBNumber) Then Call BuildTheColorPalette()
            If alIndex >= 1 And alIndex <= mlNumberofCategories Then
                ColorPalette = System.Drawing.Color.FromArgb(mlCategoryARGBNumber(alIndex))
            Else
                ColorPalette = System.Drawing.Color.Black
            End If
        End Get
    End Property

    ''' <summary>
    ''' Moves every entry above alIndexToDelete down one place, then lowers the count and trims the
    ''' three color arrays; the threshold array keeps its length. Example: with n = 4, deleting 2
    ''' copies 3 to 2 and 4 to 3, leaving n = 3. Deleting index n skips the loop and simply drops
    ''' the last entry.
    ''' </summary>
    Public Sub DeleteACategory(ByRef alIndexToDelete As Integer)
        '--------------------------------------------------------
        'Delete an entry in the LEGEND
        '--------------------------------------------------------
        Dim lnCounter As Integer
        For lnCounter = alIndexToDelete To mlNumberofCategories - 1
            mdCategoryThreshold(lnCounter) = mdCategoryThreshold(lnCounter + 1)
            mlCategoryRGBNumber(lnCounter) = mlCategoryRGBNumber(lnCounter + 1)
            mlCategoryARGBNumber(lnCounter) = mlCategoryARGBNumber(lnCounter + 1)
            mCategoryColor(lnCounter) = mCategoryColor(lnCounter + 1)
        Next lnCounter
        mlNumberofCategories = mlNumberofCategories - 1
        ReDim Preserve mlCategoryRGBNumber(mlNumberofCategories)
        ReDim Preserve mlCategoryARGBNumber(mlNumberofCategories)
        ReDim Preserve mCategoryColor(mlNumberofCategories)
    End Sub

    ''' <summary>
    ''' The arguments are ByRef but are only read. The result stays an empty Color when no branch
    ''' assigns it, for example for the -1.0E+20 no-data value in the continuous styles.
    ''' </summary>
    Public Function InterpretColorLegend(ByRef adTheValueYouArePlotting As Double, ByRef adTheMinimumLegendValue As Double, ByRef adTheMaximumLegendValue As Double) As System.Drawing.Color
        'THIS IS THE MAIN ENGINE FOR FINDING COLOR OF MAPLAYER
        'INPUTS: PASS ADTHEVALUE YOU ARE PLOTTING, MINLEGENDVALUES AND MAXLEGENDVALUES OF THE LEGENDS.  IT WILL GIVE YOU THE COLOR.
        Dim lnHitcategoryIndex As Double
        Dim lnSearch As Integer
        Dim liIntensity As Integer
        Dim bIsTheNumberFound As Boolean
        Dim SADAConstants As New clsSADAConstants
        Dim lColor As System.Drawing.Color

        'If the style has not been set then set it equal to CONTINUOUS
        If mlStyle < 1 Then

            ' Fixing an unset Style here changes the legend's stored Style too, not just this one
            ' lookup.
            mlStyle = clsGraphicalConstants.ColorPalette
        End If

        'if the color palette hasn't been set then set it up
        Err.Clear()
        ' UBound raises an error when the color array was never allocated. Resume Next turns that
        ' into the Err.Number check below, which builds a palette for the two continuous styles
        ' only.
        On Error Resume Next
        liIntensity = UBound(mlCategoryRGBNumber)

        If Err.Number > 0 Then

            Err.Clear()
            If mlStyle = clsGraphicalConstants.ColorPalette Or mlStyle = clsGraphicalConstants.GrayScalePalette Then
                Call BuildTheColorPalette()
            End If
        End If

        ' Restores normal error handling, so that faults in the lookups below are raised to the
        ' caller.
        On Error GoTo 0

        If mlStyle = clsGraphicalConstants.ColorPalette Or mlStyle = clsGraphicalConstants.GrayScalePalette Then
            ' -1.0E+20 is the no-data value; the continuous branches give such values no color at
            ' all.
            If adTheValueYouArePlotting <> -1.0E+20 Then
                'FIRST TEST TO SEE IF YOUR FIXEDCONTINUOUS LEGEND IS SWITCHED ON
                If mbFixedContinuousLegend Then

                    ' Outside the fixed range, values take the too-high or too-low color and never
                    ' reach the interpolation below. Equal minimum and maximum give 1.0E+20 from
                    ' funcLinearInterpolation, which the clamp turns into the last category.
                    If adTheValueYouArePlotting > mdFixedContinuousLegendMaximum Then
                        ' The too-high and too-low colors apply only in fixed mode; a value
                        ' exactly on a fixed bound falls into the interpolation below instead.
                        lColor = mNumbersTooHighColor
                    End If
                    If adTheValueYouArePlotting < mdFixedContinuousLegendMinimum Then
                        lColor = mNumbersTooLowColor
                    End If
                    'Use FixedContinuousLegendMaximum to FixedContinuousLegendMinimum to interpolate the appropriate value
                    If adTheValueYouArePlotting >= mdFixedContinuousLegendMinimum And adTheValueYouArePlotting <= mdFixedContinuousLegendMaximum Then
                        ' Maps min..max onto 1..NumberOfCategories. The Double index is rounded half
                        ' to even where it picks the color. Example: min 0, max 10, n 300, value
                        ' 5 gives 29.9 * (5 - 10) + 300 = 150.5, which becomes category 150.
                        lnHitcategoryIndex = funcLinearInterpolation(mdFixedContinuousLegendMinimum, mdFixedContinuousLegendMaximum, 1, mlNumberofCategories, adTheValueYouArePlotting)
                        If lnHitcategoryIndex < LBound(mlCategoryRGBNumber) Then
                            lnHitcategoryIndex = LBound(mlCategoryRGBNumber)
                        ElseIf lnHitcategoryIndex > UBound(mlCategoryRGBNumber) Then
                            lnHitcategoryIndex = UBound(mlCategoryRGBNumber)
                        End If
                        ' Both continuous styles read the same array; which builder filled it
                        ' decides whether the result is rainbow or gray.
                        If mlStyle = clsGraphicalConstants.ColorPalette Then
                            lColor = mCategoryColor(lnHitcategoryIndex)
                        End If

                        If mlStyle = clsGraphicalConstants.GrayScalePalette Then

                            lColor = mCategoryColor(lnHitcategoryIndex)
                        End If

                    End If
                Else
                    'CONTINUOUS LEGEND
                    'Use the MinimumLegendValue and the MaximumLegendValue to interpolate the appropriate value
                    lnHitcategoryIndex = funcLinearInterpolation(adTheMinimumLegendValue, adTheMaximumLegendValue, 1, mlNumberofCategories, adTheValueYouArePlotting)
                    ' Maps the caller's minimum to category 1 and maximum to category n. Example:
                    ' min 0, max 100, n = 300 and value 25 give 2.99 * (25 - 100) + 300 = 75.75,
                    ' which is used as index 76. Values outside the range are clamped to the array
                    ' ends rather than given the too-high or too-low color.
                    If lnHitcategoryIndex < LBound(mlCategoryRGBNumber) Then
                        lnHitcategoryIndex = LBound(mlCategoryRGBNumber)
                    ElseIf lnHitcategoryIndex > UBound(mlCategoryRGBNumber) Then
                        lnHitcategoryIndex = UBound(mlCategoryRGBNumber)
                    End If
                    If mlStyle = clsGraphicalConstants.ColorPalette Then
                        lColor = mCategoryColor(lnHitcategoryIndex)
                    End If

                    If mlStyle = clsGraphicalConstants.GrayScalePalette Then

                        lColor = mCategoryColor(lnHitcategoryIndex)
                    End If

                End If
            End If
        End If

        ' Thresholds act as upward-sorted interval edges: n thresholds make n-1 intervals, and the
        ' interval (t(k-1), t(k)] takes color k-1. Example with thresholds 1, 2, 3: 0.5 is too
        ' low, 1 and 2 take color 1, 2.5 and 3 take color 2, and 3.5 is too high.
        If mlStyle = clsGraphicalConstants.CategoricalPalette Then

            If adTheValueYouArePlotting <= mdCategoryThreshold(1) Then
                If adTheValueYouArePlotting < mdCategoryThreshold(1) Then
                    lColor = mNumbersTooLowColor

                Else
                    ' A value exactly on the lowest threshold belongs to the first interval; every
                    ' other interval excludes its lower edge.
                    lColor = CategoryColor(1)
                End If
            Else
                If adTheValueYouArePlotting > mdCategoryThreshold(mlNumberofCategories) Then
                    lColor = mNumbersTooHighColor
                Else
                    ' Searches from the top down and stops at the first interval that holds the
                    ' value.
                    For lnSearch = mlNumberofCategories To 2 Step -1
                        If adTheValueYouArePlotting <= mdCategoryThreshold(lnSearch) And adTheValueYouArePlotting > mdCategoryThreshold(lnSearch - 1) Then
                            lColor = mCategoryColor(lnSearch - 1)
                            Exit For
                        End If
                    Next lnSearch
                End If
            End If
        End If

        'BY DEFINITION PURELY CATEGORICAL LEGENDS ARE EXACT MATCHES:
        'categorical variables map directly to the color values and are thus
        'selected simply as category equal to number X.

        If mlStyle = clsGraphicalConstants.PurelyCategoricalPalette Then

            'Loop through all the categories and see which category your data is in.
            bIsTheNumberFound = False
            ' The test is exact Double equality, so a value must match a threshold bit for bit;
            ' when thresholds repeat, the lowest matching index wins.
            For lnSearch = 1 To mlNumberofCategories
                If adTheValueYouArePlotting = mdCategoryThreshold(lnSearch) Then
                    lColor = mCategoryColor(lnSearch)
                    bIsTheNumberFound = True
                    Exit For
                End If
            Next lnSearch

            'If the number is not found use NumberNotFoundColor
            If bIsTheNumberFound = False Then
                ' A value that equals none of the thresholds always gets the not-found color,
                ' which the purely categorical engine draws as the NA block.
                lColor = mlNumberNotFoundColor

            End If
        End If
        SADAConstants = Nothing
        Return lColor

    End Function


    ''' <summary>
    ''' Needs mpbxLegendPictureBox, mLegendBitmap and the position data to be set. When either data
    ''' plot bound is -1.0E+20 no engine runs, but the bitmap is still assigned below, so whatever
    ''' it already holds is shown.
    ''' </summary>
    Public Sub DrawLegend()
        '----------------------------------------------------------------------------------------------------------------
        'This function draws the legend into the legend bitmap and shows it in the legend picture box
        '-----------------------------------------------------------------------------------------

        Dim SADAConstants As New clsSADAConstants

        If mdDataPlotMaximum <> -1.0E+20 And mdDataPlotMinimum <> -1.0E+20 Then
            If mlStyle = clsGraphicalConstants.ColorPalette Or mlStyle = clsGraphicalConstants.GrayScalePalette Then
                Call ContinuousLegendEngine()
            End If
            If mlStyle = clsGraphicalConstants.CategoricalPalette Then
                Call CategoricalLegendEngine()
            End If
            If mlStyle = clsGraphicalConstants.PurelyCategoricalPalette Then
                Call PurelyCategoricalLegendEngine()
            End If
        End If

        ' Assigning the same bitmap again is what makes the picture box show the new drawing.
        mpbxLegendPictureBox.Image = mLegendBitmap


        SADAConstants = Nothing

    End Sub
    ''' <summary>
    ''' Draws from ThePicture's own legend, vertical plot range and tick-mark setting rather than
    ''' this object's fields. Unlike DrawLegend, it assigns no image to a picture box.
    ''' </summary>
    Public Sub DrawLegendForGraphStructures(ByRef ThePicture As clsGraphStructure)
        'DrawLegend except for graphing structures

        Dim SADAConstants As New clsSADAConstants

        If ThePicture.VerticalPlotMinimum <> -1.0E+20 And ThePicture.VerticalPlotMaximum <> -1.0E+20 Then
            If ThePicture.Legend.Style = clsGraphicalConstants.ColorPalette Or ThePicture.Legend.Style = clsGraphicalConstants.GrayScalePalette Then
                Call ContinuousLegendEngineForGraphs(ThePicture)
            End If
            If ThePicture.Legend.Style = clsGraphicalConstants.CategoricalPalette Then
                Call CategoricalLegendEngineForGraphs(ThePicture)
            End If
        End If

        SADAConstants = Nothing

    End Sub

    ''' <summary>
    ''' Paints one band per category from the bottom up, with color 1 lowest, then outlines the
    ''' gradient. It adds tick labels at both ends and at every (n-1)/5-th index, and in fixed mode
    ''' it adds too-high and too-low boxes when the fixed range is narrower than the data range.
    ''' </summary>
    Private Sub ContinuousLegendEngine()

        'This procedure draws the Continuous Legend
        'It draws the legend flipped into the legend memory bitmap.
        'This legend also supports FixedContinuousLegend==TRUE as well.

        Dim lnCategoryIndex As Integer
        Dim lnNumberOfSteps As Integer
        Dim ldLegendStep As Double

        Dim ldCategoryValue As Double
        Dim lnCategoryIndex2 As Integer

        Dim lfNewBottom As Single
        Dim lfNewLeft As Single

        Dim llFontColor As System.Drawing.Color

        Dim lSolidColorBrush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)

        Dim SADAConstants As New clsSADAConstants

        Dim lCanvas As System.Drawing.Graphics
        Dim lnCategoryCountPlusOne As Integer
        Dim lbLegendPen As System.Drawing.Pen
        Dim lColorPaletteBrush As System.Drawing.SolidBrush

        Dim laLegendFontFamily As System.Drawing.FontFamily
        Dim laLegendTickLabelFont As System.Drawing.Font
        Dim laLegendFontStyle As System.Drawing.FontStyle
        Dim laStringSizeF As System.Drawing.SizeF
        Dim lsDisplayString As String
        Dim laGraphicsPath As System.Drawing.Drawing2D.Matrix
        Dim laInterimMatrix As System.Drawing.Drawing2D.Matrix


        ' A new Graphics over the bitmap. The scaling call replaces the shared flip matrix field,
        ' because that field is passed ByRef.
        lCanvas = System.Drawing.Graphics.FromImage(mLegendBitmap)
        Call Me.SetLegendGraphicsCanvasScaling(mpbxLegendPictureBox, lCanvas, mMatrixUsedToFlipAndScaleLegendGraphicsCanvas)

        'This will print the legend on the canvas
        lnCategoryCountPlusOne = mlNumberofCategories


        ' The label font is rebuilt from LegendFont's family name, size and style, which is why
        ' LegendFont must be set whenever tick marks are on.
        If mbDrawLegendTickMarks Then
            'We'll need to create a new family and the font
            laLegendFontFamily = New System.Drawing.FontFamily(mLegendFont.FontFamily.Name)

            laLegendFontStyle = mLegendFont.Style
            laLegendTickLabelFont = New System.Drawing.Font(laLegendFontFamily, mLegendFont.Size, laLegendFontStyle)
        End If

        lbLegendPen = New System.Drawing.Pen(System.Drawing.Color.Black)

        lColorPaletteBrush = New System.Drawing.SolidBrush(System.Drawing.Color.White)
        ' Whitens only the picture area from the position data before the bands are painted.
        lCanvas.FillRectangle(lColorPaletteBrush, CSng(mclsLegendPositionData.LegendPictureLeft), CSng(mclsLegendPositionData.LegendPictureBottom), CSng(mclsLegendPositionData.LegendPictureWidth), CSng(mclsLegendPositionData.LegendPictureHeight))

        ldLegendStep = Math.Abs(mclsLegendPositionData.LegendFixedUpperLimitBottom) / (lnCategoryCountPlusOne - 1)

        lnCategoryIndex2 = 0


        ' Walks from the top index down. The band for index k sits n-k band heights above the
        ' gradient bottom and uses color n-k+1. Example: with n = 300 and gradient height 300,
        ' index 300 paints color 1 from 0 to 1 and index 1 paints color 300 from 299 to 300.
        For lnCategoryIndex = lnCategoryCountPlusOne To 1 Step -1
            If mlStyle = clsGraphicalConstants.ColorPalette Then
                llFontColor = [ColorPalette](lnCategoryCountPlusOne - lnCategoryIndex + 1)
            End If
            If mlStyle = clsGraphicalConstants.GrayScalePalette Then

                llFontColor = [ColorPalette](lnCategoryCountPlusOne - lnCategoryIndex + 1)
            End If
            lColorPaletteBrush.Color = llFontColor

            'draw the legend by drawing one box of the gradient for each category
            lCanvas.FillRectangle(lColorPaletteBrush, CSng(mclsLegendPositionData.LegendBorderLeft), CSng(mclsLegendPositionData.LegendGradientBottom + (lnCategoryCountPlusOne - lnCategoryIndex) * mclsLegendPositionData.LegendGradientHeight / (lnCategoryCountPlusOne)), CSng(mclsLegendPositionData.LegendBorderWidth), CSng(mclsLegendPositionData.LegendGradientHeight / (lnCategoryCountPlusOne)))

            'mbDrawLegendTickMarks lets us know if we need to print tick marks
            If mbDrawLegendTickMarks Then


                ' Labels go at both ends and where the index is an exact multiple of (n-1)/5. That
                ' divisor is a Double, so with n = 6 it is 1 and every index gets a label.
                If lnCategoryIndex Mod ((lnCategoryCountPlusOne - 1) / 5) = 0 Or _
                    lnCategoryIndex = lnCategoryCountPlusOne Or _
                    lnCategoryIndex = 1 Then
                    lnNumberOfSteps = 3

                    ' Index 1 is the top of the gradient, so it shows the maximum; index n is the
                    ' bottom and shows the minimum.
                    If lnCategoryIndex = 1 Then
                        If Me.FixedContinuousLegend Then
                            ldCategoryValue = Me.FixedContinuousLegendMaximum
                        Else
                            ldCategoryValue = mdDataPlotMaximum
                        End If
                    Else
                        If Me.FixedContinuousLegend Then
                            If lnCategoryIndex = lnCategoryCountPlusOne Then
                                ldCategoryValue = Me.FixedContinuousLegendMinimum
                            Else
                                ' The value at the bottom edge of band k. Example: fixed 0..12, n
                                ' = 6 and index 3 give 12 - 3*12/6 = 6, the same as the non-fixed
                                ' formula below gives for that range, 0 + (6-3)*12/6.
                                ldCategoryValue = Me.FixedContinuousLegendMaximum - ((lnCategoryIndex) * (Me.FixedContinuousLegendMaximum - Me.FixedContinuousLegendMinimum) / (lnCategoryCountPlusOne))

                            End If
                        Else
                            If lnCategoryIndex = lnCategoryCountPlusOne Then
                                ldCategoryValue = mdDataPlotMinimum
                            Else

                                ldCategoryValue = mdDataPlotMinimum + ((lnCategoryCountPlusOne - lnCategoryIndex) * (mdDataPlotMaximum - mdDataPlotMinimum) / lnCategoryCountPlusOne)

                            End If
                        End If
                    End If
                    lfNewLeft = Me.mclsLegendPositionData.LegendTickLabelLeft
                    'tell it to draw the tick marks inside the legend border
                    If lnCategoryIndex = 1 Then
                        ' The top label sits on the gradient's top edge; every other label sits on
                        ' its band's bottom edge, the same y the band fill used.
                        lfNewBottom = mclsLegendPositionData.LegendGradientBottom + mclsLegendPositionData.LegendGradientHeight
                    Else
                        lfNewBottom = mclsLegendPositionData.LegendGradientBottom + (lnCategoryCountPlusOne - lnCategoryIndex) * mclsLegendPositionData.LegendGradientHeight / lnCategoryCountPlusOne
                    End If

                    ' Formatted with ResolvedLegendNumberFormat, not NumberFormat.
                    lsDisplayString = Format(ldCategoryValue, msResolvedLegendNumberFormat)

                    'draw the little tick marker
                    lCanvas.DrawLine(lbLegendPen, CSng(mclsLegendPositionData.LegendBorderRight), lfNewBottom, lfNewLeft, lfNewBottom)

                    laStringSizeF = lCanvas.MeasureString(lsDisplayString, laLegendTickLabelFont)

                    'Following statements will draw a string on the canvas.
                    'The matrix flips the font back into positive width and positive height
                    'and puts it at the correct step in the legend.
                    laInterimMatrix = New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, lfNewLeft, lfNewBottom + laStringSizeF.Height / 2)
                    ' Matrix.Multiply prepends by default, so the offset-and-flip matrix acts
                    ' first. A glyph point (x, y) lands at (left + x, tick y + h/2 - y) in upward
                    ' coordinates, which turns the text upright and centres it vertically on the
                    ' tick.
                    laGraphicsPath = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas.Clone
                    laGraphicsPath.Multiply(laInterimMatrix)
                    lCanvas.Transform = laGraphicsPath
                    lCanvas.DrawString(lsDisplayString, laLegendTickLabelFont, lSolidColorBrush, 0, 0)
                    ' Puts the plain flip back so the next band or box is not drawn through the
                    ' label transform.
                    lCanvas.Transform = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas

                    lnCategoryIndex2 = lnCategoryIndex2 + 1
                End If
            End If
        Next

        'BLACK BOX AROUND LEGENDS
        lCanvas.DrawRectangle(lbLegendPen, CSng(mclsLegendPositionData.LegendBorderLeft), CSng(mclsLegendPositionData.LegendGradientBottom), CSng(mclsLegendPositionData.LegendBorderWidth), CSng(mclsLegendPositionData.LegendGradientHeight))

        'In Fixed Continuous Legends Kick in if you need them and draw NumbersTooHigh and NumbersTooLow areas
        If mbFixedContinuousLegend = True Then
            'if the Fixed Legend sets its interval between two values that are each contained within the legend range then draw alternative areas
            If mdFixedContinuousLegendMaximum < mdDataPlotMaximum Then
                'put the box on the screen
                lColorPaletteBrush.Color = mNumbersTooHighColor
                ' The too-high box appears only when the fixed maximum is below the data maximum.
                ' It fills the upper-limit area from the position data, and its label shows the
                ' data maximum at that area's top.
                lCanvas.FillRectangle(lColorPaletteBrush, CSng(mclsLegendPositionData.LegendBorderLeft), CSng(mclsLegendPositionData.LegendFixedUpperLimitBottom), CSng(mclsLegendPositionData.LegendBorderWidth), CSng(mclsLegendPositionData.LegendFixedUpperLimitHeight))
                lCanvas.DrawRectangle(lbLegendPen, CSng(mclsLegendPositionData.LegendBorderLeft), CSng(mclsLegendPositionData.LegendFixedUpperLimitBottom), CSng(mclsLegendPositionData.LegendBorderWidth), CSng(mclsLegendPositionData.LegendFixedUpperLimitHeight))

                If mbDrawLegendTickMarks Then
                    lsDisplayString = Format(mdDataPlotMaximum, msResolvedLegendNumberFormat)
                    lfNewLeft = Me.mclsLegendPositionData.LegendTickLabelLeft
                    lfNewBottom = Me.mclsLegendPositionData.LegendFixedUpperLimitTop
                    laStringSizeF = lCanvas.MeasureString(lsDisplayString, laLegendTickLabelFont)
                    'Following statements will draw a string on the canvas.
                    laInterimMatrix = New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, lfNewLeft, lfNewBottom + laStringSizeF.Height / 2)
                    laGraphicsPath = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas.Clone
                    laGraphicsPath.Multiply(laInterimMatrix)
                    lCanvas.Transform = laGraphicsPath
                    lCanvas.DrawString(lsDisplayString, laLegendTickLabelFont, lSolidColorBrush, 0, 0)
                    lCanvas.Transform = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas
                End If
            End If

            ' The too-low box appears only when the fixed minimum is above the data minimum. It
            ' fills the lower-limit area, and its label shows the data minimum at that area's
            ' bottom.
            If mdFixedContinuousLegendMinimum > mdDataPlotMinimum Then
                lColorPaletteBrush.Color = mNumbersTooLowColor
                lCanvas.FillRectangle(lColorPaletteBrush, CSng(mclsLegendPositionData.LegendBorderLeft), CSng(mclsLegendPositionData.LegendFixedLowerLimitBottom), CSng(mclsLegendPositionData.LegendBorderWidth), CSng(mclsLegendPositionData.LegendFixedLowerLimitHeight))
                lCanvas.DrawRectangle(lbLegendPen, CSng(mclsLegendPositionData.LegendBorderLeft), CSng(mclsLegendPositionData.LegendFixedLowerLimitBottom), CSng(mclsLegendPositionData.LegendBorderWidth), CSng(mclsLegendPositionData.LegendFixedLowerLimitHeight))

                If mbDrawLegendTickMarks = True Then
                    lsDisplayString = Format(mdDataPlotMinimum, msResolvedLegendNumberFormat)
                    lfNewLeft = Me.mclsLegendPositionData.LegendTickLabelLeft
                    lfNewBottom = Me.mclsLegendPositionData.LegendFixedLowerLimitBottom
                    laStringSizeF = lCanvas.MeasureString(lsDisplayString, laLegendTickLabelFont)
                    'Following statements will draw a string on the canvas.
                    laInterimMatrix = New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, lfNewLeft, lfNewBottom + laStringSizeF.Height / 2)
                    laGraphicsPath = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas.Clone
                    laGraphicsPath.Multiply(laInterimMatrix)
                    lCanvas.Transform = laGraphicsPath
                    lCanvas.DrawString(lsDisplayString, laLegendTickLabelFont, lSolidColorBrush, 0, 0)
                    lCanvas.Transform = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas
                End If
            End If
        End If 'If mbFixedContinuousLegend = True Then

        'cleanup
        lbLegendPen.Dispose()
        ' The label font and its family exist only when tick marks were on, which is the reason
        ' for the guard below.
        lColorPaletteBrush.Dispose()
        If mbDrawLegendTickMarks = True Then
            laLegendTickLabelFont.Dispose()
            laLegendFontFamily.Dispose()
            laLegendTickLabelFont = Nothing
            laLegendFontFamily = Nothing
        End If

        SADAConstants = Nothing

    End Sub

    ''' <summary>
    ''' Works on mLegendCanvas, which must already exist (the categorical engines create it). It
    ''' resets that canvas's transform to the flip, whitens the picture area and assigns the bitmap
    ''' to the picture box again.
    ''' </summary>
    Public Sub ClearLegend()
        'This will clear the legend canvas
        Dim lCanvas As System.Drawing.Graphics
        Dim lTheBrushManagerForTheCanvas As System.Drawing.SolidBrush


        Call Me.SetLegendGraphicsCanvasScaling(mpbxLegendPictureBox, mLegendCanvas, mMatrixUsedToFlipAndScaleLegendGraphicsCanvas)


        lCanvas = mLegendCanvas
        lTheBrushManagerForTheCanvas = New System.Drawing.SolidBrush(System.Drawing.Color.White)

        lCanvas.FillRectangle(lTheBrushManagerForTheCanvas, CSng(mclsLegendPositionData.LegendPictureLeft), CSng(mclsLegendPositionData.LegendPictureBottom), CSng(mclsLegendPositionData.LegendPictureWidth), CSng(mclsLegendPositionData.LegendPictureHeight))

        lTheBrushManagerForTheCanvas.Dispose()


        mpbxLegendPictureBox.Image = mLegendBitmap

    End Sub

    Public Property ResolvedLegendNumberFormat() As String
        Get
            Return msResolvedLegendNumberFormat
        End Get
        Set(ByVal Value As String)
            msResolvedLegendNumberFormat = Value
        End Set
    End Property

    ''' <summary>
    ''' Follows the layout of ContinuousLegendEngine but reads the style, category count, position
    ''' data, font, number format and flip matrix from ThePicture. The scaling call acts on this
    ''' object's mLegendCanvas and matrix, while the drawing goes to ThePicture.LegendCanvas, whose
    ''' transform is reset to ThePicture's matrix after each label.
    ''' </summary>
    Private Sub ContinuousLegendEngineForGraphs(ByRef ThePicture As clsGraphStructure)
        'Taken from ContinuousLegendEngine and modified to be mindful of the Legend
        'data that is built directly into Graph Structures

        'This procedure draws the Continuous Legend

        Dim lnCategoryIndex As Integer
        Dim lnNumberOfSteps As Integer
        Dim ldLegendStep As Double

        Dim ldCategoryValue As Double
        Dim lnCategoryIndex2 As Integer

        Dim lfNewBottom As Single
        Dim lfNewLeft As Single

        Dim llFontColor As System.Drawing.Color

        Dim lSolidColorBrush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)

        Dim SADAConstants As New clsSADAConstants

        Dim lCanvas As System.Drawing.Graphics
        Dim lnCategoryCountPlusOne As Integer
        Dim lbLegendPen As System.Drawing.Pen
        Dim lColorPaletteBrush As System.Drawing.SolidBrush

        Dim laLegendFontFamily As System.Drawing.FontFamily
        Dim laLegendTickLabelFont As System.Drawing.Font
        Dim laLegendFontStyle As System.Drawing.FontStyle
        Dim laStringSizeF As System.Drawing.SizeF
        Dim lsDisplayString As String
        Dim laGraphicsPath As System.Drawing.Drawing2D.Matrix
        Dim laInterimMatrix As System.Drawing.Drawing2D.Matrix


        ThePicture.Legend.SetLegendGraphicsCanvasScaling(mpbxLegendPictureBox, mLegendCanvas, mMatrixUsedToFlipAndScaleLegendGraphicsCanvas)
        lCanvas = ThePicture.LegendCanvas

        'This will print the legend on the canvas
        lnCategoryCountPlusOne = ThePicture.Legend.NumberOfCategories


        'We'll need to create a new family and the font
        laLegendFontFamily = New System.Drawing.FontFamily(ThePicture.AxisFormat.LegendAxisFont.FontFamily.Name)
        laLegendFontStyle = ThePicture.AxisFormat.LegendAxisFont.Style
        ' Resume Next stays in force for the rest of this method, so any later drawing error is
        ' skipped silently; a failed font creation is tried once more.
        On Error Resume Next
        laLegendTickLabelFont = New System.Drawing.Font(laLegendFontFamily, ThePicture.AxisFormat.LegendAxisFont.Size, laLegendFontStyle)
        If Err.Number > 0 Then
            laLegendTickLabelFont.Dispose()
            laLegendTickLabelFont = Nothing
            laLegendTickLabelFont = New System.Drawing.Font(laLegendFontFamily, ThePicture.AxisFormat.LegendAxisFont.Size, laLegendFontStyle)
        End If

        lbLegendPen = New System.Drawing.Pen(System.Drawing.Color.Black)

        lColorPaletteBrush = New System.Drawing.SolidBrush(System.Drawing.Color.White)
        lCanvas.FillRectangle(lColorPaletteBrush, CSng(ThePicture.Legend.LegendPositionData.LegendPictureLeft), CSng(ThePicture.Legend.LegendPositionData.LegendPictureBottom), CSng(ThePicture.Legend.LegendPositionData.LegendPictureWidth), CSng(ThePicture.Legend.LegendPositionData.LegendPictureHeight))

        ldLegendStep = Math.Abs(ThePicture.Legend.LegendPositionData.LegendFixedUpperLimitBottom) / (lnCategoryCountPlusOne - 1)

        lnCategoryIndex2 = 0


        ' The band order, colors and positions match ContinuousLegendEngine: index n is painted
        ' lowest with color 1.
        For lnCategoryIndex = lnCategoryCountPlusOne To 1 Step -1
            If ThePicture.Legend.Style = clsGraphicalConstants.ColorPalette Then
                llFontColor = ThePicture.Legend.[ColorPalette](lnCategoryCountPlusOne - lnCategoryIndex + 1)
            End If
            If ThePicture.Legend.Style = clsGraphicalConstants.GrayScalePalette Then

                llFontColor = ThePicture.Legend.[ColorPalette](lnCategoryCountPlusOne - lnCategoryIndex + 1)
            End If
            lColorPaletteBrush.Color = llFontColor

            'draw the legend by drawing one box of the gradient for each category
            lCanvas.FillRectangle(lColorPaletteBrush, CSng(ThePicture.Legend.LegendPositionData.LegendBorderLeft), CSng(ThePicture.Legend.LegendPositionData.LegendGradientBottom + (lnCategoryCountPlusOne - lnCategoryIndex) * ThePicture.Legend.LegendPositionData.LegendGradientHeight / (lnCategoryCountPlusOne)), CSng(ThePicture.Legend.LegendPositionData.LegendBorderWidth), CSng(ThePicture.Legend.LegendPositionData.LegendGradientHeight / (lnCategoryCountPlusOne)))


            'DrawLegendTickMarks lets us know if we need to print tick marks
            If ThePicture.DrawLegendTickMarks Then


                If lnCategoryIndex Mod ((lnCategoryCountPlusOne - 1) / 5) = 0 Or _
                    lnCategoryIndex = lnCategoryCountPlusOne Or _
                    lnCategoryIndex = 1 Then
                    lnNumberOfSteps = 3

                    If lnCategoryIndex = 1 Then
                        If ThePicture.Legend.FixedContinuousLegend Then
                            ldCategoryValue = ThePicture.Legend.FixedContinuousLegendMaximum
                        Else
                            ldCategoryValue = ThePicture.VerticalPlotMaximum
                        End If
                    Else
                        If ThePicture.Legend.FixedContinuousLegend Then
                            If lnCategoryIndex = lnCategoryCountPlusOne Then
                                ldCategoryValue = ThePicture.Legend.FixedContinuousLegendMinimum
                            Else
                                ldCategoryValue = ThePicture.Legend.FixedContinuousLegendMaximum - ((lnCategoryIndex) * (ThePicture.Legend.FixedContinuousLegendMaximum - ThePicture.Legend.FixedContinuousLegendMinimum) / (lnCategoryCountPlusOne))

                            End If
                        Else
                            If lnCategoryIndex = lnCategoryCountPlusOne Then
                                ldCategoryValue = ThePicture.VerticalPlotMinimum
                            Else

                                ldCategoryValue = ThePicture.VerticalPlotMinimum + ((lnCategoryCountPlusOne - lnCategoryIndex) * (ThePicture.VerticalPlotMaximum - ThePicture.VerticalPlotMinimum) / lnCategoryCountPlusOne)

                            End If
                        End If
                    End If
                    lfNewLeft = ThePicture.Legend.LegendPositionData.LegendTickLabelLeft
                    'tell it to draw the tick marks inside the legend border
                    If lnCategoryIndex = 1 Then
                        lfNewBottom = ThePicture.Legend.LegendPositionData.LegendGradientBottom + ThePicture.Legend.LegendPositionData.LegendGradientHeight
                    Else
                        lfNewBottom = ThePicture.Legend.LegendPositionData.LegendGradientBottom + (lnCategoryCountPlusOne - lnCategoryIndex) * ThePicture.Legend.LegendPositionData.LegendGradientHeight / lnCategoryCountPlusOne
                    End If

                    ' Labels here use ThePicture's resolved format, so each graph can format its
                    ' legend independently of this object.
                    lsDisplayString = Format(ldCategoryValue, ThePicture.ResolvedLegendNumberFormat)

                    'draw the little tick marker
                    lCanvas.DrawLine(lbLegendPen, CSng(ThePicture.Legend.LegendPositionData.LegendBorderRight), lfNewBottom, lfNewLeft, lfNewBottom)

                    laStringSizeF = lCanvas.MeasureString(lsDisplayString, laLegendTickLabelFont)

                    'Following statements will draw a string on the canvas.
                    laInterimMatrix = New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, lfNewLeft, lfNewBottom + laStringSizeF.Height / 2)
                    laGraphicsPath = ThePicture.MatrixUsedToFlipAndScaleLegendGraphicsCanvas.Clone
                    laGraphicsPath.Multiply(laInterimMatrix)
                    lCanvas.Transform = laGraphicsPath
                    lCanvas.DrawString(lsDisplayString, laLegendTickLabelFont, lSolidColorBrush, 0, 0)
                    lCanvas.Transform = ThePicture.MatrixUsedToFlipAndScaleLegendGraphicsCanvas

                    lnCategoryIndex2 = lnCategoryIndex2 + 1
                End If
            End If
        Next

        'BLACK BOX AROUND LEGENDS
        lCanvas.DrawRectangle(lbLegendPen, CSng(ThePicture.Legend.LegendPositionData.LegendBorderLeft), CSng(ThePicture.Legend.LegendPositionData.LegendGradientBottom), CSng(ThePicture.Legend.LegendPositionData.LegendBorderWidth), CSng(ThePicture.Legend.LegendPositionData.LegendGradientHeight))

        'In Fixed Continuous Legends Kick in if you need them and draw NumbersTooHigh and NumbersTooLow areas
        If ThePicture.Legend.FixedContinuousLegend = True Then
            'if the Fixed Legend sets its interval between two values that are each contained within the legend range then draw alternative areas
            If ThePicture.Legend.FixedContinuousLegendMaximum < ThePicture.VerticalPlotMaximum Then
                'put the box on the screen
                lColorPaletteBrush.Color = ThePicture.Legend.NumbersTooHighColor
                lCanvas.FillRectangle(lColorPaletteBrush, CSng(ThePicture.Legend.LegendPositionData.LegendPictureLeft), CSng(ThePicture.Legend.LegendPositionData.LegendFixedLowerLimitTop), CSng(ThePicture.Legend.LegendPositionData.LegendBorderWidth), CSng(ThePicture.Legend.LegendPositionData.LegendFixedLowerLimitHeight))
                lCanvas.DrawRectangle(lbLegendPen, CSng(ThePicture.Legend.LegendPositionData.LegendBorderLeft), CSng(ThePicture.Legend.LegendPositionData.LegendFixedUpperLimitTop), CSng(ThePicture.Legend.LegendPositionData.LegendBorderWidth), CSng(ThePicture.Legend.LegendPositionData.LegendFixedUpperLimitHeight))
                lCanvas.DrawLine(lbLegendPen, CSng(ThePicture.Legend.LegendPositionData.LegendPictureLeft), CSng(ThePicture.Legend.LegendPositionData.LegendFixedUpperLimitBottom), CSng(ThePicture.Legend.LegendPositionData.LegendBorderRight), CSng(ThePicture.Legend.LegendPositionData.LegendGradientTop))

                ' In this graph variant the out-of-range labels are drawn whatever the tick-mark
                ' setting, and each box gets a connector line drawn toward the gradient.
                lsDisplayString = Format(ThePicture.VerticalPlotMaximum, ThePicture.ResolvedLegendNumberFormat)
                lfNewLeft = ThePicture.Legend.LegendPositionData.LegendTickLabelLeft
                lfNewBottom = ThePicture.Legend.LegendPositionData.LegendFixedUpperLimitTop
                laStringSizeF = lCanvas.MeasureString(lsDisplayString, laLegendTickLabelFont)
                lsDisplayString = Format(ThePicture.VerticalPlotMaximum, ThePicture.ResolvedLegendNumberFormat)
                'Following statements will draw a string on the canvas.
                laInterimMatrix = New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, lfNewLeft, lfNewBottom + laStringSizeF.Height / 2)
                laGraphicsPath = ThePicture.MatrixUsedToFlipAndScaleLegendGraphicsCanvas.Clone
                laGraphicsPath.Multiply(laInterimMatrix)
                lCanvas.Transform = laGraphicsPath
                lCanvas.DrawString(lsDisplayString, laLegendTickLabelFont, lSolidColorBrush, 0, 0)
                lCanvas.Transform = ThePicture.MatrixUsedToFlipAndScaleLegendGraphicsCanvas

            End If

            ' The too-low box follows the same rule as in the plain engine: the fixed minimum must
            ' lie above ThePicture's vertical plot minimum.
            If ThePicture.Legend.FixedContinuousLegendMinimum > ThePicture.VerticalPlotMinimum Then
                lColorPaletteBrush.Color = ThePicture.Legend.NumbersTooLowColor
                lCanvas.FillRectangle(lColorPaletteBrush, CSng(ThePicture.Legend.LegendPositionData.LegendPictureLeft), CSng(ThePicture.Legend.LegendPositionData.LegendFixedLowerLimitTop), CSng(ThePicture.Legend.LegendPositionData.LegendBorderWidth), CSng(ThePicture.Legend.LegendPositionData.LegendFixedLowerLimitHeight))
                lCanvas.DrawRectangle(lbLegendPen, CSng(ThePicture.Legend.LegendPositionData.LegendPictureLeft), CSng(ThePicture.Legend.LegendPositionData.LegendFixedLowerLimitTop), CSng(ThePicture.Legend.LegendPositionData.LegendBorderWidth), CSng(ThePicture.Legend.LegendPositionData.LegendFixedLowerLimitHeight))

                lCanvas.DrawLine(lbLegendPen, CSng(ThePicture.Legend.LegendPositionData.LegendPictureLeft), CSng(ThePicture.Legend.LegendPositionData.LegendGradientBottom), CSng(ThePicture.Legend.LegendPositionData.LegendBorderRight), CSng(ThePicture.Legend.LegendPositionData.LegendFixedLowerLimitTop))
                lsDisplayString = Format(ThePicture.VerticalPlotMinimum, ThePicture.ResolvedLegendNumberFormat)
                lfNewLeft = ThePicture.Legend.LegendPositionData.LegendTickLabelLeft
                lfNewBottom = ThePicture.Legend.LegendPositionData.LegendFixedLowerLimitBottom
                laStringSizeF = lCanvas.MeasureString(lsDisplayString, laLegendTickLabelFont)
                'Following statements will draw a string on the canvas.
                laInterimMatrix = New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, lfNewLeft, lfNewBottom + laStringSizeF.Height / 2)
                laGraphicsPath = ThePicture.MatrixUsedToFlipAndScaleLegendGraphicsCanvas.Clone
                laGraphicsPath.Multiply(laInterimMatrix)
                lCanvas.Transform = laGraphicsPath
                lCanvas.DrawString(lsDisplayString, laLegendTickLabelFont, lSolidColorBrush, 0, 0)
                lCanvas.Transform = ThePicture.MatrixUsedToFlipAndScaleLegendGraphicsCanvas
            End If
        End If 'If ThePicture.Legend.FixedContinuousLegend = True Then

        'cleanup
        lbLegendPen.Dispose()
        lColorPaletteBrush.Dispose()
        laLegendTickLabelFont.Dispose()

        laLegendFontFamily.Dispose()


        SADAConstants = Nothing

    End Sub

    ''' <summary>
    ''' Returns its results through ByRef. The block for threshold index k spans thresholds k-1 to
    ''' k, so valid values of k are 2..n. In proportional mode the height is (t(k)-t(k-1)) /
    ''' |t(n)-t(1)| times the border height, and the bottom adds (t(k-1)-t(1)) on the same scale to
    ''' the gradient bottom.
    ''' </summary>
    Public Sub DetermineBottomAndTopOfCategoricalBlock(ByRef adBottomOfBlock As Double, ByRef adHeightOfBlock As Double, ByRef alTopOfTheBlockCategoryIndex As Integer)
        Dim ldCategoricalRange As Double
        Dim ldFirstCategory As Double
        Dim ldLastCategory As Double
        Dim ldLegendBorderHeight As Double
        '------------------------------------------------------------------------
        'This method is meant for categorical block calculations only
        'This code determines the bottom and the height of a block between legend borders
        '------------------------------------------------------------------------


        ldLastCategory = Me.mdCategoryThreshold(Me.mlNumberofCategories)
        ldFirstCategory = Me.mdCategoryThreshold(1)
        ldCategoricalRange = Math.Abs(ldLastCategory - ldFirstCategory)
        ldLegendBorderHeight = Me.mclsLegendPositionData.LegendBorderHeight

        ' Example with the default risk thresholds and border height 100: block 6 is 99.9 high and
        ' starts 0.1 up, and blocks 2 to 5 share the bottom 0.1.
        If mbEvenSpacing = False Then
            'Begin by determining the categorical blocks height
            adHeightOfBlock = (mdCategoryThreshold(alTopOfTheBlockCategoryIndex) - mdCategoryThreshold(alTopOfTheBlockCategoryIndex - 1)) / ldCategoricalRange
            adHeightOfBlock = adHeightOfBlock * ldLegendBorderHeight
            'Then determine the categorical blocks bottom
            adBottomOfBlock = ((mdCategoryThreshold(alTopOfTheBlockCategoryIndex - 1) - mdCategoryThreshold(1)) / ldCategoricalRange) * ldLegendBorderHeight + Me.mclsLegendPositionData.LegendGradientBottom
        Else
            'Each block is of equal height
            adHeightOfBlock = ldLegendBorderHeight / (mlNumberofCategories - 1)
            ' Example in equal mode with n = 6 and border height 100: the five blocks are 20 high
            ' each, and block 3 starts 20 above the gradient bottom.
            adBottomOfBlock = (alTopOfTheBlockCategoryIndex - 2) * adHeightOfBlock + Me.mclsLegendPositionData.LegendGradientBottom

        End If

    End Sub
    ''' <summary>
    ''' Splits the border height into n+1 equal slots: slot 0 at the gradient bottom holds the NA
    ''' block drawn by PurelyCategoricalLegendEngine, and slot k holds category k.
    ''' </summary>
    Public Sub DetermineBottomAndTopOfPurelyCategoricalBlock(ByRef adBottomOfBlock As Double, ByRef adHeightOfBlock As Double, ByRef alTopOfTheBlockCategoryIndex As Integer)
        Dim ldCategoricalRange As Double
        Dim ldFirstCategory As Double
        Dim ldLastCategory As Double
        Dim ldLegendBorderHeight As Double
        '------------------------------------------------------------------------
        'This method is meant for purely categorical block calculations only
        'This code determines the bottom and the height of a block between legend borders
        '------------------------------------------------------------------------


        ldLastCategory = Me.mdCategoryThreshold(Me.mlNumberofCategories)
        ldFirstCategory = Me.mdCategoryThreshold(1)
        ldCategoricalRange = Math.Abs(ldLastCategory - ldFirstCategory)
        ldLegendBorderHeight = Me.mclsLegendPositionData.LegendBorderHeight
        'Each block is of equal height
        adHeightOfBlock = ldLegendBorderHeight / (mlNumberofCategories + 1)
        ' Example with n = 3 and border height 100: the slots are 25 high, category 1 starts 25
        ' up, category 3 at 75, and NA at 0.
        adBottomOfBlock = alTopOfTheBlockCategoryIndex * adHeightOfBlock + Me.mclsLegendPositionData.LegendGradientBottom
    End Sub
    ''' <summary>
    ''' Tries the blocks from the top down using the same layout the drawing uses, so
    ''' adMouseEventYValue must be in the flipped upward units. A block owns its top edge but not
    ''' its bottom. On a hit the category is the block index minus 1; on a miss both outputs keep
    ''' whatever the caller passed in.
    ''' </summary>
    Public Sub DetermineCategoryAndColorUserJustClickedOnInLegend(ByRef adMouseEventYValue As Single, ByRef alCategoryIndex As Integer, ByRef aCategoryColor As System.Drawing.Color)
        '-------------------------------------------------------------------------------------------------------------
        'Manually look for the appropriate block and then return the category number and the category color
        'This code assumes that we have categorical legends
        '-------------------------------------------------------------------------------------------------------------
        Dim lnIndexLookingForBlock As Integer
        Dim ldBottomOfBlock As Double
        Dim ldHeightOfBlock As Double

        For lnIndexLookingForBlock = mlNumberofCategories To 2 Step -1
            Call DetermineBottomAndTopOfCategoricalBlock(ldBottomOfBlock, ldHeightOfBlock, lnIndexLookingForBlock)
            If adMouseEventYValue > ldBottomOfBlock And adMouseEventYValue <= ldBottomOfBlock + ldHeightOfBlock Then
                alCategoryIndex = lnIndexLookingForBlock - 1
                aCategoryColor = mCategoryColor(lnIndexLookingForBlock - 1)
                Exit For
            End If
        Next lnIndexLookingForBlock
    End Sub


    ''' <summary>
    ''' Replaces mLegendCanvas with a new Graphics over the bitmap and clears it to white. It then
    ''' draws block k, for k = n down to 2, in color k-1, with a tick and the threshold t(k) at the
    ''' block's top, and gives the lowest threshold its own tick at the gradient bottom. Too-high
    ''' and too-low boxes follow when the thresholds do not cover the data plot range.
    ''' </summary>
    Public Sub CategoricalLegendEngine()
        Dim lnCategoryCount As Integer
        Dim ldVariableMinimum As Double
        Dim ldNewLeft As Double
        Dim lfNewTop As Single
        Dim ldNewBottom As Double
        Dim ldHeightOfBlock As Double
        Dim lbNewLegendPen As New System.Drawing.Pen(System.Drawing.Color.Black)
        Dim laStringSizeF As System.Drawing.SizeF
        Dim lsDisplayString As String
        Dim lColorPaletteBrush As New System.Drawing.SolidBrush(System.Drawing.Color.White)
        Dim lSolidColorBrush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)

        Dim laFontFamily As System.Drawing.FontFamily
        Dim laLegendTickLabelFont As System.Drawing.Font
        Dim laFontStyle As System.Drawing.FontStyle

        Dim laGraphicsPath As System.Drawing.Drawing2D.Matrix
        Dim laInterimMatrix As System.Drawing.Drawing2D.Matrix

        'the following is the sub to draw the legend

        mLegendCanvas = System.Drawing.Graphics.FromImage(mLegendBitmap)

        ' Clearing before the scaling call wipes the whole bitmap, not just the picture area, so
        ' no earlier legend shows through.
        mLegendCanvas.Clear(System.Drawing.Color.White)

        'make a new canvas, cls the canvas
        Call Me.SetLegendGraphicsCanvasScaling(mpbxLegendPictureBox, mLegendCanvas, mMatrixUsedToFlipAndScaleLegendGraphicsCanvas)

        If mbDrawLegendTickMarks Then
            'We'll need to create a new family and the font
            laFontFamily = New System.Drawing.FontFamily(mLegendFont.FontFamily.Name)

            laFontStyle = mLegendFont.Style
            laLegendTickLabelFont = New System.Drawing.Font(laFontFamily, mLegendFont.Size, laFontStyle)
        End If

        lbNewLegendPen = New System.Drawing.Pen(System.Drawing.Color.Black)

        lColorPaletteBrush = New System.Drawing.SolidBrush(System.Drawing.Color.White)
        mLegendCanvas.FillRectangle(lColorPaletteBrush, CSng(mclsLegendPositionData.LegendPictureLeft), CSng(mclsLegendPositionData.LegendPictureBottom), CSng(mclsLegendPositionData.LegendPictureWidth), CSng(mclsLegendPositionData.LegendPictureHeight))

        'loop to draw it

        lnCategoryCount = 0
        lbNewLegendPen.Color = System.Drawing.Color.Black

        Dim lnCounter As Integer
        ' Color k-1 fills block k, matching InterpretColorLegend, where the interval (t(k-1),
        ' t(k)] returns color k-1.
        For lnCounter = mlNumberofCategories To 2 Step -1

            lColorPaletteBrush.Color = mCategoryColor(lnCounter - 1)

            ' lfNewTop is a Single passed to a ByRef Double, so VB copies the computed value back
            ' after the call; it receives the block's bottom edge.
            Call DetermineBottomAndTopOfCategoricalBlock(lfNewTop, ldHeightOfBlock, lnCounter)

            'put the box on the screen
            mLegendCanvas.FillRectangle(lColorPaletteBrush, CSng(mclsLegendPositionData.LegendBorderLeft), lfNewTop, CSng(mclsLegendPositionData.LegendBorderWidth), CSng(ldHeightOfBlock))
            mLegendCanvas.DrawRectangle(lbNewLegendPen, CSng(mclsLegendPositionData.LegendBorderLeft), lfNewTop, CSng(mclsLegendPositionData.LegendBorderWidth), CSng(ldHeightOfBlock))

            'mbDrawLegendTickMarks lets us know if we need to print tick marks
            If mbDrawLegendTickMarks Then

                ldNewLeft = Me.mclsLegendPositionData.LegendTickLabelLeft

                ' Each block is labelled with its upper threshold t(k), placed at the block's top
                ' edge.
                ldVariableMinimum = Me.mdCategoryThreshold(lnCounter)
                lsDisplayString = Format(ldVariableMinimum, msResolvedLegendNumberFormat)

                'draw the little tick marker
                mLegendCanvas.DrawLine(lbNewLegendPen, CSng(Me.mclsLegendPositionData.LegendBorderRight), CSng(lfNewTop + ldHeightOfBlock), CSng(ldNewLeft), CSng(lfNewTop + ldHeightOfBlock))

                laStringSizeF = mLegendCanvas.MeasureString(lsDisplayString, laLegendTickLabelFont)

                'Following statements will draw a string on the canvas.
                'The matrix flips the font back into positive width and positive height
                'and puts it at the top of the block.
                laInterimMatrix = New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, ldNewLeft, lfNewTop + ldHeightOfBlock + laStringSizeF.Height / 2)
                laGraphicsPath = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas.Clone
                laGraphicsPath.Multiply(laInterimMatrix)
                mLegendCanvas.Transform = laGraphicsPath
                mLegendCanvas.DrawString(lsDisplayString, laLegendTickLabelFont, lSolidColorBrush, 0, 0)
                mLegendCanvas.Transform = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas

            End If
        Next

        'DO THE BOTTOMMOST BLOCK
        If mbDrawLegendTickMarks Then
            ' The bottom tick carries t(1), which is the lower edge of block 2 and so is not
            ' labelled by the loop.
            ldNewLeft = Me.mclsLegendPositionData.LegendTickLabelLeft
            ldVariableMinimum = Me.mdCategoryThreshold(1)

            lsDisplayString = Format(ldVariableMinimum, msResolvedLegendNumberFormat)

            'draw the category minimum value underneath the bottom tick marker
            mLegendCanvas.DrawLine(lbNewLegendPen, CSng(mclsLegendPositionData.LegendBorderRight), CSng(mclsLegendPositionData.LegendGradientBottom), CSng(ldNewLeft), CSng(mclsLegendPositionData.LegendGradientBottom))

            laStringSizeF = mLegendCanvas.MeasureString(lsDisplayString, laLegendTickLabelFont)

            laInterimMatrix = New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, ldNewLeft, mclsLegendPositionData.LegendGradientBottom + laStringSizeF.Height / 2)
            laGraphicsPath = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas.Clone
            laGraphicsPath.Multiply(laInterimMatrix)
            mLegendCanvas.Transform = laGraphicsPath
            mLegendCanvas.DrawString(lsDisplayString, laLegendTickLabelFont, lSolidColorBrush, 0, 0)
            mLegendCanvas.Transform = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas

        End If

        ' The too-high box appears when the top threshold is below the data maximum, and is
        ' labelled with the data maximum at the upper-limit top.
        If mdCategoryThreshold(mlNumberofCategories) < mdDataPlotMaximum Then
            'THIS IS TOP STUFF
            lColorPaletteBrush.Color = mNumbersTooHighColor
            mLegendCanvas.FillRectangle(lColorPaletteBrush, CSng(mclsLegendPositionData.LegendBorderLeft), CSng(mclsLegendPositionData.LegendFixedUpperLimitBottom), CSng(mclsLegendPositionData.LegendBorderWidth), CSng(mclsLegendPositionData.LegendFixedUpperLimitHeight))
            mLegendCanvas.DrawRectangle(lbNewLegendPen, CSng(mclsLegendPositionData.LegendBorderLeft), CSng(mclsLegendPositionData.LegendFixedUpperLimitBottom), CSng(mclsLegendPositionData.LegendBorderWidth), CSng(mclsLegendPositionData.LegendFixedUpperLimitHeight))

            'And print the number here.
            If mbDrawLegendTickMarks Then

                lsDisplayString = Format(mdDataPlotMaximum, msResolvedLegendNumberFormat)
                ldNewLeft = Me.mclsLegendPositionData.LegendTickLabelLeft
                ldNewBottom = Me.mclsLegendPositionData.LegendFixedUpperLimitTop
                laStringSizeF = mLegendCanvas.MeasureString(lsDisplayString, laLegendTickLabelFont)

                'Following statements will draw a string on the canvas.
                laInterimMatrix = New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, ldNewLeft, ldNewBottom + laStringSizeF.Height / 2)
                laGraphicsPath = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas.Clone
                laGraphicsPath.Multiply(laInterimMatrix)
                mLegendCanvas.Transform = laGraphicsPath
                mLegendCanvas.DrawString(lsDisplayString, laLegendTickLabelFont, lSolidColorBrush, 0, 0)
                mLegendCanvas.Transform = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas
            End If
        End If

        ' The too-low box appears when the lowest threshold is above the data minimum, and is
        ' labelled with the data minimum at the lower-limit bottom.
        If mdCategoryThreshold(1) > mdDataPlotMinimum Then
            lColorPaletteBrush.Color = mNumbersTooLowColor
            mLegendCanvas.FillRectangle(lColorPaletteBrush, CSng(mclsLegendPositionData.LegendBorderLeft), CSng(mclsLegendPositionData.LegendFixedLowerLimitBottom), CSng(mclsLegendPositionData.LegendBorderWidth), CSng(mclsLegendPositionData.LegendFixedLowerLimitHeight))
            mLegendCanvas.DrawRectangle(lbNewLegendPen, CSng(mclsLegendPositionData.LegendBorderLeft), CSng(mclsLegendPositionData.LegendFixedLowerLimitBottom), CSng(mclsLegendPositionData.LegendBorderWidth), CSng(mclsLegendPositionData.LegendFixedLowerLimitHeight))

            If mbDrawLegendTickMarks Then
                lsDisplayString = Format(mdDataPlotMinimum, msResolvedLegendNumberFormat)

                ldNewLeft = Me.mclsLegendPositionData.LegendTickLabelLeft
                ldNewBottom = Me.mclsLegendPositionData.LegendFixedLowerLimitBottom
                laStringSizeF = mLegendCanvas.MeasureString(lsDisplayString, laLegendTickLabelFont)

                'Following statements will draw a string on the canvas.
                laInterimMatrix = New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, ldNewLeft, ldNewBottom + laStringSizeF.Height / 2)
                laGraphicsPath = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas.Clone
                laGraphicsPath.Multiply(laInterimMatrix)
                mLegendCanvas.Transform = laGraphicsPath
                mLegendCanvas.DrawString(lsDisplayString, laLegendTickLabelFont, lSolidColorBrush, 0, 0)
                mLegendCanvas.Transform = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas

            End If
        End If

        'Clear all of our stuff from memory
        lbNewLegendPen.Dispose()
        lSolidColorBrush.Dispose()
        lColorPaletteBrush.Dispose()

        If mbDrawLegendTickMarks Then
            laLegendTickLabelFont.Dispose()
            laFontFamily.Dispose()
            laLegendTickLabelFont = Nothing
            laFontFamily = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Draws categories 1..n as equal blocks in slots 1..n (see
    ''' DetermineBottomAndTopOfPurelyCategoricalBlock), each labelled with its exact value at the
    ''' block's middle. It then draws an NA block in slot 0 with the not-found color; there are no
    ''' too-high or too-low boxes in this style.
    ''' </summary>
    Public Sub PurelyCategoricalLegendEngine()
        Dim lnCategoryCount As Integer
        Dim ldVariableMinimum As Double
        Dim ldNewLeft As Double
        Dim lfNewTop As Single
        Dim ldHeightOfBlock As Double
        Dim lbNewLegendPen As New System.Drawing.Pen(System.Drawing.Color.Black)
        Dim laStringSizeF As System.Drawing.SizeF
        Dim lsDisplayString As String
        Dim lColorPaletteBrush As New System.Drawing.SolidBrush(System.Drawing.Color.White)
        Dim lSolidColorBrush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)

        Dim laFontFamily As System.Drawing.FontFamily
        Dim laLegendTickLabelFont As System.Drawing.Font
        Dim laFontStyle As System.Drawing.FontStyle

        Dim laGraphicsPath As System.Drawing.Drawing2D.Matrix
        Dim laInterimMatrix As System.Drawing.Drawing2D.Matrix

        'the following is the sub to draw the legend

        mLegendCanvas = System.Drawing.Graphics.FromImage(mLegendBitmap)

        mLegendCanvas.Clear(System.Drawing.Color.White)

        'make a new canvas, cls the canvas
        Call Me.SetLegendGraphicsCanvasScaling(mpbxLegendPictureBox, mLegendCanvas, mMatrixUsedToFlipAndScaleLegendGraphicsCanvas)

        If mbDrawLegendTickMarks Then
            'We'll need to create a new family and the font
            laFontFamily = New System.Drawing.FontFamily(mLegendFont.FontFamily.Name)

            laFontStyle = mLegendFont.Style
            laLegendTickLabelFont = New System.Drawing.Font(laFontFamily, mLegendFont.Size, laFontStyle)
        End If

        lbNewLegendPen = New System.Drawing.Pen(System.Drawing.Color.Black)

        lColorPaletteBrush = New System.Drawing.SolidBrush(System.Drawing.Color.White)
        mLegendCanvas.FillRectangle(lColorPaletteBrush, CSng(mclsLegendPositionData.LegendPictureLeft), CSng(mclsLegendPositionData.LegendPictureBottom), CSng(mclsLegendPositionData.LegendPictureWidth), CSng(mclsLegendPositionData.LegendPictureHeight))

        'loop to draw it
        'THIS IS PURELY CATEGORICAL LEGENDS

        lnCategoryCount = 0
        lbNewLegendPen.Color = System.Drawing.Color.Black

        Dim lnCounter As Integer
        For lnCounter = mlNumberofCategories To 1 Step -1

            ' Unlike the interval style, category k uses its own color k, because each value maps
            ' to exactly one category.
            lColorPaletteBrush.Color = mCategoryColor(lnCounter)

            Call DetermineBottomAndTopOfPurelyCategoricalBlock(lfNewTop, ldHeightOfBlock, lnCounter)

            'put the box on the screen
            mLegendCanvas.FillRectangle(lColorPaletteBrush, CSng(mclsLegendPositionData.LegendBorderLeft), lfNewTop, CSng(mclsLegendPositionData.LegendBorderWidth), CSng(ldHeightOfBlock))
            mLegendCanvas.DrawRectangle(lbNewLegendPen, CSng(mclsLegendPositionData.LegendBorderLeft), lfNewTop, CSng(mclsLegendPositionData.LegendBorderWidth), CSng(ldHeightOfBlock))

            'mbDrawLegendTickMarks lets us know if we need to print the labels
            If mbDrawLegendTickMarks Then

                ldNewLeft = Me.mclsLegendPositionData.LegendTickLabelLeft

                ldVariableMinimum = Me.mdCategoryThreshold(lnCounter)
                lsDisplayString = Format(ldVariableMinimum, msResolvedLegendNumberFormat)

                laStringSizeF = mLegendCanvas.MeasureString(lsDisplayString, laLegendTickLabelFont)

                'Following statements will draw a string on the canvas, centered on the block.
                laInterimMatrix = New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, ldNewLeft, lfNewTop + 0.5 * ldHeightOfBlock + laStringSizeF.Height / 2)
                ' The 0.5 * ldHeightOfBlock term places the label at the block's middle instead of
                ' its edge, and the h/2 term centres the text on that point.
                laGraphicsPath = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas.Clone
                laGraphicsPath.Multiply(laInterimMatrix)
                mLegendCanvas.Transform = laGraphicsPath
                mLegendCanvas.DrawString(lsDisplayString, laLegendTickLabelFont, lSolidColorBrush, 0, 0)
                mLegendCanvas.Transform = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas

            End If
        Next

        'THE NUMBER NOT FOUND BLOCK
        lColorPaletteBrush.Color = mlNumberNotFoundColor
        ' The NA block reuses the height left by the last loop pass; all slots are equal, so this
        ' fills slot 0. With no categories that height stays 0.
        lfNewTop = Me.mclsLegendPositionData.LegendGradientBottom

        mLegendCanvas.FillRectangle(lColorPaletteBrush, CSng(mclsLegendPositionData.LegendBorderLeft), lfNewTop, CSng(mclsLegendPositionData.LegendBorderWidth), CSng(ldHeightOfBlock))
        mLegendCanvas.DrawRectangle(lbNewLegendPen, CSng(mclsLegendPositionData.LegendBorderLeft), lfNewTop, CSng(mclsLegendPositionData.LegendBorderWidth), CSng(ldHeightOfBlock))

        If mbDrawLegendTickMarks Then

            ldNewLeft = Me.mclsLegendPositionData.LegendTickLabelLeft
            ' The fixed text "NA" labels the block for values that match no category.
            lsDisplayString = "NA"

            laStringSizeF = mLegendCanvas.MeasureString(lsDisplayString, laLegendTickLabelFont)

            'Following statements will draw a string on the canvas, centered on the block.
            laInterimMatrix = New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, ldNewLeft, lfNewTop + 0.5 * ldHeightOfBlock + laStringSizeF.Height / 2)
            laGraphicsPath = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas.Clone
            laGraphicsPath.Multiply(laInterimMatrix)
            mLegendCanvas.Transform = laGraphicsPath

            mLegendCanvas.DrawString(lsDisplayString, laLegendTickLabelFont, lSolidColorBrush, 0, 0)
            mLegendCanvas.Transform = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas

        End If


        'Clear all of our stuff from memory
        lbNewLegendPen.Dispose()
        lSolidColorBrush.Dispose()
        lColorPaletteBrush.Dispose()

        If mbDrawLegendTickMarks Then
            laLegendTickLabelFont.Dispose()
            laFontFamily.Dispose()
            laLegendTickLabelFont = Nothing
            laFontFamily = Nothing
        End If

    End Sub


    Public Sub CategoricalLegendEngineForGraphs(ByRef ThePicture As clsGraphStructure)

    End Sub
    ''' <summary>
    ''' Anchors the line at the second point: y = slope * (x - x2) + y2. Example: (0, 380) and (1,
    ''' 680) at x = 0.5 give 300 * (-0.5) + 680 = 530. Equal x values return 1.0E+20 instead of
    ''' dividing by zero, and an x outside the two points extrapolates.
    ''' </summary>
    Private Function funcLinearInterpolation(ByRef adFirstX As Double, ByRef adSecondX As Double, ByRef adFirstY As Double, ByRef adSecondY As Double, ByRef adTheX As Double) As Double
        '-----------------------------------------------------------------------------------------
        'This function interpolates the two points (adFirstX, adFirstY), (adSecondX, adSecondY)
        'using linear interpolation to give y value on the line given the point (adTheX,??).
        '-----------------------------------------------------------------------------------------
        If adSecondX = adFirstX Then
            funcLinearInterpolation = 1.0E+20
        Else
            funcLinearInterpolation = ((adSecondY - adFirstY) / (adSecondX - adFirstX)) * (adTheX - adSecondX) + adSecondY
        End If
    End Function
    ''' <summary>
    ''' Sets up this instance in place as a 300-category rainbow legend over evenly spaced 0..1
    ''' thresholds and builds its palette. The order matters: Style must be set before
    ''' BuildTheColorPalette, and NumberOfCategories before the thresholds, because
    ''' CategoryThreshold does not grow its array.
    ''' </summary>
    Public Function MakeADefaultContinuous() As clsLegend
        'Build a Default Presentation Legend, A Color Legend Object
        '-----------------------------------------------------------------------------------------
        'First set style to Continuous. While this is the default Style you should set it just to
        'ensure that Style is properly initialized and you won't run into problems later in the program.

        Dim SADAConstants As New clsSADAConstants
        Style = clsGraphicalConstants.ColorPalette

        SADAConstants = Nothing


        ' Pads the name to a fixed width: Left(name, 20), then 20 spaces appended, then the whole
        ' cut to 20, so a five-letter name comes back followed by 15 spaces.
        FontName = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Left("Arial", 20) & New String(" ", 20), 20)
        FontSize = 8
        NumberFormat = "Fixed"
        Key = "Default Color"

        ' This also resizes the color arrays to 0..300 with Preserve, and the palette build below
        ' then clears and fills them.
        NumberOfCategories = mconstNumberofPartitions

        CategoryThreshold(1) = 0
        Dim lnCategoryIndex As Long
        For lnCategoryIndex = 1 To mconstNumberofPartitions Step 1
            ' Threshold k is (k-1)/299: 0 for k = 1, about 0.00334 for k = 2, and 1 for k = 300.
            CategoryThreshold(lnCategoryIndex) = ((lnCategoryIndex - 1) * 1) / (NumberOfCategories - 1)
        Next
        ' Pins the last threshold to exactly 1, whatever rounding the division left.
        CategoryThreshold(mconstNumberofPartitions) = 1

        'Here virtualcategorybottom and virtualcategorytop are used to determine the smallest and biggest values
        VirtualCategoryBottom = 0
        VirtualCategoryTop = 1
        ' The thresholds must be in place first, because the rainbow interpolation reads them to
        ' place each category.
        BuildTheColorPalette()

        'User CAN edit Transparency of any legend, but there are a few functions (DefaultContinuous and Categorical)
        'that Move the TransparencyIsEditable property back to false.
        Editable = False
        ' The continuous defaults also reset editability and the lock count, so applying a preset
        ' clears whatever the user had set on this legend.
        TransparencyIsEditable = False
        NumberOfLocks = 0

    End Function
    Public Function MakeADefaultCategorical() As clsLegend
        'Build a default Categorical Legend Object
        Style = clsGraphicalConstants.CategoricalPalette
        FontName = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Left("Arial", 20) & New String(" ", 20), 20)
        FontSize = 8
        NumberFormat = "Fixed"
        Key = "Default Interval"
        ' Three thresholds give two intervals: (1, 2] and the value 1 take blue, and (2, 3] takes
        ' green. Red at index 3 is stored and drawn nowhere, because the categorical lookup and
        ' engine stop at n-1.
        NumberOfCategories = 3
        CategoryThreshold(1) = 1
        CategoryThreshold(2) = 2
        CategoryThreshold(3) = 3
        With Me
            ' The colors go through the RGB path, so they take whatever Transparency the legend
            ' has at the time of the call.
            ChangeCategoryRGBNumber(RGB(0, 0, 255), 1)
            ChangeCategoryRGBNumber(RGB(0, 255, 0), 2)
            ChangeCategoryRGBNumber(RGB(255, 0, 0), 3)
        End With
        TransparencyIsEditable = False    'In Case you change from continuous to categorical.
        NumberOfLocks = 0
        Editable = False   'See Comments By DefaultContinuous.
    End Function
    Public Function MakeADefaultPurelyCategorical() As clsLegend
        'Build a default purely Categorical Legend Object
        Style = clsGraphicalConstants.PurelyCategoricalPalette
        FontName = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Left("Arial", 20) & New String(" ", 20), 20)
        FontSize = 8
        NumberFormat = "Fixed"
        Key = "Default Categorical"
        NumberOfCategories = 3
        CategoryThreshold(1) = 1
        CategoryThreshold(2) = 2
        CategoryThreshold(3) = 3
        ' The values 1, 2 and 3 map exactly to blue, green and red; any other value gets Brown and
        ' is shown in the NA block.
        NumberNotFoundColor = Color.Brown
        With Me
            ChangeCategoryRGBNumber(RGB(0, 0, 255), 1)
            ChangeCategoryRGBNumber(RGB(0, 255, 0), 2)
            ChangeCategoryRGBNumber(RGB(255, 0, 0), 3)
        End With
        NumberNotFoundEditable = False
        TransparencyIsEditable = False    'In Case you change from continuous to categorical.
        NumberOfLocks = 0
        Editable = False   'See Comments By DefaultContinuous.
    End Function
    Public Function MakeADefaultContiguousAreaLegend() As clsLegend
        'Build a default Contiguous Area Legend Object
        Style = clsGraphicalConstants.PurelyCategoricalPalette
        FontName = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Left("Arial", 20) & New String(" ", 20), 20)
        FontSize = 8
        NumberFormat = "Fixed"
        Key = "Contiguous Exceedance"
        ' Also purely categorical: only the exact values 0, 1 and 2 get the three colors below,
        ' and any other value gets the not-found color.
        NumberOfCategories = 3
        CategoryThreshold(1) = 0
        CategoryThreshold(2) = 1
        CategoryThreshold(3) = 2
        NumberNotFoundColor = Color.Beige 'Not Used
        With Me
            ChangeCategoryRGBNumber(RGB(70, 120, 40), 1)
            ChangeCategoryRGBNumber(RGB(230, 250, 60), 2)
            ChangeCategoryRGBNumber(RGB(255, 0, 0), 3)
        End With
        NumberNotFoundEditable = False
        TransparencyIsEditable = False    'In Case you change from continuous to categorical.
        NumberOfLocks = 0
        Editable = False   'See Comments By DefaultContinuous.
    End Function

    Public Function MakeADefaultGrayscale() As clsLegend
        Dim lnCategoryIndex As Integer
        Dim SADAConstants As New clsSADAConstants

        ' The setup is the same as the continuous default except for the style, so
        ' BuildTheColorPalette at the end produces white at category 1 down to black at category
        ' 300.
        Style = clsGraphicalConstants.GrayScalePalette

        SADAConstants = Nothing
        FontName = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Left("Arial", 20) & New String(" ", 20), 20)
        FontSize = 8
        NumberFormat = "Fixed"
        Key = "Default Grayscale"

        ' Resizes the thresholds and color arrays to 0..300 before the loop below writes every
        ' threshold.
        NumberOfCategories = mconstNumberofPartitions

        CategoryThreshold(1) = 0
        For lnCategoryIndex = 1 To NumberOfCategories Step 1
            CategoryThreshold(lnCategoryIndex) = ((lnCategoryIndex - 1) * 1) / (NumberOfCategories - 1)
        Next
        CategoryThreshold(mconstNumberofPartitions) = 1

        mlCategoryRGBNumber(1) = RGB(240, 240, 240)
        mlCategoryRGBNumber(2) = RGB(0, 0, 0)

        'Here virtualcategorybottom and virtualcategorytop are used to determine the smallest and biggest values
        VirtualCategoryBottom = 0
        VirtualCategoryTop = 1
        Editable = False
        TransparencyIsEditable = False
        NumberOfLocks = 0
        ' This must come after Style and the thresholds, because the grayscale builder clears the
        ' color arrays and interpolates from the thresholds.
        BuildTheColorPalette()
    End Function
    ''' <summary>
    ''' Style 2 over the risk decades: values from 0 up to 1E-6 in green, then yellow, orange and
    ''' red up to 1E-5, 1E-4 and 1E-3, and purple up to 1.
    ''' </summary>
    Public Function BuildADefaultRiskScale() As clsLegend
        Style = clsGraphicalConstants.CategoricalPalette
        FontName = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Left("Arial", 20) & New String(" ", 20), 20)
        FontSize = 8
        NumberFormat = "Scientific"
        Key = "Default Risk"
        NumberOfCategories = 6
        CategoryThreshold(1) = 0
        CategoryThreshold(2) = 0.000001
        CategoryThreshold(3) = 0.00001
        CategoryThreshold(4) = 0.0001
        CategoryThreshold(5) = 0.001
        CategoryThreshold(6) = 1
        ' Six thresholds make five intervals, so colors 1 to 5 are the ones returned. Example:
        ' 5E-6 lies in (1E-6, 1E-5] and gets yellow; 0.5 lies in (0.001, 1] and gets purple.
        ChangeCategoryRGBNumber(RGB(0, 255, 0), 1)
        ChangeCategoryRGBNumber(RGB(255, 255, 0), 2)
        ChangeCategoryRGBNumber(RGB(255, 153, 0), 3)
        ChangeCategoryRGBNumber(RGB(255, 0, 0), 4)
        ChangeCategoryRGBNumber(RGB(128, 0, 128), 5)
        ChangeCategoryRGBNumber(RGB(128, 0, 128), 6)
        TransparencyIsEditable = False
        NumberOfLocks = 0
        Editable = False
    End Function
    ''' <summary>
    ''' Style 2 over probabilities in quarters: 0 to 0.25 black, then blue, green and olive up to 1.
    ''' </summary>
    Public Function BuildADefaultGeobayesianScale() As clsLegend
        Style = clsGraphicalConstants.CategoricalPalette
        FontName = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Left("Arial", 20) & New String(" ", 20), 20)
        FontSize = 8
        NumberFormat = "Fixed"
        Key = "Default Geobayesian"
        NumberOfCategories = 5
        CategoryThreshold(1) = 0
        CategoryThreshold(2) = 0.25
        CategoryThreshold(3) = 0.5
        CategoryThreshold(4) = 0.75
        CategoryThreshold(5) = 1
        ' Five thresholds make four intervals, so the red at index 5 is stored but never returned
        ' by the categorical lookup. Example: 0.6 lies in (0.5, 0.75] and gets green.
        ChangeCategoryRGBNumber(RGB(0, 0, 0), 1)
        ChangeCategoryRGBNumber(RGB(0, 0, 255), 2)
        ChangeCategoryRGBNumber(RGB(0, 255, 0), 3)
        ChangeCategoryRGBNumber(RGB(150, 150, 0), 4)
        ChangeCategoryRGBNumber(RGB(255, 0, 0), 5)
        TransparencyIsEditable = False
        NumberOfLocks = 0
        Editable = False
    End Function
    ''' <summary>
    ''' The default grayscale, white at the lowest elevation to black at the highest.
    ''' </summary>
    Public Function BuildADefaultElevationScale() As clsLegend
        ' Builds everything again as the grayscale default, so only the Key differs from
        ' MakeADefaultGrayscale.
        MakeADefaultGrayscale()
        Key = "Default Elevation"
    End Function
    ''' <summary>
    ''' A copy with its own category arrays and position data. The drawing targets (picture box,
    ''' bitmap, canvas, matrix and font) are shared.
    ''' </summary>
    Public Function Clone() As clsLegend
        ' A new legend first runs its own constructor (the full rainbow default); every field is
        ' then overwritten from this one.
        Dim lclsLegend As New clsLegend
        With lclsLegend
            .msResolvedLegendNumberFormat = msResolvedLegendNumberFormat
            .mbTransparencyIsEditable = mbTransparencyIsEditable
            .mLegendFont = mLegendFont
            .mlNumberOfLocks = mlNumberOfLocks
            .mdDataPlotMaximum = mdDataPlotMaximum
            .mdDataPlotMinimum = mdDataPlotMinimum
            .mMatrixUsedToFlipAndScaleLegendGraphicsCanvas = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas
            .mlTransparency = mlTransparency
            .mlStyle = mlStyle
            .mlNumberofCategories = mlNumberofCategories
            ' Array Clone makes shallow copies, but the elements are Doubles, Integers and Color
            ' structures, so changing the copy's categories does not reach this legend.
            .mdCategoryThreshold = mdCategoryThreshold.Clone
            .mlCategoryRGBNumber = mlCategoryRGBNumber.Clone
            .mlCategoryARGBNumber = mlCategoryARGBNumber.Clone
            .mCategoryColor = mCategoryColor.Clone
            .mlNumberNotFoundARGBNumber = mlNumberNotFoundARGBNumber
            .mlNumberNotFoundRGBNumber = mlNumberNotFoundRGBNumber
            .mlNumberNotFoundColor = mlNumberNotFoundColor
            .mbNumberNotFoundEditable = mbNumberNotFoundEditable
            .mlNumbersTooHighARGBNumber = mlNumbersTooHighARGBNumber
            .mlNumbersTooLowARGBNumber = mlNumbersTooLowARGBNumber
            .mlNumbersTooHighRGBNumber = mlNumbersTooHighRGBNumber
            .mlNumbersTooLowRGBNumber = mlNumbersTooLowRGBNumber
            .mNumbersTooHighColor = mNumbersTooHighColor
            .mNumbersTooLowColor = mNumbersTooLowColor
            .mbEvenSpacing = mbEvenSpacing
            .msFontName = msFontName
            .mlFontSize = mlFontSize
            .msNumberFormat = msNumberFormat
            .mvarKey = mvarKey
            .mdVirtualCategoryTop = mdVirtualCategoryTop
            .mdVirtualCategoryBottom = mdVirtualCategoryBottom
            .mbFixedContinuousLegend = mbFixedContinuousLegend
            .mdFixedContinuousLegendMaximum = mdFixedContinuousLegendMaximum
            .mdFixedContinuousLegendMinimum = mdFixedContinuousLegendMinimum
            .mpbxLegendPictureBox = mpbxLegendPictureBox
            .mbEditable = mbEditable
            .mLegendCanvas = mLegendCanvas
            .mLegendBitmap = mLegendBitmap
            .mbDrawLegendTickMarks = mbDrawLegendTickMarks
            mclsLegendPositionData.Clone(.mclsLegendPositionData)
        End With
        Clone = lclsLegend
    End Function
    ''' <summary>
    ''' Chooses a builder by Style. The categorical and purely categorical styles leave the arrays
    ''' untouched, because their colors come only from explicit setters.
    ''' </summary>
    Sub BuildTheColorPalette()
        '-------------------------------------------------------------------------------------------
        'This function builds the palette depending on what style you currently set (rainbow, gray scale)
        'The color palette built here does NOT contain any category threshold information.
        'category threshold information is stored in mdCategoryThreshold.
        Dim SADAConstants As New clsSADAConstants
        If Style = clsGraphicalConstants.ColorPalette Then BuildRainBowPalette()
        'Only Rainbow palettes are defined by wavelengths
        If Style = clsGraphicalConstants.GrayScalePalette Then BuildTheGrayScalePalette()
        SADAConstants = Nothing
    End Sub
    ''' <summary>
    ''' Approximates a visible wavelength in nm as an RGB number. Wavelengths outside 380..780 give
    ''' black.
    ''' </summary>
    Private Function RGBColorGivenWavelength(ByRef WaveLength As Double) As Integer

        'converts wavelength to RGB

        Dim MaxIntensity As Double

        ' Any runtime error jumps to L0 with the result still at its default 0, which is RGB(0, 0,
        ' 0).
        On Error GoTo L0
        Dim fg As Double
        Dim fb As Double
        Dim fr As Double
        Dim col As Double
        Dim factor As Double
        Dim gamma As Double

        Dim r As Short
        Dim g As Short
        Dim b As Short

        gamma = 0.8

        'max intensity of color
        MaxIntensity = 255


        'wavelengths of visible light
        Dim ldWavelength As Double
        ldWavelength = WaveLength
        ' Piecewise ramps: from 380 to 440 red falls from 1 to 0 while blue stays full, from 440
        ' to 490 green rises, from 490 to 510 blue falls, from 510 to 580 red rises, from 580 to
        ' 645 green falls, and from 645 to 780 only red is left. The shared endpoints give the
        ' same values in both neighbouring ranges.
        If ldWavelength >= 380 And ldWavelength <= 440 Then
            fr = -1 * (ldWavelength - 440) / (440 - 380)
            fg = 0
            fb = 1
        End If

        If ldWavelength >= 440 And ldWavelength <= 490 Then
            fr = 0
            fg = (ldWavelength - 440) / (490 - 440)
            fb = 1
        End If

        If ldWavelength >= 490 And ldWavelength <= 510 Then
            fr = 0
            fg = 1
            fb = -1 * (ldWavelength - 510) / (510 - 490)
        End If

        If ldWavelength >= 510 And ldWavelength <= 580 Then
            fr = (ldWavelength - 510) / (580 - 510)
            fg = 1
            fb = 0
        End If

        If ldWavelength >= 580 And ldWavelength <= 645 Then
            fr = 1
            fg = -1 * (ldWavelength - 645) / (645 - 580)
            fb = 0
        End If

        If ldWavelength >= 645 And ldWavelength <= 780 Then
            fr = 1
            fg = 0
            fb = 0
        End If

        ' Dims both ends: the factor falls in a straight line from 1 at 700 to 0.3 at 780, and
        ' from 1 at 420 to 0.3 at 380.
        If ldWavelength > 700 Then
            factor = 0.3 + 0.7 * (780 - ldWavelength) / (780 - 700)
        ElseIf ldWavelength < 420 Then
            factor = 0.3 + 0.7 * (ldWavelength - 380) / (420 - 380)
        Else
            factor = 1
        End If

        col = fr * factor
        ' Gamma 0.8 is applied, then Int truncates. Example at 530 nm: fr = 20/70, about 0.286, so
        ' r = Int(255 * 0.286^0.8) = 93, g = 255 and b = 0. Example at 380 nm: factor 0.3 gives r
        ' = b = 97.
        r = Int(MaxIntensity * col ^ gamma)
        col = fg * factor
        g = Int(MaxIntensity * col ^ gamma)
        col = fb * factor
        b = Int(MaxIntensity * col ^ gamma)

        ' VB's RGB packs red into the low byte, a different layout from the ARGB integers used by
        ' Color.FromArgb.
        RGBColorGivenWavelength = RGB(r, g, b)

L0:

    End Function
    ''' <summary>
    ''' The matrix (1, 0, 0, -1, 0, height) maps y to height - y, so y = 0 is the bottom edge of the
    ''' picture box and y grows upward. A new matrix is written back through ByRef, replacing
    ''' whatever variable the caller passed, and the canvas's earlier transform is discarded.
    ''' </summary>
    Private Sub SetLegendGraphicsCanvasScaling(ByRef aLegendPictureBox As System.Windows.Forms.PictureBox, ByRef aLegendGraphicsCanvas As System.Drawing.Graphics, ByRef aMatrixUsedToFlipAndScaleLegendGraphicsCanvas As System.Drawing.Drawing2D.Matrix)
        'Flips the legend canvas so that y grows upwards from the bottom of the picture box

        aMatrixUsedToFlipAndScaleLegendGraphicsCanvas = New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, 0, aLegendPictureBox.Height)
        ' Both arguments are used without checks, so the picture box and the canvas must exist
        ' before any engine or ClearLegend runs.
        With aLegendGraphicsCanvas
            .ResetTransform()
            .Transform = aMatrixUsedToFlipAndScaleLegendGraphicsCanvas
        End With
    End Sub

    ''' <summary>
    ''' Field initializers (the color converter, the position data) run before this body, so the
    ''' conversions below can use mclsColorConversion.
    ''' </summary>
    Public Sub New()

        ' Transparency is set first, because the RGB-to-ARGB conversions for the too-low and
        ' too-high colors read it.
        mlTransparency = 255
        mlNumbersTooLowRGBNumber = RGB(105, 0, 105)
        mlNumbersTooLowARGBNumber = mclsColorConversion.ConvertRGBValuesToARGBValues(RGB(105, 0, 105), mlTransparency)
        mNumbersTooLowColor = System.Drawing.Color.FromArgb(mlNumbersTooLowARGBNumber)
        mlNumbersTooHighRGBNumber = RGB(255, 0, 0)
        mlNumbersTooHighARGBNumber = mclsColorConversion.ConvertRGBValuesToARGBValues(RGB(255, 0, 0), mlTransparency)
        mNumbersTooHighColor = System.Drawing.Color.FromArgb(mlNumbersTooHighARGBNumber)
        ' The not-found color starts from a Color, so its ARGB number comes from ToArgb and its
        ' RGB number is derived from that.
        mlNumberNotFoundColor = System.Drawing.Color.Brown
        mlNumberNotFoundARGBNumber = mlNumberNotFoundColor.ToArgb
        mlNumberNotFoundRGBNumber = mclsColorConversion.ConvertARGBValuesToRGBValues(mlNumberNotFoundARGBNumber)


        mbEditable = True
        'mbDrawLegendTickMarks has to be switched on by explicit command


        mlNumberofCategories = mconstNumberofPartitions

        ' Every new legend ends as the 300-category rainbow default; callers switch presets by
        ' calling another Make or Build method afterwards.
        Call MakeADefaultContinuous()
    End Sub


    ''' <summary>
    ''' Widens the category's RGB number to Double for the three-D viewer; assigning to it changes
    ''' nothing.
    ''' </summary>
    Public Property CategoryRGBNumber_ThreeDViewer(ByVal alIndex As Integer) As Double
        Get
            CategoryRGBNumber_ThreeDViewer = Me.CategoryRGBNumber(alIndex)
        End Get
        Set(ByVal Value As Double)
        End Set
    End Property
    Public Overloads Sub BuildTheColorPalette_ThreeDViewer()

    End Sub
    ''' <summary>
    ''' Reads the threshold through CategoryThreshold, so an index beyond the array throws here as
    ''' well; assigning to it changes nothing.
    ''' </summary>
    Public Property CategoryThreshold_ThreeDViewer(ByVal alIndex As Integer) As Double
        Get
            CategoryThreshold_ThreeDViewer = CategoryThreshold(alIndex)
        End Get
        Set(ByVal Value As Double)
        End Set
    End Property
    Public Property EvenSpacing_ThreeDViewer() As Boolean

        Get
            Dim lbEvenSpacing As Boolean
            Return lbEvenSpacing
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Public Property FontName_ThreeDViewer() As String
        Get
            Dim lsFontName As String
            Return lsFontName
        End Get
        Set(ByVal Value As String)
        End Set
    End Property
    Public Property FontSize_ThreeDViewer() As Integer
        Get
            Dim liFontSize As Integer
            Return liFontSize
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property
    ''' <summary>
    ''' Runs the normal lookup and converts the ARGB number of the resulting color back to an RGB
    ''' number for the viewer, with the same Style, range and no-data rules as InterpretColorLegend.
    ''' </summary>
    Public Function InterpretColorLegend_ThreeDViewer(ByRef adTheValueYouArePlotting As Double, ByRef adTheMinimumLegendValue As Double, _
       ByRef adTheMaximumLegendValue As Double) As Integer

        Dim aInterpretColorLegend As New System.Drawing.Color
        Dim lnARGB As Integer
        'Gives the three-D viewer an RGB number instead of a color
        lnARGB = InterpretColorLegend(adTheValueYouArePlotting, adTheMinimumLegendValue, adTheMaximumLegendValue).ToArgb
        Return mclsColorConversion.ConvertARGBValuesToRGBValues(lnARGB)
    End Function
    Public Property Key_ThreeDViewer() As String
        Get
            Dim lsKey As String
            Return lsKey
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    Public Property Style1() As ThreeD.LegendStyle
        Get
            Dim aLegendStyle As ThreeD.LegendStyle
            Return aLegendStyle
        End Get
        Set(ByVal Value As ThreeD.LegendStyle)
        End Set
    End Property
    ''' <summary>
    ''' The getter returns a fixed string whatever NumberFormat holds; setting only writes a debug
    ''' trace.
    ''' </summary>
    Public Property NumberFormat1() As String
        Get
            Return "blah"
        End Get
        Set(ByVal Value As String)
            Debug.WriteLine("Tried to set ThreeD._ColorLegend.NumberFormat with value " & Value)
        End Set
    End Property
    ''' <summary>
    ''' Reports the category count; setting only writes a debug trace and leaves the legend
    ''' unchanged.
    ''' </summary>
    Public Property LegendResolution() As Integer
        Get
            Return mlNumberofCategories
        End Get
        Set(ByVal Value As Integer)
            Debug.WriteLine("Tried to set ThreeD._ColorLegend.LegendResolution " & Value)
        End Set
    End Property
    ''' <summary>
    ''' Reads through NumberOfCategories; assignments are logged and ignored, so resizing must go
    ''' through NumberOfCategories itself.
    ''' </summary>
    Public Property NumberOfCategories1() As Integer
        Get
            Return Me.NumberOfCategories
        End Get
        Set(ByVal Value As Integer)
            Debug.WriteLine("Tried to set ThreeD._ColorLegend.NumberOfCategories " & Value)
        End Set
    End Property
    ''' <summary>
    ''' Only writes a debug trace; the legend keeps its current settings.
    ''' </summary>
    Public Sub setToDefault()
        Debug.WriteLine("Tried to call ThreeD._ColorLegend.setToDefault")
    End Sub
    ''' <summary>
    ''' Returns the stored virtual bottom; assignments are only logged.
    ''' </summary>
    Public Property VirtualCategoryBottom1() As Double
        Get
            Return VirtualCategoryBottom()
        End Get
        Set(ByVal Value As Double)
            Debug.WriteLine("Tried to call ThreeD._ColorLegend.VirtualCategoryBottom with value " & Value)
        End Set
    End Property
    ''' <summary>
    ''' Returns category aiIndex's RGB number as a Double, through CategoryRGBNumber_ThreeDViewer.
    ''' </summary>
    Public ReadOnly Property colorPalette1(ByVal aiIndex As Integer) As Double
        Get
            Return CategoryRGBNumber_ThreeDViewer(aiIndex)
        End Get
    End Property
    ''' <summary>
    ''' Returns the stored virtual top; assignments are only logged.
    ''' </summary>
    Public Property VirtualCategoryTop1() As Double
        Get
            Return VirtualCategoryTop
        End Get
        Set(ByVal Value As Double)
            Debug.WriteLine("Tried to call ThreeD._ColorLegend.VirtualCategoryTop with value " & Value)
        End Set
    End Property


End Class
