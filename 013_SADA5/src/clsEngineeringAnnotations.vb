Public Class clsEngineeringAnnotations
    ''' <summary>
    ''' The five public canvases, bitmaps and picture boxes pair up by area: upper right, lower
    ''' right, bottom, lower corner and memo. The draw routines use them directly, so the host must
    ''' assign an area's canvas, bitmap and picture box before any draw call that reaches that area.
    ''' </summary>
    Public UpperRightAnnotationCanvas As Graphics
    Public LowerRightAnnotationCanvas As Graphics
    Public BottomAnnotationCanvas As Graphics
    Public LowerCornerCanvas As Graphics
    Public MemoContentCanvas As Graphics
    ''' <summary>
    ''' These private matrices are assigned only through SetAnnotationGraphicsCanvasScaling, which
    ''' replaces each with a fresh identity matrix whenever its area is cleared. The draw routines
    ''' then hand the matrix to the text writer, and the bottom routine restores its canvas
    ''' transform from it after rotating the north arrow.
    ''' </summary>
    Private mMatrixUsedToScaleUpperRightCanvas As System.Drawing.Drawing2D.Matrix
    Private mMatrixUsedToScaleLowerRightCanvas As System.Drawing.Drawing2D.Matrix
    Private mMatrixUsedToScaleBottomCanvas As System.Drawing.Drawing2D.Matrix
    Private mMatrixUsedToScaleLowerCorner As System.Drawing.Drawing2D.Matrix
    Private mMatrixUsedToScaleMemoContent As System.Drawing.Drawing2D.Matrix
    Public MemoContentBitMap As Bitmap
    Public UpperRightBitmap As Bitmap
    Public LowerRightBitmap As Bitmap
    Public BottomBitmap As Bitmap
    Public LowerCornerBitmap As Bitmap
    ''' <summary>
    ''' Set to EngineeringAnnotations_UseAll by the constructor; within this class it is otherwise
    ''' only loaded by ReadEngineeringAnnotationsII and saved by UpdateEngineeringAnnotationsII.
    ''' </summary>
    Public AnnotationOption As Integer
    Public MemoContentPictureBox As PictureBox
    Public UpperRightPictureBox As PictureBox
    Public LowerRightPictureBox As PictureBox
    Public BottomPicturebox As PictureBox
    Public LowercornerPictureBox As PictureBox
    ''' <summary>
    ''' All text measuring and writing goes through this helper. After each write, the routines read
    ''' the reached height and width from its last two arguments and use the height as the starting
    ''' y of the next row.
    ''' </summary>
    Private mclsTextWritingSupport As New clsTextWritingSupport
    ''' <summary>
    ''' PercentHeightOfUpperRightLegend and PercentHeightMemoLabel start at 25 and 50 and round-trip
    ''' through the PercentHeightUpperRight and MemoHeightField columns of Engineering Annotations
    ''' II.
    ''' </summary>
    Public PercentHeightOfUpperRightLegend As Double
    Public PercentHeightMemoLabel As Double
    ''' <summary>
    ''' Read by DrawUpperRightAnnotations with string keys "1" through Count; when it is Nothing or
    ''' has no items, the Layers row prints "None" instead of file names.
    ''' </summary>
    Public CollectionOfGISLayers As colGISInternals
    ''' <summary>
    ''' Logo image shown in the lower corner area. Its presence is saved as ThereIsALOGOImage, and
    ''' when that flag is set on load, the image extracted from the LOGOBitmap column replaces it.
    ''' </summary>
    Public NotesBitmap As Bitmap
    ''' <summary>
    ''' Chooses stretch, normal or centered placement of NotesBitmap in DrawLowerCornerAnnotations;
    ''' a value matching none of the three cases leaves the cleared bitmap in the lower corner box.
    ''' </summary>
    Public LogoImageFitOption As Integer
    ''' <summary>
    ''' Declared before ViewerHeight and ViewerWidth because instance field initializers run in
    ''' declaration order, and those two read MissingParameterValue from this object.
    ''' </summary>
    Private mclsSADAConstants As New clsSADAConstants

    ''' <summary>
    ''' ViewerHeight and ViewerWidth stay at MissingParameterValue until
    ''' ReadEngineeringAnnotationsII loads the Viewer Height and Viewer Width columns;
    ''' UpdateEngineeringAnnotationsII writes whatever they hold at the time.
    ''' </summary>
    Public ViewerHeight As Integer = mclsSADAConstants.MissingParameterValue
    Public ViewerWidth As Integer = mclsSADAConstants.MissingParameterValue

    ''' <summary>
    ''' Both start at 15 in the constructor and are saved and restored through the
    ''' PercentHeightOfHorizontalLegend and PercentWidthOfVerticalLegend properties.
    ''' </summary>
    Private mdPercentHeightOfHorizontalLegend As Double
    Private mdPercentWidthOfVerticalLegend As Double
    ''' <summary>
    ''' Holds one element per key string. msAnnotationKeys maps each index constant to that string,
    ''' and index zero of the array is never filled.
    ''' </summary>
    Private mcolAnnotationElements As colAnnotationElements
    Private msAnnotationKeys() As String
    ''' <summary>
    ''' Created as a new clsFont in the constructor and reached only through HeadingFont.
    ''' </summary>
    Private mclsHeadingFont As clsFont

    ''' <summary>
    ''' Index constants into msAnnotationKeys. They must stay unique and run without gaps from 1 to
    ''' mclNumberOfKeys, because the constructor, ReturnAllAnnotationKeys and both element table
    ''' routines loop over that range. mclNumberOfKeys equals mclProjectName, the highest index, so
    ''' a new element needs both a new index and a larger mclNumberOfKeys.
    ''' </summary>
    Private Const mclName As Integer = 1, mclPictureType As Integer = 2, mclPreparedBy As Integer = 3, mclPreparedFor As Integer = 4, mclGISLayers As Integer = 5, mclLegend As Integer = 6, mclTrueNorth As Integer = 7, mclSpatialScale As Integer = 8, mclTitle As Integer = 9
    Private Const mclSpatialUnits As Integer = 10, mclAllHeaders As Integer = 11, mclNotes As Integer = 12
    Private Const mclAuthor As Integer = 13, mclMemo As Integer = 14, mclUserDate As Integer = 15
    Private Const mclVersion As Integer = 16, mclProjectName As Integer = 17, mclNumberOfKeys As Integer = 17
    ''' <summary>
    ''' Each read-only element property, such as this one, turns its index constant into a key
    ''' string through msAnnotationKeys and looks that key up in mcolAnnotationElements. The draw
    ''' routines read Show, Description, Value and Font from the returned element.
    ''' </summary>
    Public ReadOnly Property ProjectName() As clsAnnotationElements
        Get
            ProjectName = mcolAnnotationElements(msAnnotationKeys(mclProjectName))
        End Get
    End Property
    Public ReadOnly Property PreparedBy() As clsAnnotationElements
        Get
            PreparedBy = mcolAnnotationElements(msAnnotationKeys(mclPreparedBy))
        End Get
    End Property
    Public ReadOnly Property PreparedFor() As clsAnnotationElements
        Get
            PreparedFor = mcolAnnotationElements(msAnnotationKeys(mclPreparedFor))
        End Get
    End Property
    Public ReadOnly Property Author() As clsAnnotationElements
        Get
            Author = mcolAnnotationElements(msAnnotationKeys(mclAuthor))
        End Get
    End Property
    Public ReadOnly Property Memo() As clsAnnotationElements
        Get
            Memo = mcolAnnotationElements(msAnnotationKeys(mclMemo))
        End Get
    End Property
    Public ReadOnly Property UserDate() As clsAnnotationElements
        Get
            UserDate = mcolAnnotationElements(msAnnotationKeys(mclUserDate))
        End Get
    End Property
    Public ReadOnly Property Version() As clsAnnotationElements
        Get
            Version = mcolAnnotationElements(msAnnotationKeys(mclVersion))
        End Get
    End Property
    Public ReadOnly Property AllHeaders() As clsAnnotationElements
        Get
            AllHeaders = mcolAnnotationElements(msAnnotationKeys(mclAllHeaders))
        End Get
    End Property
    Public ReadOnly Property GISLayers() As clsAnnotationElements
        Get
            GISLayers = mcolAnnotationElements(msAnnotationKeys(mclGISLayers))
        End Get
    End Property
    ''' <summary>
    ''' Starts as the clsFont created in the constructor; the setter stores whatever object is
    ''' passed in.
    ''' </summary>
    Public Property HeadingFont() As clsFont
        Set(ByVal Value As clsFont)
            mclsHeadingFont = Value
        End Set
        Get
            HeadingFont = mclsHeadingFont
        End Get
    End Property
    Public ReadOnly Property Legend() As clsAnnotationElements
        Get
            Legend = mcolAnnotationElements(msAnnotationKeys(mclLegend))
        End Get
    End Property
    Public ReadOnly Property Name() As clsAnnotationElements
        Get
            Name = mcolAnnotationElements(msAnnotationKeys(mclName))
        End Get
    End Property
    Public ReadOnly Property Notes() As clsAnnotationElements
        Get
            Notes = mcolAnnotationElements(msAnnotationKeys(mclNotes))
        End Get
    End Property
    ''' <summary>
    ''' Backed by mdPercentHeightOfHorizontalLegend; UpdateEngineeringAnnotationsII saves it as
    ''' PercentHeightHorizontal and ReadEngineeringAnnotationsII restores it.
    ''' </summary>
    Public Property PercentHeightOfHorizontalLegend() As Double
        Set(ByVal Value As Double)
            mdPercentHeightOfHorizontalLegend = Value
        End Set
        Get
            PercentHeightOfHorizontalLegend = mdPercentHeightOfHorizontalLegend
        End Get
    End Property
    ''' <summary>
    ''' Backed by mdPercentWidthOfVerticalLegend and stored in the PercentWidthVertical column of
    ''' Engineering Annotations II.
    ''' </summary>
    Public Property PercentWidthOfVerticalLegend() As Double
        Set(ByVal Value As Double)
            mdPercentWidthOfVerticalLegend = Value
        End Set
        Get
            PercentWidthOfVerticalLegend = mdPercentWidthOfVerticalLegend
        End Get
    End Property
    Public ReadOnly Property PictureTypeText() As clsAnnotationElements
        Get
            PictureTypeText = mcolAnnotationElements(msAnnotationKeys(mclPictureType))
        End Get
    End Property
    ''' <summary>
    ''' DrawBottomAnnotations converts this element's Value with CSng and uses it as a distance
    ''' along the map x axis when sizing the scale bar.
    ''' </summary>
    Public ReadOnly Property ScaleValue() As clsAnnotationElements
        Get
            ScaleValue = mcolAnnotationElements(msAnnotationKeys(mclSpatialScale))
        End Get
    End Property
    ''' <summary>
    ''' Resets one area to an identity transform. The caller's matrix variable, passed ByRef,
    ''' receives a new identity matrix, and the canvas transform is set from it, so text written
    ''' later with that matrix lands at plain pixel coordinates of the canvas.
    ''' </summary>
    Private Sub SetAnnotationGraphicsCanvasScaling(ByRef aPictureBox As PictureBox, ByRef aAnnotationGraphicsCanvas As Graphics, ByRef aMatrixUsedToFlipAndScaleAnnotationGraphicsCanvas As Drawing.Drawing2D.Matrix)
        aMatrixUsedToFlipAndScaleAnnotationGraphicsCanvas = New System.Drawing.Drawing2D.Matrix(1, 0, 0, 1, 0, 0)
        ' Clears any rotation or offset left by an earlier draw before the identity matrix is
        ' applied.
        aAnnotationGraphicsCanvas.ResetTransform()
        aAnnotationGraphicsCanvas.Transform = aMatrixUsedToFlipAndScaleAnnotationGraphicsCanvas
    End Sub
    ''' <summary>
    ''' Returns through adMaximumWidth the widest "Description: " label among the shown Name, Title,
    ''' PictureTypeText, GISLayers and SpatialUnits elements, each measured on the given canvas with
    ''' that element's own font. DrawUpperRightAnnotations uses the result as the x where every
    ''' value starts. Example: if only Name and Title are shown and their labels measure 40 and 55
    ''' pixels, the result is 55.
    ''' </summary>
    Public Sub DetermineMaximumWidthOfTitleNames(ByRef adMaximumWidth As Double, ByRef aGraphicsCanvas As Graphics)
        Dim lclTheFont As System.Drawing.Font
        Dim lsTextToMeasure As String
        Dim lsAfter As String = ": "
        ' Starting at zero means that when no element is shown the result is 0, and values would
        ' start at x = 0.
        adMaximumWidth = 0
        If Me.Name.Show Then
            lsTextToMeasure = Me.Name.Description & lsAfter
            ' BuildTheFont returns a new Font on every call, so each one is disposed right after
            ' its single measurement.
            lclTheFont = Me.BuildTheFont(Me.Name.Font)
            adMaximumWidth = Math.Max(adMaximumWidth, mclsTextWritingSupport.WidthOfText(aGraphicsCanvas, lsTextToMeasure, lclTheFont))
            lclTheFont.Dispose()
        End If
        If Me.Title.Show Then
            lsTextToMeasure = Me.Title.Description & lsAfter
            lclTheFont = Me.BuildTheFont(Me.Title.Font)
            adMaximumWidth = Math.Max(adMaximumWidth, mclsTextWritingSupport.WidthOfText(aGraphicsCanvas, lsTextToMeasure, lclTheFont))
            lclTheFont.Dispose()
        End If
        If Me.PictureTypeText.Show Then
            lsTextToMeasure = Me.PictureTypeText.Description & lsAfter
            lclTheFont = Me.BuildTheFont(Me.PictureTypeText.Font)
            adMaximumWidth = Math.Max(adMaximumWidth, mclsTextWritingSupport.WidthOfText(aGraphicsCanvas, lsTextToMeasure, lclTheFont))
            lclTheFont.Dispose()
        End If
        If Me.GISLayers.Show Then
            lsTextToMeasure = Me.GISLayers.Description & lsAfter
            lclTheFont = Me.BuildTheFont(Me.GISLayers.Font)
            adMaximumWidth = Math.Max(adMaximumWidth, mclsTextWritingSupport.WidthOfText(aGraphicsCanvas, lsTextToMeasure, lclTheFont))
            lclTheFont.Dispose()
        End If
        If Me.SpatialUnits.Show Then
            lsTextToMeasure = Me.SpatialUnits.Description & lsAfter
            lclTheFont = Me.BuildTheFont(Me.SpatialUnits.Font)
            adMaximumWidth = Math.Max(adMaximumWidth, mclsTextWritingSupport.WidthOfText(aGraphicsCanvas, lsTextToMeasure, lclTheFont))
            lclTheFont.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Same measurement as DetermineMaximumWidthOfTitleNames, but over PreparedBy, Author and
    ''' PreparedFor. The result is the value column of the first bottom group in
    ''' DrawBottomAnnotations.
    ''' </summary>
    Public Sub DetermineMaximumWidthOfTitleNamesForBottomLegendFirstTrio(ByRef adMaximumWidth As Double, ByRef aGraphicsCanvas As Graphics)
        Dim lclTheFont As System.Drawing.Font
        Dim lsAfter As String = ": "
        Dim lsTextToMeasure As String
        adMaximumWidth = 0
        If Me.PreparedBy.Show Then
            lsTextToMeasure = Me.PreparedBy.Description & lsAfter
            lclTheFont = Me.BuildTheFont(Me.PreparedBy.Font)
            adMaximumWidth = Math.Max(adMaximumWidth, mclsTextWritingSupport.WidthOfText(aGraphicsCanvas, lsTextToMeasure, lclTheFont))
            lclTheFont.Dispose()
        End If
        If Me.Author.Show Then
            lsTextToMeasure = Me.Author.Description & lsAfter
            lclTheFont = Me.BuildTheFont(Me.Author.Font)
            adMaximumWidth = Math.Max(adMaximumWidth, mclsTextWritingSupport.WidthOfText(aGraphicsCanvas, lsTextToMeasure, lclTheFont))
            lclTheFont.Dispose()
        End If
        If Me.PreparedFor.Show Then
            lsTextToMeasure = Me.PreparedFor.Description & lsAfter
            lclTheFont = Me.BuildTheFont(Me.PreparedFor.Font)
            adMaximumWidth = Math.Max(adMaximumWidth, mclsTextWritingSupport.WidthOfText(aGraphicsCanvas, lsTextToMeasure, lclTheFont))
            lclTheFont.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Same measurement over ProjectName, Version and UserDate. DrawBottomAnnotations adds the
    ''' result to the second group's left edge to place that group's values.
    ''' </summary>
    Public Sub DetermineMaximumWidthOfTitleNamesForBottomLegendSecondTrio(ByRef adMaximumWidth As Double, ByRef aGraphicsCanvas As Graphics)
        Dim lclTheFont As System.Drawing.Font
        Dim lsTextToMeasure As String
        Dim lsAfter As String = ": "
        adMaximumWidth = 0
        If Me.ProjectName.Show Then
            lsTextToMeasure = Me.ProjectName.Description & lsAfter
            lclTheFont = Me.BuildTheFont(Me.ProjectName.Font)
            adMaximumWidth = Math.Max(adMaximumWidth, mclsTextWritingSupport.WidthOfText(aGraphicsCanvas, lsTextToMeasure, lclTheFont))
            lclTheFont.Dispose()
        End If
        If Me.Version.Show Then
            lsTextToMeasure = Me.Version.Description & lsAfter
            lclTheFont = Me.BuildTheFont(Me.Version.Font)
            adMaximumWidth = Math.Max(adMaximumWidth, mclsTextWritingSupport.WidthOfText(aGraphicsCanvas, lsTextToMeasure, lclTheFont))
            lclTheFont.Dispose()
        End If
        If Me.UserDate.Show Then
            lsTextToMeasure = Me.UserDate.Description & lsAfter
            lclTheFont = Me.BuildTheFont(Me.UserDate.Font)
            adMaximumWidth = Math.Max(adMaximumWidth, mclsTextWritingSupport.WidthOfText(aGraphicsCanvas, lsTextToMeasure, lclTheFont))
            lclTheFont.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Builds a System.Drawing.Font from a clsFont's name, style and size. If the family name
    ''' cannot be created, the clsFont's own Name is changed to Arial before retrying, so the
    ''' substitution stays in the element and is what ConstructEngineeringAnnotations would later
    ''' save. The caller owns the returned Font and must dispose it.
    ''' </summary>
    Public Function BuildTheFont(ByRef aclsSADAFont As clsFont) As System.Drawing.Font
        On Error Resume Next
        Dim lclTheFont As System.Drawing.Font
        Dim lFontFamilyToBuild As System.Drawing.FontFamily
        Dim lFontStyle As System.Drawing.FontStyle
        Dim lsFontName As String
        lsFontName = aclsSADAFont.Name
        lFontFamilyToBuild = New System.Drawing.FontFamily(lsFontName)
        ' With Resume Next in force, a failed FontFamily constructor leaves a nonzero Err.Number
        ' instead of throwing, and this test detects that.
        If Err.Number > 0 Then
            aclsSADAFont.Name = "Arial"
            lsFontName = aclsSADAFont.Name
            lFontFamilyToBuild = New System.Drawing.FontFamily(lsFontName)
        End If
        lFontStyle = aclsSADAFont.Style
        lclTheFont = New System.Drawing.Font(lFontFamilyToBuild, aclsSADAFont.Size, lFontStyle)
        lFontFamilyToBuild.Dispose()
        BuildTheFont = lclTheFont
    End Function
    ''' <summary>
    ''' Redraws the upper right area as a column of "Description: value" rows for Name, Title,
    ''' PictureTypeText, SpatialUnits and GISLayers, in that order, skipping elements whose Show is
    ''' False. Labels start at x = 0 and values at the widest label width, so the values line up in
    ''' one column. Each row starts below the previous one, with a gap of 1% of the bitmap height.
    ''' </summary>
    Public Sub DrawUpperRightAnnotations()

        Dim liLayerCount As Integer
        Dim lclSADAConstants As New clsSADAConstants
        Dim lfXcoordinate As Single
        Dim lfYcoordinate As Single
        Dim ldMaximumWidthOfTitle As Double
        Dim ldWidthOfTitle As Double
        Dim ldHeightOfTitle As Double
        Dim ldTallestTextHeightInPixels As Double
        Dim ldHeightOfTitleEditBox As Double
        Dim llGraphicsCanvas As Graphics
        Dim llThePen As New Pen(System.Drawing.Color.Black)
        Dim lclGISInternal As New clsGISInternal
        Dim lsTextToDraw As String

        'This sub will first erase the drawing area and then redraw the annotations in the upper right area
        ClearAnnotationArea(Me.UpperRightPictureBox, UpperRightAnnotationCanvas, mMatrixUsedToScaleUpperRightCanvas, Me.UpperRightBitmap)

        ' ClearAnnotationArea has already reset this matrix, and this call leaves the canvas and
        ' mMatrixUsedToScaleUpperRightCanvas at identity again before any text is written. Both
        ' calls come before On Error Resume Next, so a failure in them raises to the caller
        ' instead of being skipped.
        Call SetAnnotationGraphicsCanvasScaling(Me.UpperRightPictureBox, UpperRightAnnotationCanvas, mMatrixUsedToScaleUpperRightCanvas)
        '*********************************************************************************************************
        '1.  Set up titles, fonts, locations to draw next text line, styles and special text writing constants
        '*********************************************************************************************************
        llGraphicsCanvas = Me.UpperRightAnnotationCanvas
        ' From here on, any failing step is skipped and drawing continues with the next statement,
        ' so one bad element does not stop the remaining rows.
        On Error Resume Next
        '**************************
        'Set the starting locations
        '**************************
        DetermineMaximumWidthOfTitleNames(ldMaximumWidthOfTitle, UpperRightAnnotationCanvas)
        '**************************************************************************************
        'Set starting x and y's, also set space between the title/value pairs of annotation 
        '**************************************************************************************
        lfXcoordinate = 0
        ' Rows start at the top-left corner. The gap between rows is 1% of the bitmap height, for
        ' example 2 pixels on a 200-pixel-high bitmap.
        lfYcoordinate = 0
        'Second distance here will be based on pic box height so that we will have space for a smaller box on a bigger screen
        ldHeightOfTitleEditBox = 0.01 * Me.UpperRightBitmap.Height
        '****************************
        'Add the annotation elements
        '****************************
        If Me.Name.Show Then
            ' Each row writes the label, keeps its returned height, writes the value in the shared
            ' value column, and then starts the next row below the taller of the two. Example: the
            ' label returns 18, the value returns 20 and the gap is 2, so the next row starts at y
            ' = 22.
            lfXcoordinate = 0
            lsTextToDraw = Me.Name.Description & ": "
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleUpperRightCanvas, False, llGraphicsCanvas, Me.Name.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfXcoordinate = CSng(ldMaximumWidthOfTitle)
            'Save off the largest height of the annotations
            ldTallestTextHeightInPixels = ldHeightOfTitle
            lsTextToDraw = Me.Name.Value
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleUpperRightCanvas, False, llGraphicsCanvas, Me.Name.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfYcoordinate = CSng(Math.Max(ldTallestTextHeightInPixels, ldHeightOfTitle) + ldHeightOfTitleEditBox)
        End If
        If Me.Title.Show = True Then
            lfXcoordinate = 0
            lsTextToDraw = Me.Title.Description & ": "
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleUpperRightCanvas, False, llGraphicsCanvas, Me.Title.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfXcoordinate = CSng(ldMaximumWidthOfTitle)
            'Save off the largest height of the annotations
            ldTallestTextHeightInPixels = ldHeightOfTitle
            lsTextToDraw = Me.Title.Value
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleUpperRightCanvas, False, llGraphicsCanvas, Me.Title.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfYcoordinate = CSng(Math.Max(ldTallestTextHeightInPixels, ldHeightOfTitle) + ldHeightOfTitleEditBox)
        End If
        If Me.PictureTypeText.Show Then
            lfXcoordinate = 0
            lsTextToDraw = Me.PictureTypeText.Description & ": "
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleUpperRightCanvas, False, llGraphicsCanvas, Me.PictureTypeText.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfXcoordinate = CSng(ldMaximumWidthOfTitle)
            'Save off the largest height of the annotations
            ldTallestTextHeightInPixels = ldHeightOfTitle
            ' The stored Value is passed to PictureDescription, so the row shows its descriptive
            ' text rather than the raw stored value.
            lsTextToDraw = lclSADAConstants.PictureTypes.PictureDescription(Me.PictureTypeText.Value)
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleUpperRightCanvas, False, llGraphicsCanvas, Me.PictureTypeText.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfYcoordinate = CSng(Math.Max(ldTallestTextHeightInPixels, ldHeightOfTitle) + ldHeightOfTitleEditBox)
        End If
        If Me.SpatialUnits.Show = True Then
            lfXcoordinate = 0
            lsTextToDraw = Me.SpatialUnits.Description & ": "
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleUpperRightCanvas, False, llGraphicsCanvas, Me.SpatialUnits.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfXcoordinate = CSng(ldMaximumWidthOfTitle)
            'Save off the largest height of the annotations
            ldTallestTextHeightInPixels = ldHeightOfTitle
            lsTextToDraw = Me.SpatialUnits.Value
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleUpperRightCanvas, False, llGraphicsCanvas, Me.SpatialUnits.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfYcoordinate = CSng(Math.Max(ldTallestTextHeightInPixels, ldHeightOfTitle) + ldHeightOfTitleEditBox)

        End If
        ' The Layers row uses the Name element's font for its label, its file names and "None",
        ' not the GISLayers font.
        If Me.GISLayers.Show Then
            If Not Me.CollectionOfGISLayers Is Nothing Then
                If Me.CollectionOfGISLayers.Count > 0 Then
                    lfXcoordinate = 0
                    lsTextToDraw = Me.GISLayers.Description & ": "
                    mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleUpperRightCanvas, False, llGraphicsCanvas, Me.Name.Font, ldHeightOfTitle, ldWidthOfTitle)
                    ' File names start one row below the label, in the value column.
                    lfYcoordinate = CSng(ldHeightOfTitle + ldHeightOfTitleEditBox)
                    For liLayerCount = 1 To Me.CollectionOfGISLayers.Count
                        ' Layers whose type is SADAResult or OrthoQuad are left out of the list;
                        ' every other layer gets a file-name row and a colour line.
                        If Not (Me.CollectionOfGISLayers(CStr(liLayerCount)).GISLayerType = lclGISInternal.SADAResult) And Not (Me.CollectionOfGISLayers(CStr(liLayerCount)).GISLayerType = lclGISInternal.OrthoQuad) Then
                            lfXcoordinate = CSng(ldMaximumWidthOfTitle)
                            lsTextToDraw = Me.CollectionOfGISLayers(CStr(liLayerCount)).FileNameWithoutPath
                            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleUpperRightCanvas, False, llGraphicsCanvas, Me.Name.Font, ldHeightOfTitle, ldWidthOfTitle)
                            'Add a line next to the entry that shows which layer it is
                            llThePen.Color = Me.CollectionOfGISLayers(CStr(liLayerCount)).LayerColor
                            ' The pen width is a tenth of the distance between the row's starting
                            ' y and the y returned after writing the file name, but never below 1.
                            ' Example: a starting y of 30 and a returned value of 45 give a
                            ' 1.5-pixel line.
                            llThePen.Width = CSng(Math.Max(1, (Math.Abs(lfYcoordinate - ldHeightOfTitle) * 0.1)))
                            ' The colour line sits in the label column, from 10% to 90% of the
                            ' widest label width, at the y returned for the file name, so it marks
                            ' the layer beside its name.
                            llGraphicsCanvas.DrawLine(llThePen, CSng(0.1 * ldMaximumWidthOfTitle), CSng(ldHeightOfTitle), CSng(0.9 * ldMaximumWidthOfTitle), CSng(ldHeightOfTitle))
                            ' Each layer row then moves y to the returned height plus the gap, the
                            ' same way the other rows advance.
                            lfYcoordinate = CSng(ldHeightOfTitle + ldHeightOfTitleEditBox)
                        End If
                    Next liLayerCount
                Else
                    ' An empty collection and a missing collection both print the label with
                    ' "None" in the value column.
                    lfXcoordinate = 0
                    lsTextToDraw = Me.GISLayers.Description & ": "
                    mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleUpperRightCanvas, False, llGraphicsCanvas, Me.Name.Font, ldHeightOfTitle, ldWidthOfTitle)
                    lfXcoordinate = CSng(ldMaximumWidthOfTitle)
                    lsTextToDraw = "None"
                    mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleUpperRightCanvas, False, llGraphicsCanvas, Me.Name.Font, ldHeightOfTitle, ldWidthOfTitle)
                    lfYcoordinate = CSng(ldHeightOfTitle + ldHeightOfTitleEditBox)
                End If
            Else
                lfXcoordinate = 0
                lsTextToDraw = Me.GISLayers.Description & ": "
                mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleUpperRightCanvas, False, llGraphicsCanvas, Me.Name.Font, ldHeightOfTitle, ldWidthOfTitle)
                lfXcoordinate = CSng(ldMaximumWidthOfTitle)
                lsTextToDraw = "None"
                mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleUpperRightCanvas, False, llGraphicsCanvas, Me.Name.Font, ldHeightOfTitle, ldWidthOfTitle)
                lfYcoordinate = CSng(ldHeightOfTitle + ldHeightOfTitleEditBox)
            End If
        End If

        ' The pen is created once and recoloured for each layer, so it is disposed only after all
        ' rows are drawn.
        llThePen.Dispose()

        lclSADAConstants = Nothing

    End Sub
    ''' <summary>
    ''' Redraws the memo area with Memo.Value split into lines at every carriage return or line
    ''' feed, each line written at x = 0 in the Memo font. The first line starts at y = 5, and each
    ''' following line starts at the y returned by the previous write.
    ''' </summary>
    Public Sub DrawMemoAnnotations()
        Dim lclSADAConstants As New clsSADAConstants
        Dim lfXcoordinate As Single
        Dim lfYcoordinate As Single
        Dim ldWidthOfTitle As Double
        Dim ldHeightOfTitle As Double
        Dim ldHeightOfTitleEditBox As Double
        Dim llGraphicsCanvas As Graphics
        Dim llThePen As New Pen(System.Drawing.Color.Black)
        Dim lclGISInternal As New clsGISInternal
        Dim lsTextToDraw As String
        Dim liLineCount As Integer


        'This sub will first erase the drawing area and then redraw the annotations in the memo area
        ClearAnnotationArea(Me.MemoContentPictureBox, MemoContentCanvas, mMatrixUsedToScaleMemoContent, Me.MemoContentBitMap)


        Call SetAnnotationGraphicsCanvasScaling(Me.MemoContentPictureBox, MemoContentCanvas, mMatrixUsedToScaleMemoContent)

        '*********************************************************************************************************
        '1.  Set up titles, fonts, locations to draw next text line, styles and special text writing constants
        '*********************************************************************************************************
        llGraphicsCanvas = Me.MemoContentCanvas
        On Error Resume Next

        '**************************
        'Set the starting locations
        '**************************
        lfXcoordinate = 0
        lfYcoordinate = 5
        ldHeightOfTitleEditBox = 2

        lfXcoordinate = 0
        liLineCount = 1
        lsTextToDraw = ""
        Dim lsTextToParse As String
        ' Walks Memo.Value one character at a time with the 1-based Mid, building lsTextToDraw
        ' until a break character appears.
        Do While liLineCount <= Me.Memo.Value.Length
            lsTextToParse = Mid(Me.Memo.Value, liLineCount, 1)
            ' CR and LF both trigger a write, so a CR LF pair writes the pending text on the CR
            ' and an empty string on the LF. Example: "ab" CR LF "cd" writes "ab", then "", and
            ' then "cd" after the loop.
            If Asc(lsTextToParse) <> 13 And Asc(lsTextToParse) <> 10 Then
                lsTextToDraw = lsTextToDraw & lsTextToParse
            Else
                mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleMemoContent, False, llGraphicsCanvas, Me.Memo.Font, ldHeightOfTitle, ldWidthOfTitle)
                lsTextToDraw = ""
                lfXcoordinate = 0
                ' The next line starts where the text writer reports the last write ended, so line
                ' spacing follows the Memo font.
                lfYcoordinate = CSng(ldHeightOfTitle)
            End If
            liLineCount = liLineCount + 1
        Loop
        'Write the last line
        If lsTextToDraw.Length > 0 Then
            ' Text after the final break is never flushed inside the loop, so it is written here;
            ' a value that ends in a break has nothing left and skips this call.
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleMemoContent, False, llGraphicsCanvas, Me.Memo.Font, ldHeightOfTitle, ldWidthOfTitle)
        End If
        llThePen.Dispose()
        lclSADAConstants = Nothing
    End Sub


    ''' <summary>
    ''' Entry point for redrawing. A viewer state of 1 draws nothing; any other value redraws each
    ''' of the upper right, lower corner, bottom and memo areas whose picture box is visible,
    ''' independently of the others. abTwoDViewerIsCurrentlyShown is passed on only to the bottom
    ''' area, where it decides whether the scale bar and north arrow appear.
    ''' </summary>
    Public Sub DrawEngineeringAnnotations(ByRef alTwoDimensionalViewerState As Integer, ByRef abTwoDViewerIsCurrentlyShown As Boolean)
        Dim lbAnnotationsAreDisplayed As Boolean
        Select Case alTwoDimensionalViewerState
            Case 1
                lbAnnotationsAreDisplayed = False
            Case Else
                lbAnnotationsAreDisplayed = True
        End Select
        If lbAnnotationsAreDisplayed Then
            If Me.UpperRightPictureBox.Visible Then
                DrawUpperRightAnnotations()
            End If
            If Me.LowercornerPictureBox.Visible Then
                DrawLowerCornerAnnotations()
            End If
            If Me.BottomPicturebox.Visible Then
                DrawBottomAnnotations(abTwoDViewerIsCurrentlyShown)
            End If
            If Me.MemoContentPictureBox.Visible Then
                DrawMemoAnnotations()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Redraws the bottom area in up to four parts placed left to right: a group of PreparedBy,
    ''' Author and PreparedFor rows, a group of ProjectName, Version and UserDate rows, and then,
    ''' when abTwoDViewerIsCurrentlyShown is True, a scale bar and a true north arrow. Each part's
    ''' left edge comes from the widths measured for the parts before it, all in bitmap pixels, with
    ''' a gap unit of 1% of the bitmap height.
    ''' </summary>
    Public Sub DrawBottomAnnotations(ByRef abTwoDViewerIsCurrentlyShown As Boolean)
        Dim lclSADAConstants As New clsSADAConstants
        Dim lfXcoordinate As Single
        Dim lfYcoordinate As Single
        Dim ldWidthOfTitle As Double
        Dim ldHeightOfTitle As Double
        Dim ldTallestTextHeightInPixels As Double
        Dim ldHeightOfTitleEditBox As Double
        Dim llGraphicsCanvas As Graphics
        Dim llThePen As New Pen(System.Drawing.Color.Black)
        Dim lclGISInternal As New clsGISInternal
        Dim lclSolidBrush As New Drawing.SolidBrush(System.Drawing.Color.Black)
        Dim lsTextToDraw As String
        Dim ldStartingYValue As Double
        Dim ldDisplacementForCurrentSecondAnnotationType As Double
        Dim ldMaximumWidthOfTitle As Double
        Dim ldWidthOfTrueNorthArrowDisplay As Double
        Dim ldScaleBarLength As Double
        Dim ldScaleBarHeight As Double
        Dim lptfScaleBarMapLocationA As System.Drawing.PointF
        Dim lptfScaleBarMapLocationB As System.Drawing.PointF
        Dim lptScaleBarLocationA As System.Drawing.Point
        Dim lptScaleBarLocationB As System.Drawing.Point
        Dim ldLocationMapX As Double
        Dim ldLocationMapY As Double

        Dim lMatrixTransformThatWasSpecified As System.Drawing.Drawing2D.Matrix
        Dim lMatrix As System.Drawing.Drawing2D.Matrix
        Dim larrowheadPointsLength As Double
        Dim ldArrowheadTipLength As Double
        Dim lsComposedScaleText As String
        'This sub will first erase the drawing area and then redraw the annotations in the bottom area
        ClearAnnotationArea(Me.BottomPicturebox, BottomAnnotationCanvas, mMatrixUsedToScaleBottomCanvas, BottomBitmap)

        Call SetAnnotationGraphicsCanvasScaling(Me.BottomPicturebox, BottomAnnotationCanvas, mMatrixUsedToScaleBottomCanvas)
        '*********************************************************************************************************
        '1.  Set up titles, fonts, locations to draw next text line, styles and special text writing constants
        '*********************************************************************************************************
        llGraphicsCanvas = Me.BottomAnnotationCanvas
        '**************************
        'Set the starting locations
        '**************************
        On Error Resume Next
        'Determine how long is the longest x'yz description
        DetermineMaximumWidthOfTitleNamesForBottomLegendFirstTrio(ldMaximumWidthOfTitle, Me.BottomAnnotationCanvas)
        lfXcoordinate = 0
        lfYcoordinate = 0


        ' Gap unit for this area. Example: a 100-pixel-high bitmap gives 1 pixel, so the 20-unit
        ' spacing after each group is 20 pixels and the 50-unit spacing around the scale bar is 50
        ' pixels.
        ldHeightOfTitleEditBox = 0.01 * Me.BottomBitmap.Height
        lfXcoordinate = CSng(ldHeightOfTitleEditBox)

        'To be used in the second stages
        ldStartingYValue = 0
        '****************************
        'Add the annotation elements
        '****************************
        If Me.PreparedBy.Show Then
            ' First-group labels start one gap unit in from the left, while values start at the
            ' widest first-group label width measured from x = 0. ldStartingYValue, despite its
            ' name, collects the width of the widest value text in this group.
            lfXcoordinate = CSng(ldHeightOfTitleEditBox)
            lsTextToDraw = Me.PreparedBy.Description & ": "
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleBottomCanvas, False, llGraphicsCanvas, Me.PreparedBy.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfXcoordinate = CSng(ldMaximumWidthOfTitle)
            'Save off the largest height of the annotations
            ldTallestTextHeightInPixels = ldHeightOfTitle
            lsTextToDraw = Me.PreparedBy.Value
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleBottomCanvas, False, llGraphicsCanvas, Me.PreparedBy.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfYcoordinate = CSng(Math.Max(ldTallestTextHeightInPixels, ldHeightOfTitle) + ldHeightOfTitleEditBox)
            'Find out which text is the widest
            ldStartingYValue = Math.Max(ldStartingYValue, mclsTextWritingSupport.WidthOfText(llGraphicsCanvas, lsTextToDraw, Me.PreparedBy.Font))

        End If
        If Me.Author.Show Then
            lfXcoordinate = CSng(ldHeightOfTitleEditBox)
            lsTextToDraw = Me.Author.Description & ": "
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleBottomCanvas, False, llGraphicsCanvas, Me.Author.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfXcoordinate = CSng(ldMaximumWidthOfTitle)
            'Save off the largest height of the annotations
            ldTallestTextHeightInPixels = ldHeightOfTitle
            lsTextToDraw = Me.Author.Value
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleBottomCanvas, False, llGraphicsCanvas, Me.Author.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfYcoordinate = CSng(Math.Max(ldTallestTextHeightInPixels, ldHeightOfTitle) + ldHeightOfTitleEditBox)
            'Find out which text is the widest
            ldStartingYValue = Math.Max(ldStartingYValue, mclsTextWritingSupport.WidthOfText(llGraphicsCanvas, lsTextToDraw, Me.Author.Font))
        End If
        If Me.PreparedFor.Show Then
            lfXcoordinate = CSng(ldHeightOfTitleEditBox)
            lsTextToDraw = Me.PreparedFor.Description & ": "
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleBottomCanvas, False, llGraphicsCanvas, Me.PreparedFor.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfXcoordinate = CSng(ldMaximumWidthOfTitle)
            'Save off the largest height of the annotations
            ldTallestTextHeightInPixels = ldHeightOfTitle
            lsTextToDraw = Me.PreparedFor.Value
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleBottomCanvas, False, llGraphicsCanvas, Me.PreparedFor.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfYcoordinate = CSng(Math.Max(ldTallestTextHeightInPixels, ldHeightOfTitle) + ldHeightOfTitleEditBox)
            'Find out which text is the widest
            ldStartingYValue = Math.Max(ldStartingYValue, mclsTextWritingSupport.WidthOfText(llGraphicsCanvas, lsTextToDraw, Me.PreparedFor.Font))
        End If

        'The second stage will ADD to the first stage.
        ldStartingYValue = ldStartingYValue + ldMaximumWidthOfTitle + 20 * ldHeightOfTitleEditBox

        'Determine how long is the longest x'yz description
        DetermineMaximumWidthOfTitleNamesForBottomLegendSecondTrio(ldMaximumWidthOfTitle, Me.BottomAnnotationCanvas)


        'To be used in the second stages
        ldDisplacementForCurrentSecondAnnotationType = 0
        ' Before this point, the second group's left edge is set to the widest first-group value
        ' plus the widest first-group label plus 20 gap units. Example: a label width of 60, a
        ' widest value of 120 and a gap of 1 give 200, so second-group labels start at 201. The
        ' second group starts again at the top, at y = 0.
        lfYcoordinate = 0
        If Me.ProjectName.Show Then
            lfXcoordinate = CSng(ldStartingYValue + ldHeightOfTitleEditBox)
            lfYcoordinate = 0
            lsTextToDraw = Me.ProjectName.Description & ": "
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleBottomCanvas, False, llGraphicsCanvas, Me.ProjectName.Font, ldHeightOfTitle, ldWidthOfTitle)
            ' Second-group values start at the label x plus the widest second-group label width,
            ' so this column is placed relative to the group, unlike the first group's absolute
            ' value column.
            lfXcoordinate = CSng(lfXcoordinate + ldMaximumWidthOfTitle)
            'Save off the largest height of the annotations
            ldTallestTextHeightInPixels = ldHeightOfTitle
            lsTextToDraw = Me.ProjectName.Value
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleBottomCanvas, False, llGraphicsCanvas, Me.ProjectName.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfYcoordinate = CSng(Math.Max(ldTallestTextHeightInPixels, ldHeightOfTitle) + ldHeightOfTitleEditBox)
            'Find out which text is the widest
            ldDisplacementForCurrentSecondAnnotationType = Math.Max(ldDisplacementForCurrentSecondAnnotationType, mclsTextWritingSupport.WidthOfText(llGraphicsCanvas, lsTextToDraw, Me.ProjectName.Font))
        End If
        If Me.Version.Show Then
            lfXcoordinate = CSng(ldStartingYValue + ldHeightOfTitleEditBox)
            lsTextToDraw = Me.Version.Description & ": "
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleBottomCanvas, False, llGraphicsCanvas, Me.Version.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfXcoordinate = CSng(lfXcoordinate + ldMaximumWidthOfTitle)
            'Save off the largest height of the annotations
            ldTallestTextHeightInPixels = ldHeightOfTitle
            lsTextToDraw = Me.Version.Value
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleBottomCanvas, False, llGraphicsCanvas, Me.Version.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfYcoordinate = CSng(Math.Max(ldTallestTextHeightInPixels, ldHeightOfTitle) + ldHeightOfTitleEditBox)
            'Find out which text is the widest
            ldDisplacementForCurrentSecondAnnotationType = Math.Max(ldDisplacementForCurrentSecondAnnotationType, mclsTextWritingSupport.WidthOfText(llGraphicsCanvas, lsTextToDraw, Me.Version.Font))
        End If

        If Me.UserDate.Show Then
            lfXcoordinate = CSng(ldStartingYValue + ldHeightOfTitleEditBox)
            lsTextToDraw = Me.UserDate.Description & ": "
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleBottomCanvas, False, llGraphicsCanvas, Me.UserDate.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfXcoordinate = CSng(lfXcoordinate + ldMaximumWidthOfTitle)
            'Save off the largest height of the annotations
            ldTallestTextHeightInPixels = ldHeightOfTitle
            lsTextToDraw = Me.UserDate.Value
            mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleBottomCanvas, False, llGraphicsCanvas, Me.UserDate.Font, ldHeightOfTitle, ldWidthOfTitle)
            lfYcoordinate = CSng(Math.Max(ldTallestTextHeightInPixels, ldHeightOfTitle) + ldHeightOfTitleEditBox)
            'Find out which text is the widest
            ldDisplacementForCurrentSecondAnnotationType = Math.Max(ldDisplacementForCurrentSecondAnnotationType, mclsTextWritingSupport.WidthOfText(llGraphicsCanvas, lsTextToDraw, Me.UserDate.Font))
        End If

        ' The second group's width is its widest value plus its widest label plus 20 gap units.
        ' Adding it to the first offset gives the x after both groups, which is kept in
        ' ldWidthOfTrueNorthArrowDisplay for the scale bar and the arrow.
        ldDisplacementForCurrentSecondAnnotationType = ldDisplacementForCurrentSecondAnnotationType + ldMaximumWidthOfTitle + 20 * ldHeightOfTitleEditBox
        'Save this value for the draw of the scale bar and the true north
        ldWidthOfTrueNorthArrowDisplay = ldStartingYValue + ldDisplacementForCurrentSecondAnnotationType

        'Draw the scale bar only of the SADA viewer is not zoomed out to the browse level
        If abTwoDViewerIsCurrentlyShown = True Then
            '************************************************************************************************************************
            'Draw the scale bar next to the first AND second stage of annotations only if it is setup to be drawn and shown.
            '************************************************************************************************************************
            If Me.ScaleValue.Show Then
                'Add some more sprace before drawing the scale bar
                ldWidthOfTrueNorthArrowDisplay = ldWidthOfTrueNorthArrowDisplay + 50 * ldHeightOfTitleEditBox
                ' The same 3-pixel pen draws the scale bar here and the north arrow shaft later.
                llThePen.Width = 3
                lptfScaleBarMapLocationA.X = 0
                lptfScaleBarMapLocationA.Y = 0
                ' The bar stands for ScaleValue map units. The map points (0, 0) and (ScaleValue,
                ' 0) are converted to graphics-box points through TheMap, and the distance between
                ' them becomes the bar length in pixels, so the bar's pixel length depends on
                ' TheMap's current conversion.
                lptfScaleBarMapLocationB.X = CSng(Me.ScaleValue.Value)
                lptfScaleBarMapLocationB.Y = 0
                modGlobalVariables.TheMap.ConvertMapXYCoordinatesToGraphicsBoxCoordinatesA(lptfScaleBarMapLocationA, lptScaleBarLocationA)
                modGlobalVariables.TheMap.ConvertMapXYCoordinatesToGraphicsBoxCoordinatesA(lptfScaleBarMapLocationB, lptScaleBarLocationB)
                ldScaleBarLength = modMath.DistanceBetweenTwoPoints(lptScaleBarLocationA.X, lptScaleBarLocationA.Y, lptScaleBarLocationB.X, lptScaleBarLocationB.Y)
                '***************************************************************
                'Draw a two-segment scale bar.  Similar to the one from Adobe.
                '***************************************************************
                lfYcoordinate = CSng(0.4 * Me.BottomBitmap.Height)
                ' The bar baseline sits at 40% of the bitmap height, and the end ticks span 30% of
                ' it. Example: a 100-pixel bitmap gives y = 40 and end ticks from 25 to 55; the
                ' middle tick spans two thirds of that height (30 to 50) and the quarter ticks
                ' half of it (32.5 to 47.5).
                ldScaleBarHeight = 0.3 * Me.BottomBitmap.Height
                lfXcoordinate = CSng(ldWidthOfTrueNorthArrowDisplay)
                ' Drawn on BottomAnnotationCanvas, the same Graphics object as llGraphicsCanvas,
                ' while it still has the identity transform set by the reset.
                Me.BottomAnnotationCanvas.DrawLine(llThePen, lfXcoordinate, lfYcoordinate, CSng(lfXcoordinate + ldScaleBarLength), lfYcoordinate)
                Me.BottomAnnotationCanvas.DrawLine(llThePen, lfXcoordinate, CSng(lfYcoordinate - ldScaleBarHeight / 2), lfXcoordinate, CSng(lfYcoordinate + ldScaleBarHeight / 2))
                Me.BottomAnnotationCanvas.DrawLine(llThePen, CSng(lfXcoordinate + ldScaleBarLength), CSng(lfYcoordinate - ldScaleBarHeight / 2), CSng(lfXcoordinate + ldScaleBarLength), CSng(lfYcoordinate + ldScaleBarHeight / 2))
                Me.BottomAnnotationCanvas.DrawLine(llThePen, CSng(lfXcoordinate + ldScaleBarLength / 2), CSng(lfYcoordinate - ldScaleBarHeight / 3), CSng(lfXcoordinate + ldScaleBarLength / 2), CSng(lfYcoordinate + ldScaleBarHeight / 3))
                Me.BottomAnnotationCanvas.DrawLine(llThePen, CSng(lfXcoordinate + ldScaleBarLength / 4), CSng(lfYcoordinate - ldScaleBarHeight / 4), CSng(lfXcoordinate + ldScaleBarLength / 4), CSng(lfYcoordinate + ldScaleBarHeight / 4))
                Me.BottomAnnotationCanvas.DrawLine(llThePen, CSng(lfXcoordinate + ldScaleBarLength * 0.75), CSng(lfYcoordinate - ldScaleBarHeight / 4), CSng(lfXcoordinate + ldScaleBarLength * 0.75), CSng(lfYcoordinate + ldScaleBarHeight / 4))
                ' ldLocationMapX holds the bar's midpoint x and ldLocationMapY holds the caption's
                ' width, which together centre the caption over the bar.
                ldLocationMapX = lfXcoordinate + ldScaleBarLength / 2
                ' Units are appended only when the SpatialUnits element is shown, giving for
                ' example "100 ft" rather than "100".
                If Me.SpatialUnits.Show Then
                    lsComposedScaleText = Me.ScaleValue.Value & " " & Me.SpatialUnits.Value
                Else
                    lsComposedScaleText = Me.ScaleValue.Value
                End If
                ldLocationMapY = mclsTextWritingSupport.WidthOfText(Me.BottomAnnotationCanvas, lsComposedScaleText, Me.ScaleValue.Font)
                lfXcoordinate = CSng(ldLocationMapX - ldLocationMapY / 2)
                ' The caption's y starts at the top of the end ticks and moves down five gap
                ' units.
                lfYcoordinate = CSng(lfYcoordinate - ldScaleBarHeight / 2 + 5 * ldHeightOfTitleEditBox)
                mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsComposedScaleText, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleBottomCanvas, False, llGraphicsCanvas, Me.ScaleValue.Font, ldHeightOfTitle, ldWidthOfTitle)
                'Increase the starting distance of the True North arrow
                ldWidthOfTrueNorthArrowDisplay = Math.Max(ldLocationMapX + ldLocationMapY / 2, ldWidthOfTrueNorthArrowDisplay + ldScaleBarLength)
                ' The arrow then starts 50 gap units past whichever reaches further right, the
                ' caption's right edge or the bar's end.
                ldWidthOfTrueNorthArrowDisplay = ldWidthOfTrueNorthArrowDisplay + 50 * ldHeightOfTitleEditBox
            End If
            ' Draws the arrow in a local frame centred on the arrow: the canvas transform becomes
            ' the area matrix combined with a translation to the centre, followed by a rotation of
            ' TrueNorthText.Value degrees about that centre. The arrow length is 70% of the bitmap
            ' height, and its centre sits half a length to the right of the running x, at mid
            ' height.
            If Me.TrueNorthText.Show Then
                larrowheadPointsLength = 0.7 * Me.BottomBitmap.Height
                lfYcoordinate = CSng(Me.BottomBitmap.Height / 2)
                lfXcoordinate = CSng(ldWidthOfTrueNorthArrowDisplay + larrowheadPointsLength / 2)
                ' The translation moves the local origin to the arrow centre at (lfXcoordinate,
                ' lfYcoordinate).
                lMatrixTransformThatWasSpecified = New System.Drawing.Drawing2D.Matrix(1, 0, 0, 1, lfXcoordinate, lfYcoordinate)
                lMatrix = Me.mMatrixUsedToScaleBottomCanvas.Clone
                ' Multiply prepends by default, and RotateTransform also prepends, so points are
                ' rotated first and then moved to the centre; the arrow therefore turns about its
                ' own centre.
                lMatrix.Multiply(lMatrixTransformThatWasSpecified)
                Me.BottomAnnotationCanvas.Transform = lMatrix
                ' The angle is in degrees; for example, 90 turns the upward arrow to point right.
                Me.BottomAnnotationCanvas.RotateTransform(CSng(Me.TrueNorthText.Value))
                'Draw the single line for the True North Arrow
                llGraphicsCanvas.DrawLine(llThePen, 0, CSng(-larrowheadPointsLength / 2), 0, CSng(larrowheadPointsLength / 2))
                'Draw the pointer part of the arrow
                Dim larrowheadPoints(3) As System.Drawing.PointF
                ldArrowheadTipLength = -larrowheadPointsLength / 2
                larrowheadPoints(0).X = 0
                larrowheadPoints(0).Y = CSng(ldArrowheadTipLength)
                larrowheadPoints(1).X = CSng(-0.5 * ldArrowheadTipLength)
                larrowheadPoints(1).Y = CSng(ldArrowheadTipLength * 0.4)
                larrowheadPoints(2).X = 0
                larrowheadPoints(2).Y = CSng(ldArrowheadTipLength * 0.7)
                larrowheadPoints(3).X = CSng(0.5 * ldArrowheadTipLength)
                larrowheadPoints(3).Y = CSng(ldArrowheadTipLength * 0.4)
                llGraphicsCanvas.FillPolygon(lclSolidBrush, larrowheadPoints)
                ' Restoring the area matrix removes the rotation and translation, so the "N" and
                ' any later drawing on this canvas are not rotated.
                Me.BottomAnnotationCanvas.Transform = mMatrixUsedToScaleBottomCanvas
                lsTextToDraw = "N"
                ' The "N" is placed to the right of the arrow's full length plus two gap units,
                ' and one text height above the middle of the bitmap.
                lfXcoordinate = CSng(ldWidthOfTrueNorthArrowDisplay + larrowheadPointsLength + 2 * ldHeightOfTitleEditBox)
                lfYcoordinate = CSng(Me.BottomBitmap.Height / 2)
                lfYcoordinate = CSng(lfYcoordinate - mclsTextWritingSupport.HeightOfText(Me.BottomAnnotationCanvas, lsTextToDraw, Me.TrueNorthText.Font))
                mclsTextWritingSupport.WriteSomeTextAtTheCurrentXandY(lsTextToDraw, lfXcoordinate, lfYcoordinate, Me.mMatrixUsedToScaleBottomCanvas, False, Me.BottomAnnotationCanvas, Me.TrueNorthText.Font, ldHeightOfTitle, ldWidthOfTitle)
            End If
        End If
        llThePen.Dispose()
        lclSolidBrush.Dispose()
        lclSADAConstants = Nothing

    End Sub
    ''' <summary>
    ''' Redraws the lower corner area as a logo image. After clearing, a new LowerCornerBitmap is
    ''' built from NotesBitmap according to LogoImageFitOption and set as the picture box image in
    ''' Normal size mode; no text is drawn in this area.
    ''' </summary>
    Public Sub DrawLowerCornerAnnotations()
        Dim lclSADAConstants As New clsSADAConstants
        Dim lclGISInternal As New clsGISInternal

        'This sub will first erase the drawing area and then redraw the annotations in the lower corner area
        ClearAnnotationArea(Me.LowercornerPictureBox, LowerCornerCanvas, mMatrixUsedToScaleLowerCorner, LowerCornerBitmap)
        'Draw a LOGO.

        If Not Me.NotesBitmap Is Nothing Then
            Select Case Me.LogoImageFitOption
                Case clsGraphicalConstants.PictureBox_StretchImage
                    ' Stretch scales the logo to exactly the picture box size.
                    LowerCornerBitmap = New Drawing.Bitmap(Me.NotesBitmap, Me.LowercornerPictureBox.Width, Me.LowercornerPictureBox.Height)
                Case clsGraphicalConstants.Picturebox_NormalImage
                    ' Normal copies the logo at its own size.
                    LowerCornerBitmap = New Drawing.Bitmap(Me.NotesBitmap, Me.NotesBitmap.Width, Me.NotesBitmap.Height)
                Case clsGraphicalConstants.PictureBox_CenterImage
                    Dim lLowerCornerBitmap As Drawing.Bitmap
                    Dim lClippedLowerCornerGraphics As Drawing.Graphics
                    ' Center makes a bitmap at least as large as both the box and the logo, clips
                    ' drawing to the box size and draws the logo with its centre at the box
                    ' centre. Example: a 100x50 box with a 40x20 logo draws at (30, 15); a 200x100
                    ' logo draws at (-50, -25), so only its middle 100x50 part falls inside the
                    ' clip.
                    lLowerCornerBitmap = New Drawing.Bitmap(Math.Max(Me.LowercornerPictureBox.Width, Me.NotesBitmap.Width), Math.Max(Me.LowercornerPictureBox.Height, Me.NotesBitmap.Height))
                    lClippedLowerCornerGraphics = Drawing.Graphics.FromImage(lLowerCornerBitmap)
                    Dim lClippingRectangle As New Drawing.Rectangle
                    lClippingRectangle.X = 0
                    lClippingRectangle.Width = Me.LowercornerPictureBox.Width
                    lClippingRectangle.Y = 0
                    lClippingRectangle.Height = Me.LowercornerPictureBox.Height
                    Dim lClippingRegion As New Drawing.Region(lClippingRectangle)
                    lClippedLowerCornerGraphics.Clip = lClippingRegion
                    'The image is centered in the picture box area.
                    lClippedLowerCornerGraphics.DrawImage(Me.NotesBitmap, CInt(Me.LowercornerPictureBox.Width / 2 - Me.NotesBitmap.Width / 2), CInt(Me.LowercornerPictureBox.Height / 2 - Me.NotesBitmap.Height / 2))
                    lClippedLowerCornerGraphics.Dispose()
                    lClippingRegion.Dispose()
                    ' Each fit option replaces LowerCornerBitmap, so this field no longer refers
                    ' to the bitmap that was cleared above.
                    LowerCornerBitmap = lLowerCornerBitmap
            End Select
        End If

        Me.LowercornerPictureBox.SizeMode = PictureBoxSizeMode.Normal
        'NOTE: THE NORMAL SIZEMODE SEEMS TO BEHAVE THE SAME WAY AS THE AUTOSIZE SIZEMODE (as long as the frame box has a border style of ZERO and is set to be large enough)
        Me.LowercornerPictureBox.Image = Me.LowerCornerBitmap
        On Error Resume Next
        lclSADAConstants = Nothing
    End Sub
    ''' <summary>
    ''' Clears one area: resets its matrix and canvas to identity, fills a white rectangle the size
    ''' of aAnnotationBitMap starting at (0, 0), and assigns that bitmap as the picture box image.
    ''' Every draw routine calls this first, so each redraw starts from white.
    ''' </summary>
    Public Sub ClearAnnotationArea(ByRef apbxPictureBox As PictureBox, ByRef aGraphicsCanvas As Graphics, ByRef aMatrixInUse As System.Drawing.Drawing2D.Matrix, ByRef aAnnotationBitMap As Bitmap)
        SetAnnotationGraphicsCanvasScaling(apbxPictureBox, aGraphicsCanvas, aMatrixInUse)
        Dim llSolidBrush As New Drawing.SolidBrush(System.Drawing.Color.White)
        aGraphicsCanvas.FillRectangle(llSolidBrush, 0, 0, aAnnotationBitMap.Width, aAnnotationBitMap.Height)
        llSolidBrush.Dispose()
        ' Assigning the image here makes the box show this bitmap even if the drawing that follows
        ' stops early.
        apbxPictureBox.Image = aAnnotationBitMap
    End Sub
    Public ReadOnly Property SpatialUnits() As clsAnnotationElements
        Get
            SpatialUnits = mcolAnnotationElements(msAnnotationKeys(mclSpatialUnits))
        End Get
    End Property
    Public ReadOnly Property Title() As clsAnnotationElements
        Get
            Title = mcolAnnotationElements(msAnnotationKeys(mclTitle))
        End Get
    End Property
    Public ReadOnly Property TrueNorthText() As clsAnnotationElements
        Get
            TrueNorthText = mcolAnnotationElements(msAnnotationKeys(mclTrueNorth))
        End Get
    End Property
    ''' <summary>
    ''' Fills asKeys with the key strings in index order. The array is re-created with upper bound
    ''' mclNumberOfKeys and index 0 stays Nothing, so callers loop from 1 to UBound.
    ''' </summary>
    Public Sub ReturnAllAnnotationKeys(ByRef asKeys() As String)

        ReDim asKeys(mclNumberOfKeys)
        For liIndex As Integer = 1 To mclNumberOfKeys
            asKeys(liIndex) = msAnnotationKeys(liIndex)
        Next liIndex

    End Sub
    ''' <summary>
    ''' Looks up an element by its key string, such as "Prepared by"; the table routines use it to
    ''' pair each stored row with its element.
    ''' </summary>
    Public Function ReturnAnnotationElementByKey(ByRef asKey As String) As clsAnnotationElements
        ReturnAnnotationElementByKey = Me.mcolAnnotationElements(asKey)
    End Function

    ''' <summary>
    ''' Builds the key table and one element per key, then applies defaults. It runs from New, so
    ''' every instance has all mclNumberOfKeys elements before anything is read from a database.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        Dim liIndex As Integer

        mcolAnnotationElements = New colAnnotationElements

        'ReDim lasKeys was supposed to be ONE (1) value lower but added special entry in index zero (0) to be the chosen option
        ReDim msAnnotationKeys(mclNumberOfKeys)
        mclsHeadingFont = New clsFont

        '****************************************************************************************************************
        'Be careful when modifying the keys since they will individually identify each annotation element in the viewer.
        'These names below are the database keys that will be applied to store, retrieve and describe the elements.
        '****************************************************************************************************************
        'Set up the string values that will be used as the annotation names.  These annotation names will be used to set up the key
        'names and the user inteface.
        msAnnotationKeys(mclPreparedBy) = "Prepared by"
        ' These key strings are also the Key column values in Engineering Annotations, and
        ' ReadEngineeringAnnotations matches stored rows by them. Renaming one means older rows
        ' for that element no longer match, and the element keeps its defaults.
        msAnnotationKeys(mclPreparedFor) = "Prepared for"
        msAnnotationKeys(mclProjectName) = "Project name"
        msAnnotationKeys(mclGISLayers) = "Layers"
        msAnnotationKeys(mclLegend) = "Legend"
        msAnnotationKeys(mclName) = "Name"
        msAnnotationKeys(mclPictureType) = "Type"
        'End numbered elements section of annnotation element.
        msAnnotationKeys(mclSpatialScale) = "Scale"
        msAnnotationKeys(mclTitle) = "Title"
        msAnnotationKeys(mclTrueNorth) = "True North"
        msAnnotationKeys(mclSpatialUnits) = "Units"
        msAnnotationKeys(mclAllHeaders) = "All headers"
        'These five elements are the lettered or Text Only options. They cannot be altered by the user.
        msAnnotationKeys(mclNotes) = "Notes"
        msAnnotationKeys(mclMemo) = "Memo"
        msAnnotationKeys(mclAuthor) = "Author"
        msAnnotationKeys(mclUserDate) = "Date"
        msAnnotationKeys(mclVersion) = "Version"

        '***********************************************************************************************
        'Set up a collection variable and initialize the visibility, font, value and description values
        '***********************************************************************************************
        For liIndex = 1 To mclNumberOfKeys
            ' Adds one element per key in index order, passing the key string twice, then True and
            ' "NA".
            mcolAnnotationElements.Add(msAnnotationKeys(liIndex), msAnnotationKeys(liIndex), True, "NA")
        Next liIndex

        ' Scale, True North and Units then have their Value set to an empty string, overwriting
        ' whatever Add set; ConstructEngineeringAnnotations saves an empty value as "0".
        mcolAnnotationElements(msAnnotationKeys(mclSpatialScale)).Value = ""
        mcolAnnotationElements(msAnnotationKeys(mclTrueNorth)).Value = ""
        mcolAnnotationElements(msAnnotationKeys(mclSpatialUnits)).Value = ""

        ' Default layout percentages, which ReadEngineeringAnnotationsII overwrites when the
        ' stored row exists.
        mdPercentHeightOfHorizontalLegend = 15
        mdPercentWidthOfVerticalLegend = 15
        Me.PercentHeightOfUpperRightLegend = 25
        Me.PercentHeightMemoLabel = 50

        ' All headers, Title, True North and Scale are bold, and Title is size 10; other font
        ' settings stay as the elements were created by Add.
        mcolAnnotationElements(msAnnotationKeys(mclAllHeaders)).Font.Style = System.Drawing.FontStyle.Bold
        mcolAnnotationElements(msAnnotationKeys(mclTitle)).Font.Style = System.Drawing.FontStyle.Bold
        mcolAnnotationElements(msAnnotationKeys(mclTitle)).Font.Size = 10
        mcolAnnotationElements(msAnnotationKeys(mclTrueNorth)).Font.Style = System.Drawing.FontStyle.Bold
        mcolAnnotationElements(msAnnotationKeys(mclSpatialScale)).Font.Style = System.Drawing.FontStyle.Bold
        Me.AnnotationOption = clsGraphicalConstants.EngineeringAnnotations_UseAll
        Me.LogoImageFitOption = clsGraphicalConstants.PictureBox_StretchImage
    End Sub
    ''' <summary>
    ''' Loads the single settings row, TableIndexer 1, from Engineering Annotations II. If the table
    ''' cannot be opened, an empty one is created and the method returns, leaving every setting at
    ''' its current value; a missing row leaves them unchanged as well. Because Resume Next stays in
    ''' force, a column that fails to convert leaves its property unchanged, and reading moves on.
    ''' </summary>
    Public Sub ReadEngineeringAnnotationsII(ByRef aWorkingBase As DAO.Database)
        'Find out if the table is in the SADA file so that we don't get an error by
        'running the openrecordset investigation more than once (as it did above)
        Dim lrsEngineeringAnnotationsII As DAO.Recordset
        On Error Resume Next
        lrsEngineeringAnnotationsII = aWorkingBase.OpenRecordset("Engineering Annotations II")
        'Engineering annotations was never called or the file is obsolete.
        If Err.Number > 0 Then
            Call ConstructEngineeringAnnotationsII(aWorkingBase)
            Exit Sub
        End If

        lrsEngineeringAnnotationsII.Index = "TableIndexer"
        ' Seek uses the TableIndexer index, which needs a table-type recordset; that is the
        ' default when OpenRecordset is given a local table name.
        lrsEngineeringAnnotationsII.Seek("=", 1)

        'just in case the record is not there, the defaults will remain
        If Not lrsEngineeringAnnotationsII.NoMatch Then
            lrsEngineeringAnnotationsII.MoveFirst()

            LogoImageFitOption = CInt(lrsEngineeringAnnotationsII.Fields("LOGOImageFitOption").Value)
            With (lrsEngineeringAnnotationsII)
                ' The logo is extracted only when the flag says one was saved; otherwise
                ' NotesBitmap keeps its current value.
                If CBool(.Fields("ThereIsALOGOImage").Value) Then
                    Call Me.RetrieveLOGOImageFromEngineeringAnnotationsII(Me.NotesBitmap, aWorkingBase)
                End If

                Me.ViewerHeight = CInt(.Fields("Viewer Height").Value)
                Me.ViewerWidth = CInt(.Fields("Viewer Width").Value)

                Me.PercentHeightOfUpperRightLegend = CDbl(.Fields("PercentHeightUpperRight").Value)
                Me.PercentHeightOfHorizontalLegend = CDbl(.Fields("PercentHeightHorizontal").Value)
                Me.PercentWidthOfVerticalLegend = CDbl(.Fields("PercentWidthVertical").Value)
                Me.PercentHeightMemoLabel = CDbl(.Fields("MemoHeightField").Value)
                Me.AnnotationOption = CInt(.Fields("Annotation Option").Value)
            End With
        End If
        lrsEngineeringAnnotationsII.Close()

    End Sub
    ''' <summary>
    ''' Rewrites the Engineering Annotations table from the current elements. It drops any existing
    ''' table, creates the ten-column schema with a primary, unique TableIndexer index, and then
    ''' adds one row per key with TableIndexer equal to that key's index. Because of the drop, each
    ''' save replaces all stored rows rather than updating them.
    ''' </summary>
    Public Sub ConstructEngineeringAnnotations(ByRef aWorkingBase As DAO.Database)
        Dim llEngineeringAnnotations As DAO.TableDef
        Dim llField As DAO.Field
        Dim llIndex As DAO.Index
        Dim llAnnotationsRecordset As DAO.Recordset
        Dim liIndex As Integer
        Dim lsAnnotationKeys() As String
        Dim lclSADAAnnotationElement As clsAnnotationElements

        'Delete the table in case it is already in the file since the following will create 
        'an overhead in the file if it is already there (NOTE:  That is a BAD thing).
        On Error Resume Next
        ' Delete fails when the table does not exist, and Resume Next ignores that. The On Error
        ' GoTo 0 that follows makes any later schema or write error raise to the caller.
        aWorkingBase.TableDefs.Delete("Engineering Annotations")
        On Error GoTo 0
        llEngineeringAnnotations = aWorkingBase.CreateTableDef("Engineering Annotations")

        llField = llEngineeringAnnotations.CreateField("Key", DAO.DataTypeEnum.dbText)
        llField.AllowZeroLength = True
        llEngineeringAnnotations.Fields.Append(llField)

        llField = llEngineeringAnnotations.CreateField("Description", DAO.DataTypeEnum.dbText)
        llField.AllowZeroLength = True
        llEngineeringAnnotations.Fields.Append(llField)

        llField = llEngineeringAnnotations.CreateField("Show", DAO.DataTypeEnum.dbBoolean)
        llEngineeringAnnotations.Fields.Append(llField)

        llField = llEngineeringAnnotations.CreateField("Value", DAO.DataTypeEnum.dbMemo)
        llField.AllowZeroLength = True
        llEngineeringAnnotations.Fields.Append(llField)

        llField = llEngineeringAnnotations.CreateField("Font Style", DAO.DataTypeEnum.dbLong)
        llEngineeringAnnotations.Fields.Append(llField)

        llField = llEngineeringAnnotations.CreateField("Font Underline", DAO.DataTypeEnum.dbBoolean)
        llEngineeringAnnotations.Fields.Append(llField)

        llField = llEngineeringAnnotations.CreateField("Font Strikeout", DAO.DataTypeEnum.dbBoolean)
        llEngineeringAnnotations.Fields.Append(llField)

        llField = llEngineeringAnnotations.CreateField("Font Name", DAO.DataTypeEnum.dbText)
        llField.AllowZeroLength = True
        llEngineeringAnnotations.Fields.Append(llField)

        llField = llEngineeringAnnotations.CreateField("Font Size", DAO.DataTypeEnum.dbLong)
        llEngineeringAnnotations.Fields.Append(llField)

        llField = llEngineeringAnnotations.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        llEngineeringAnnotations.Fields.Append(llField)

        ' TableIndexer holds the key index 1 to mclNumberOfKeys, and this primary, unique index
        ' rejects a second row with the same number.
        llIndex = llEngineeringAnnotations.CreateIndex("TableIndexer")
        llIndex.Primary = True
        llIndex.Unique = True
        llField = llEngineeringAnnotations.CreateField("TableIndexer")
        llIndex.Fields.Append(llField)
        llEngineeringAnnotations.Indexes.Append(llIndex)
        aWorkingBase.TableDefs.Append(llEngineeringAnnotations)

        '**************************************************
        'Insert the newly constructed element in the table
        '**************************************************
        'FIRST - Write out the elements
        Call ReturnAllAnnotationKeys(lsAnnotationKeys)
        llAnnotationsRecordset = aWorkingBase.OpenRecordset("Engineering Annotations")
        llAnnotationsRecordset.Index = "TableIndexer"

        For liIndex = 1 To UBound(lsAnnotationKeys)
            lclSADAAnnotationElement = ReturnAnnotationElementByKey(lsAnnotationKeys(liIndex))
            llAnnotationsRecordset.AddNew()
            llAnnotationsRecordset.Fields("TableIndexer").Value = liIndex
            llAnnotationsRecordset.Fields("Key").Value = lclSADAAnnotationElement.Key
            llAnnotationsRecordset.Fields("Description").Value = lclSADAAnnotationElement.Description
            llAnnotationsRecordset.Fields("Show").Value = lclSADAAnnotationElement.Show
            ' A Nothing or empty value is stored as "0", so such an element reads back with Value
            ' "0" rather than empty.
            If lclSADAAnnotationElement.Value Is Nothing Then
                llAnnotationsRecordset.Fields("Value").Value = "0"
            Else
                If lclSADAAnnotationElement.Value = "" Then
                    llAnnotationsRecordset.Fields("Value").Value = "0"
                Else
                    llAnnotationsRecordset.Fields("Value").Value = lclSADAAnnotationElement.Value
                End If
            End If
            ' Font settings are stored per element in separate columns; ReadEngineeringAnnotations
            ' converts Style and Size back with CInt.
            llAnnotationsRecordset.Fields("Font Style").Value = lclSADAAnnotationElement.Font.Style
            llAnnotationsRecordset.Fields("Font Underline").Value = lclSADAAnnotationElement.Font.Underline
            llAnnotationsRecordset.Fields("Font Strikeout").Value = lclSADAAnnotationElement.Font.StrikeOut
            llAnnotationsRecordset.Fields("Font Name").Value = lclSADAAnnotationElement.Font.Name
            llAnnotationsRecordset.Fields("Font Size").Value = lclSADAAnnotationElement.Font.Size
            llAnnotationsRecordset.Update(DAO.UpdateCriteriaEnum.dbUpdateRegular, False)
        Next liIndex
        llAnnotationsRecordset.Close()

    End Sub
    ''' <summary>
    ''' Loads element settings from Engineering Annotations, matching rows to elements by the Key
    ''' column. Elements without a matching row keep their current settings, and if the table is
    ''' missing the method returns with nothing changed.
    ''' </summary>
    Public Sub ReadEngineeringAnnotations(ByRef aWorkingBase As DAO.Database)
        Dim liIndex As Integer
        Dim lclSADAAnnotationElement As clsAnnotationElements
        Dim lsAnnotationKeys() As String
        Dim llAnnotationsRecordset As DAO.Recordset


        Call ReturnAllAnnotationKeys(lsAnnotationKeys)

        On Error Resume Next
        ' Opened as a dynaset because FindFirst, used below, works on dynaset recordsets.
        llAnnotationsRecordset = aWorkingBase.OpenRecordset("Engineering Annotations", DAO.RecordsetTypeEnum.dbOpenDynaset)

        ' Only error 3078 returns early here. On Error GoTo 0 follows, so errors while reading
        ' rows raise to the caller.
        If Err.Number = 3078 Then
            'Nothing really important will be done if the table is not in the file
            Exit Sub
        End If
        On Error GoTo 0
        'Investigate each element one by one.  Elements will be injected into this file in a one-by-one basis.
        For liIndex = 1 To UBound(lsAnnotationKeys)

            lclSADAAnnotationElement = ReturnAnnotationElementByKey(lsAnnotationKeys(liIndex))

            ' Single quotes inside a key are doubled so the criteria string stays valid; for
            ' "Prepared by" the criteria is Key = 'Prepared by'.
            llAnnotationsRecordset.FindFirst("Key = '" & Replace(lsAnnotationKeys(liIndex), "'", "''") & "'")

            ' On a match, every stored column overwrites the element, including Description, so a
            ' description that was edited and saved earlier is what the draw routines show.
            If Not llAnnotationsRecordset.NoMatch Then
                lclSADAAnnotationElement.Description = CStr(llAnnotationsRecordset.Fields("Description").Value)
                lclSADAAnnotationElement.Show = CBool(llAnnotationsRecordset.Fields("Show").Value)
                lclSADAAnnotationElement.Value = CStr(llAnnotationsRecordset.Fields("Value").Value)
                lclSADAAnnotationElement.Font.Style = CInt(llAnnotationsRecordset.Fields("Font Style").Value)
                lclSADAAnnotationElement.Font.Underline = CBool(llAnnotationsRecordset.Fields("Font Underline").Value)
                lclSADAAnnotationElement.Font.StrikeOut = CBool(llAnnotationsRecordset.Fields("Font Strikeout").Value)
                lclSADAAnnotationElement.Font.Name = CStr(llAnnotationsRecordset.Fields("Font Name").Value)
                lclSADAAnnotationElement.Font.Size = CInt(llAnnotationsRecordset.Fields("Font Size").Value)
            End If

        Next liIndex
        llAnnotationsRecordset.Close()

    End Sub

    ''' <summary>
    ''' Creates an empty Engineering Annotations II table with the settings columns, a LOGOBitmap
    ''' long binary column and a primary, unique TableIndexer index. No row is added, so
    ''' UpdateEngineeringAnnotationsII adds the TableIndexer 1 row on the first save.
    ''' </summary>
    Public Sub ConstructEngineeringAnnotationsII(ByRef aWorkingBase As DAO.Database)
        Dim llEngineeringAnnotationsII As DAO.TableDef
        Dim llField As DAO.Field
        Dim llIndex As DAO.Index


        'Delete the table in case it is already in the file since the following will create 
        'an overhead in the file if it is already there (NOTE:  That is a BAD thing).
        On Error Resume Next
        ' Any existing table, including its logo, is dropped first; if there is no table, the
        ' error is ignored under Resume Next.
        aWorkingBase.TableDefs.Delete("Engineering Annotations II")
        On Error GoTo 0
        llEngineeringAnnotationsII = aWorkingBase.CreateTableDef("Engineering Annotations II")


        llField = llEngineeringAnnotationsII.CreateField("LOGOImageFitOption", DAO.DataTypeEnum.dbLong)
        llEngineeringAnnotationsII.Fields.Append(llField)

        llField = llEngineeringAnnotationsII.CreateField("ThereIsALOGOImage", DAO.DataTypeEnum.dbBoolean)
        llEngineeringAnnotationsII.Fields.Append(llField)

        llField = llEngineeringAnnotationsII.CreateField("LOGOBitmap", DAO.DataTypeEnum.dbLongBinary)
        llEngineeringAnnotationsII.Fields.Append(llField)

        llField = llEngineeringAnnotationsII.CreateField("Viewer Height", DAO.DataTypeEnum.dbLong)
        llEngineeringAnnotationsII.Fields.Append(llField)

        llField = llEngineeringAnnotationsII.CreateField("Viewer Width", DAO.DataTypeEnum.dbLong)
        llEngineeringAnnotationsII.Fields.Append(llField)

        llField = llEngineeringAnnotationsII.CreateField("PercentHeightUpperRight", DAO.DataTypeEnum.dbDouble)
        llEngineeringAnnotationsII.Fields.Append(llField)

        llField = llEngineeringAnnotationsII.CreateField("PercentHeightHorizontal", DAO.DataTypeEnum.dbDouble)
        llEngineeringAnnotationsII.Fields.Append(llField)

        llField = llEngineeringAnnotationsII.CreateField("PercentWidthVertical", DAO.DataTypeEnum.dbDouble)
        llEngineeringAnnotationsII.Fields.Append(llField)

        llField = llEngineeringAnnotationsII.CreateField("MemoHeightField", DAO.DataTypeEnum.dbDouble)
        llEngineeringAnnotationsII.Fields.Append(llField)

        llField = llEngineeringAnnotationsII.CreateField("Annotation Option", DAO.DataTypeEnum.dbLong)
        llEngineeringAnnotationsII.Fields.Append(llField)

        llField = llEngineeringAnnotationsII.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        llEngineeringAnnotationsII.Fields.Append(llField)

        llIndex = llEngineeringAnnotationsII.CreateIndex("TableIndexer")
        llIndex.Primary = True
        llIndex.Unique = True

        llField = llEngineeringAnnotationsII.CreateField("TableIndexer")
        llIndex.Fields.Append(llField)
        llEngineeringAnnotationsII.Indexes.Append(llIndex)
        aWorkingBase.TableDefs.Append(llEngineeringAnnotationsII)

    End Sub

    ''' <summary>
    ''' Saves the current settings into row TableIndexer 1 of Engineering Annotations II. It creates
    ''' the table if it cannot be opened and adds the row if Seek finds none. Only the logo flag is
    ''' written here; StoreLOGOImageIntoEngineeringAnnotationsII writes the image itself.
    ''' </summary>
    Public Sub UpdateEngineeringAnnotationsII(ByRef aWorkingBase As DAO.Database)
        Dim lrsEngineeringAnnotationsII As DAO.Recordset

        'Find out if the table is in the SADA file so that we don't get an error by
        'running the openrecordset investigation more than once (as it did above)
        On Error Resume Next
        lrsEngineeringAnnotationsII = aWorkingBase.OpenRecordset("Engineering Annotations II")
        'Engineering annotations was never called or the file is obsolete.
        If Err.Number > 0 Then
            Call ConstructEngineeringAnnotationsII(aWorkingBase)
            'Take advantage of the call to CONSTRUCTAnnotationsII which defined
            'default values for any field except for the logo bitmap
            lrsEngineeringAnnotationsII = aWorkingBase.OpenRecordset("Engineering Annotations II")
        End If

        lrsEngineeringAnnotationsII.Index = "TableIndexer"
        lrsEngineeringAnnotationsII.Seek("=", 1)
        'just in case the record is not there, the defaults will remain
        If lrsEngineeringAnnotationsII.NoMatch Then
            ' AddNew with TableIndexer 1 creates the one row that the read, store and retrieve
            ' routines all look for.
            lrsEngineeringAnnotationsII.AddNew()
            lrsEngineeringAnnotationsII.Fields("TableIndexer").Value = 1

        Else
            lrsEngineeringAnnotationsII.Edit()
        End If
        With (lrsEngineeringAnnotationsII)
            .Fields("LOGOImageFitOption").Value = Me.LogoImageFitOption
            ' True whenever NotesBitmap is set, and this flag is what tells
            ' ReadEngineeringAnnotationsII to extract the logo.
            .Fields("ThereIsALOGOImage").Value = Not (Me.NotesBitmap Is Nothing)

            .Fields("Viewer Height").Value = Me.ViewerHeight
            .Fields("Viewer Width").Value = Me.ViewerWidth

            .Fields("PercentHeightUpperRight").Value = Me.PercentHeightOfUpperRightLegend
            .Fields("PercentHeightHorizontal").Value = Me.PercentHeightOfHorizontalLegend
            .Fields("PercentWidthVertical").Value = Me.PercentWidthOfVerticalLegend
            .Fields("MemoHeightField").Value = Me.PercentHeightMemoLabel
            .Fields("Annotation Option").Value = Me.AnnotationOption
            .Update(DAO.UpdateCriteriaEnum.dbUpdateRegular, False)
        End With
        lrsEngineeringAnnotationsII.Close()

    End Sub
    ''' <summary>
    ''' Writes aBitmap into the LOGOBitmap column by saving it to a temporary file in the SADA
    ''' directory, passing that file to UpdateFileToBlobFieldInDatabase and then deleting the file.
    ''' The blob helper is pointed at TableIndexer 1, the row that UpdateEngineeringAnnotationsII
    ''' creates.
    ''' </summary>
    Public Sub StoreLOGOImageIntoEngineeringAnnotationsII(ByRef aBitmap As Bitmap, ByRef adbSADAFile As DAO.Database)
        Dim lsNameOfTempBitmapFile As String
        Dim llSADARecordset As DAO.Recordset
        Dim llErrorReport As New clsErrorReport
        On Error Resume Next ' in case the file does not exist-- No problem
        'The main object here will be to create a temporary binary file
        lsNameOfTempBitmapFile = System.IO.Path.Combine(SADADirectoryLocation(), AValidTempBitfileFileName())

        ' Removes any leftover temporary file first; if there is none, Kill's error is ignored
        ' under Resume Next.
        Kill(lsNameOfTempBitmapFile)

        'NOTES: THE THE SAVE STATEMENT SAVES THE BITMAP PROPERTY OF THE IMAGE OBJECT BUT NOT THE IMAGE PROPERTY FOR SOME REASON
        Call aBitmap.Save(lsNameOfTempBitmapFile)

        llSADARecordset = adbSADAFile.OpenRecordset("Engineering Annotations II")
        'WRITE OUT THE CONTENT OF THE TEMPORARY BITMAP FILE INTO THE SADA FILE BLOB
        Call modModelExtractionCode.UpdateFileToBlobFieldInDatabase(lsNameOfTempBitmapFile, llSADARecordset, "LOGOBitmap", "TableIndexer", 1, llErrorReport)
        'DELETE THE TEMPORARY FILE
        Kill(lsNameOfTempBitmapFile)

    End Sub
    ''' <summary>
    ''' Reads LOGOBitmap from row TableIndexer 1 into aBitmap by extracting the blob to a temporary
    ''' file and loading it from there. If no data is extracted, aBitmap is left as it was;
    ''' ReadEngineeringAnnotationsII passes NotesBitmap, so that field is replaced only on success.
    ''' </summary>
    Public Sub RetrieveLOGOImageFromEngineeringAnnotationsII(ByRef aBitmap As Bitmap, ByRef adbSADAFile As DAO.Database)
        On Error Resume Next
        Dim lbDataWasExtracted As Boolean
        Dim lsNameOfTempBitmapFile As String
        Dim llSADARecordset As DAO.Recordset

        lsNameOfTempBitmapFile = System.IO.Path.Combine(SADADirectoryLocation(), AValidTempBitfileFileName())
        Kill(lsNameOfTempBitmapFile)

        llSADARecordset = adbSADAFile.OpenRecordset("Engineering Annotations II")

        Call modModelExtractionCode.ExtractBlobDirectlyToTextFile(adbSADAFile, "Engineering Annotations II", "LOGOBitmap", "TableIndexer", 1, lsNameOfTempBitmapFile, lbDataWasExtracted)

        If lbDataWasExtracted Then
            Dim lLoadedImage As Image = Image.FromFile(lsNameOfTempBitmapFile)
            ' The image is copied into a new Bitmap and the loaded one is disposed, because
            ' Image.FromFile keeps the file locked while the image lives; releasing it lets Kill
            ' delete the temporary file.
            aBitmap = New Bitmap(lLoadedImage)
            lLoadedImage.Dispose()
            Call Kill(lsNameOfTempBitmapFile)
        End If
        llSADARecordset.Close()
    End Sub
    ''' <summary>
    ''' Runs the base constructor and then Class_Initialize_Renamed, which builds the keys, the
    ''' elements and the defaults.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Call Class_Initialize_Renamed()

    End Sub


End Class
