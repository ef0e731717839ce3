Module modGraphicFunctionsLibrary
    Private Const mcdBorderWidthCorrection As Double = 1.2
    Private Const mcdBorderHeightCorrection As Double = 1.2
    Private Const mcdLeftBorderCorrection As Double = 0.15 'These should be fixed for non-PDP pictures
    Private Const mcdTopBorderCorrection As Double = 0.15
    Private Declare Function GetDC Lib "user32.dll" (ByVal hwnd As IntPtr) As IntPtr
    Private Declare Function ReleaseDC Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal hdc As IntPtr) As IntPtr
    Public Declare Auto Function BitBlt Lib "GDI32.DLL" Alias "BitBlt" (ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean

    Public Sub AllocateBitmapNew(ByRef aBitmap As Drawing.Bitmap, ByRef aPictureBox As PictureBox, ByRef abShowEmptyBitMapInPictureBox As Boolean)
        'creates a bitMap the size of the PictureBox.
        If aPictureBox.Width > 0 And aPictureBox.Height > 0 Then
            aBitmap = New Drawing.Bitmap(aPictureBox.Width, aPictureBox.Height)
            ' Bitmap is a reference type, so the box shows this same object, and later drawing
            ' into aBitmap appears when the box repaints.
            If abShowEmptyBitMapInPictureBox Then aPictureBox.Image = aBitmap

        End If

    End Sub

    Public Sub BuildZLayersForGriddedPlots(ByRef adZBegin As Double, ByRef adZSize As Double, ByRef alNumberOfZ As Double, ByRef adZLevelValue() As Double)
        'Added to create an array of depth or elevation values based on the user-specified values in the preferences Grid user-specified values
        Dim lZ As Integer

        ' CInt rounds halves to even, so 2.5 layers becomes 2. Index 0 is never filled and stays
        ' 0.
        ReDim adZLevelValue(0 To CInt(alNumberOfZ + 1))
        For lZ = 1 To CInt(alNumberOfZ + 1)
            'now populate the Z elevations for legend contouring
            adZLevelValue(lZ) = adZBegin + (lZ - 1) * adZSize

        Next lZ

    End Sub


    Public Sub FindTheFirstSpaceMovingFromRightToLeft(ByRef asString As String, ByRef alLocationOfFirstSpace As Integer)
        'NOTE:  This was created to set up titles for plot layers and figure titles

        Dim llCharacterCounter As Integer

        llCharacterCounter = 0
        ' The result is the 1-based position of the last space, or 0 when the string is empty or
        ' has no space. For example "Lead in soil" gives 8.
        alLocationOfFirstSpace = 0
        If Len(asString) > 0 Then
            For llCharacterCounter = Len(asString) To 1 Step -1
                If Mid(asString, llCharacterCounter, 1) = " " Then
                    alLocationOfFirstSpace = llCharacterCounter
                    Exit For
                End If
            Next llCharacterCounter
        End If
    End Sub


    Public Sub MatchThePictureToTheForm(ByRef afrmMap As frmMap, ByRef aclsEngineeringAnnotations As clsEngineeringAnnotations, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsSADAConstants As clsSADAConstants)
        'modified 4/16/03 to correct size of graphics box for legend options if the picture annotation frame is turned on

        Dim llTopOfAnnotationBox As Integer
        Dim lsng2DPictureToAnnotationFrameOffset As Single
        Dim lsng2DPictureToAnnotationFrameOffsetVertical As Single

        Dim lrectDimensioningRectangle As System.Drawing.Rectangle

        'For Resizing other boxes
        Dim lsngDifferenceBetweenBorderAndDefaultLegends As Single

        With afrmMap
            'Initialization
            llTopOfAnnotationBox = 0
            lsng2DPictureToAnnotationFrameOffset = 0
            lsng2DPictureToAnnotationFrameOffsetVertical = 0

            ' The viewer and the 3D view are pinned to the origin so that every Left + Width sum
            ' below measures from the form's client area.
            .pbxTwoDViewer.Top = 0
            .pbxTwoDViewer.Left = 0
            .See3D1.Top = 0
            .See3D1.Left = 0
            'modified the offset to 2% 4/16/03
            lsng2DPictureToAnnotationFrameOffset = 0.02 * .pbxTwoDViewer.Width    'used to be llFramToPictureOffSetVertical, I was beign silly here
            lsng2DPictureToAnnotationFrameOffsetVertical = 0.02 * .pbxTwoDViewer.Height    'used to be llFramToPictureOffSetVertical, I was beign silly here

            ' The graphics box first takes the viewer's size from before layout, and is sized
            ' again from the viewer's client rectangle once layout is done.
            .GraphicsPicturebox.Top = 0
            .GraphicsPicturebox.Left = 0
            .GraphicsPicturebox.Height = .pbxTwoDViewer.Height
            .GraphicsPicturebox.Width = .pbxTwoDViewer.Width

            ' The viewer gets 90% of the client width and the legend the remaining 10% to its
            ' right. For example a client width of 1000 gives a viewer 900 wide and a legend at
            ' Left 900, width 100. When annotation is also shown, the block below overrides these
            ' viewer sizes.
            If aclsPictureProperties.DefaultLegendPictureBoxShouldBeShown = True Then
                 .pbxTwoDViewer.Width = 0.9 * .ClientSize.Width
                 .pbxTwoDViewer.Height = .ClientSize.Height
                 .pbxDefaultViewLegendBox.Left = .pbxTwoDViewer.Left + .pbxTwoDViewer.Width
                 .pbxDefaultViewLegendBox.Top = 0
                 .pbxDefaultViewLegendBox.Height = .ClientSize.Height
                 .pbxDefaultViewLegendBox.Width = 0.1 * .ClientSize.Width

            End If

            'fill the annotation and memo legend picture boxes for the engineering annotation frame option
            If aclsPictureProperties.AnnotationShouldBeShown = True Then
                With aclsSADAConstants.GraphicalConstants
                    ' Values other than 0 to 4 match no case and leave the boxes as they were set
                    ' above.
                    Select Case aclsEngineeringAnnotations.AnnotationOption
                        Case clsGraphicalConstants.EngineeringAnnotations_UseAll  'lots of annotation and a memo Modified 9/14/05 'Modified 1/20/06 again

                            ' The viewer gives up the right legend column and the bottom band. For
                            ' example a 1000 x 600 client with 20% and 25% leaves 800 x 450.
                            ' Fractions are rounded when they are stored in the Integer size
                            ' properties.
                            afrmMap.pbxTwoDViewer.Width = (1 - aclsEngineeringAnnotations.PercentWidthOfVerticalLegend / 100) * afrmMap.ClientSize.Width    'would like to make these &*^%(%$ variable but they are now in the legend only module as private.  Boo 2007.11.29
                            afrmMap.pbxTwoDViewer.Height = (1 - aclsEngineeringAnnotations.PercentHeightOfHorizontalLegend / 100) * afrmMap.ClientSize.Height    'would like to make these &*^%(%$ variable but they are now in the legend only module as private.  Boo 2007.11.29
                            afrmMap.pbxAnnotationBottom.Left = afrmMap.pbxTwoDViewer.Left
                            afrmMap.pbxAnnotationBottom.Width = afrmMap.pbxTwoDViewer.Width
                            afrmMap.pbxAnnotationBottom.Top = afrmMap.pbxTwoDViewer.Top + afrmMap.pbxTwoDViewer.Height

                            If aclsEngineeringAnnotations.Memo.Show = True Then
                                ' The bottom band is split between annotation and memo. With a 25%
                                ' band, a 40% memo label and a height of 600, the annotation gets
                                ' 90 and the memo 60, which fills the 150 band.
                                afrmMap.pbxAnnotationBottom.Height = (aclsEngineeringAnnotations.PercentHeightOfHorizontalLegend / 100) * (1 - aclsEngineeringAnnotations.PercentHeightMemoLabel / 100) * afrmMap.ClientSize.Height    'would like to make these &*^%(%$ variable but they are now in the legend only module as private.  Boo 2007.11.29
                            Else
                                afrmMap.pbxAnnotationBottom.Height = (aclsEngineeringAnnotations.PercentHeightOfHorizontalLegend / 100) * afrmMap.ClientSize.Height
                            End If
                            If aclsEngineeringAnnotations.Memo.Show = True Then
                                afrmMap.pbxMemo.Left = afrmMap.pbxTwoDViewer.Left
                                afrmMap.pbxMemo.Width = afrmMap.pbxTwoDViewer.Width
                                ' The memo sits directly under the bottom annotation, so that
                                ' box's height must already be set.
                                afrmMap.pbxMemo.Top = afrmMap.pbxAnnotationBottom.Top + afrmMap.pbxAnnotationBottom.Height    'Modifed 1/20/06
                                afrmMap.pbxMemo.Height = (aclsEngineeringAnnotations.PercentHeightOfHorizontalLegend / 100) * (aclsEngineeringAnnotations.PercentHeightMemoLabel / 100) * afrmMap.ClientSize.Height
                            Else
                            End If
                            afrmMap.pbxAnnotationRightUpper.Left = afrmMap.pbxTwoDViewer.Left + afrmMap.pbxTwoDViewer.Width
                            afrmMap.pbxAnnotationRightUpper.Top = afrmMap.pbxTwoDViewer.Top
                            afrmMap.pbxAnnotationRightUpper.Width = (aclsEngineeringAnnotations.PercentWidthOfVerticalLegend / 100) * afrmMap.ClientSize.Width
                            ' The upper right box is a percentage of the viewer height and the
                            ' lower box takes the remainder, so the two always fill the viewer
                            ' height. For example 30% of 450 gives 135 and leaves 315.
                            afrmMap.pbxAnnotationRightUpper.Height = afrmMap.pbxTwoDViewer.Height * aclsEngineeringAnnotations.PercentHeightOfUpperRightLegend / 100

                            afrmMap.pbxAnnotationRightLower.Left = afrmMap.pbxTwoDViewer.Left + afrmMap.pbxTwoDViewer.Width
                            afrmMap.pbxAnnotationRightLower.Top = afrmMap.pbxAnnotationRightUpper.Top + afrmMap.pbxAnnotationRightUpper.Height
                            afrmMap.pbxAnnotationRightLower.Width = (aclsEngineeringAnnotations.PercentWidthOfVerticalLegend / 100) * afrmMap.ClientSize.Width
                            afrmMap.pbxAnnotationRightLower.Height = afrmMap.pbxTwoDViewer.Height - afrmMap.pbxAnnotationRightUpper.Height

                            ' The logo corner fills the space below the right column, level with
                            ' the bottom annotation and memo.
                            afrmMap.pbxLowerRightCorner.Top = afrmMap.pbxAnnotationRightLower.Top + afrmMap.pbxAnnotationRightLower.Height
                            afrmMap.pbxLowerRightCorner.Left = afrmMap.pbxAnnotationRightLower.Left
                            afrmMap.pbxLowerRightCorner.Height = afrmMap.pbxAnnotationBottom.Height + If(aclsEngineeringAnnotations.Memo.Show, afrmMap.pbxMemo.Height, 0)
                            afrmMap.pbxLowerRightCorner.Width = afrmMap.pbxAnnotationRightLower.Width
                            afrmMap.pbxLowerRightCorner.SizeMode = aclsEngineeringAnnotations.LogoImageFitOption
                            'used to hardcode stretch image for both real and fake b/c the logo image properties were not set
                        Case clsGraphicalConstants.EngineeringAnnotations_UseOnlyBottom  'lots of annotation but no memo 'Modified 1/20/06

                            afrmMap.pbxTwoDViewer.Width = (1 - aclsEngineeringAnnotations.PercentWidthOfVerticalLegend / 100) * afrmMap.ClientSize.Width    'would like to make these &*^%(%$ variable but they are now in the legend only module as private.  Boo 2007.11.29
                            afrmMap.pbxTwoDViewer.Height = (1 - aclsEngineeringAnnotations.PercentHeightOfHorizontalLegend / 100) * afrmMap.ClientSize.Height    'would like to make these &*^%(%$ variable but they are now in the legend only module as private.  Boo 2007.11.29
                            afrmMap.pbxAnnotationBottom.Left = afrmMap.pbxTwoDViewer.Left
                            afrmMap.pbxAnnotationBottom.Width = afrmMap.pbxTwoDViewer.Width
                            afrmMap.pbxAnnotationBottom.Top = afrmMap.pbxTwoDViewer.Top + afrmMap.pbxTwoDViewer.Height

                            If aclsEngineeringAnnotations.Memo.Show = True Then
                                afrmMap.pbxAnnotationBottom.Height = (aclsEngineeringAnnotations.PercentHeightOfHorizontalLegend / 100) * (1 - aclsEngineeringAnnotations.PercentHeightMemoLabel / 100) * afrmMap.ClientSize.Height    'would like to make these &*^%(%$ variable but they are now in the legend only module as private.  Boo 2007.11.29
                            Else
                                afrmMap.pbxAnnotationBottom.Height = (aclsEngineeringAnnotations.PercentHeightOfHorizontalLegend / 100) * afrmMap.ClientSize.Height
                            End If

                            If aclsEngineeringAnnotations.Memo.Show = True Then
                                afrmMap.pbxMemo.Left = afrmMap.pbxTwoDViewer.Left
                                afrmMap.pbxMemo.Width = afrmMap.pbxTwoDViewer.Width
                                afrmMap.pbxMemo.Top = afrmMap.pbxAnnotationBottom.Top + afrmMap.pbxAnnotationBottom.Height    'Modifed 1/20/06
                                afrmMap.pbxMemo.Height = (aclsEngineeringAnnotations.PercentHeightOfHorizontalLegend / 100) * (aclsEngineeringAnnotations.PercentHeightMemoLabel / 100) * afrmMap.ClientSize.Height
                            Else
                            End If
                            ' With no upper right box, the lower right box spans the whole viewer
                            ' height.
                            afrmMap.pbxAnnotationRightLower.Left = afrmMap.pbxTwoDViewer.Left + afrmMap.pbxTwoDViewer.Width
                            afrmMap.pbxAnnotationRightLower.Top = afrmMap.pbxTwoDViewer.Top
                            afrmMap.pbxAnnotationRightLower.Width = (aclsEngineeringAnnotations.PercentWidthOfVerticalLegend / 100) * afrmMap.ClientSize.Width
                            afrmMap.pbxAnnotationRightLower.Height = afrmMap.pbxTwoDViewer.Height

                            afrmMap.pbxLowerRightCorner.Top = afrmMap.pbxAnnotationRightLower.Top + afrmMap.pbxAnnotationRightLower.Height
                            afrmMap.pbxLowerRightCorner.Left = afrmMap.pbxAnnotationRightLower.Left
                            afrmMap.pbxLowerRightCorner.Height = afrmMap.pbxAnnotationBottom.Height + If(aclsEngineeringAnnotations.Memo.Show, afrmMap.pbxMemo.Height, 0)
                            afrmMap.pbxLowerRightCorner.Width = afrmMap.pbxAnnotationRightLower.Width
                            afrmMap.pbxLowerRightCorner.SizeMode = aclsEngineeringAnnotations.LogoImageFitOption
                            'used to hardcode stretch image for both real and fake b/c the logo image properties were not set
                        Case clsGraphicalConstants.EngineeringAnnotations_UseOnlyBottomMinusLogoBox  'only have annotation on the bottom of the picture 'Modified 1/20/06
                            afrmMap.pbxTwoDViewer.Width = (1 - aclsEngineeringAnnotations.PercentWidthOfVerticalLegend / 100) * afrmMap.ClientSize.Width    'would like to make these &*^%(%$ variable but they are now in the legend only module as private.  Boo 2007.11.29
                            afrmMap.pbxTwoDViewer.Height = (1 - aclsEngineeringAnnotations.PercentHeightOfHorizontalLegend / 100) * afrmMap.ClientSize.Height    'would like to make these &*^%(%$ variable but they are now in the legend only module as private.  Boo 2007.11.29
                            afrmMap.pbxAnnotationBottom.Left = afrmMap.pbxTwoDViewer.Left
                            ' In this option the bottom annotation and memo span the full client
                            ' width, under both the viewer and the right column.
                            afrmMap.pbxAnnotationBottom.Width = afrmMap.ClientSize.Width
                            afrmMap.pbxAnnotationBottom.Top = afrmMap.pbxTwoDViewer.Top + afrmMap.pbxTwoDViewer.Height

                            If aclsEngineeringAnnotations.Memo.Show = True Then
                                afrmMap.pbxAnnotationBottom.Height = (aclsEngineeringAnnotations.PercentHeightOfHorizontalLegend / 100) * (1 - aclsEngineeringAnnotations.PercentHeightMemoLabel / 100) * afrmMap.ClientSize.Height    'would like to make these &*^%(%$ variable but they are now in the legend only module as private.  Boo 2007.11.29
                            Else
                                afrmMap.pbxAnnotationBottom.Height = (aclsEngineeringAnnotations.PercentHeightOfHorizontalLegend / 100) * afrmMap.ClientSize.Height
                            End If

                            If aclsEngineeringAnnotations.Memo.Show = True Then
                                afrmMap.pbxMemo.Left = afrmMap.pbxTwoDViewer.Left
                                afrmMap.pbxMemo.Width = afrmMap.ClientSize.Width    'not sure why this wasn't here to begin with, don't understand
                                afrmMap.pbxMemo.Top = afrmMap.pbxAnnotationBottom.Top + afrmMap.pbxAnnotationBottom.Height    'Modifed 1/20/06
                                afrmMap.pbxMemo.Height = (aclsEngineeringAnnotations.PercentHeightOfHorizontalLegend / 100) * (aclsEngineeringAnnotations.PercentHeightMemoLabel / 100) * afrmMap.ClientSize.Height
                            Else
                            End If

                            afrmMap.pbxAnnotationRightLower.Left = afrmMap.pbxTwoDViewer.Left + afrmMap.pbxTwoDViewer.Width
                            afrmMap.pbxAnnotationRightLower.Top = afrmMap.pbxTwoDViewer.Top
                            afrmMap.pbxAnnotationRightLower.Width = (aclsEngineeringAnnotations.PercentWidthOfVerticalLegend / 100) * afrmMap.ClientSize.Width
                            afrmMap.pbxAnnotationRightLower.Height = afrmMap.pbxTwoDViewer.Height
                        Case clsGraphicalConstants.EngineeringAnnotations_UseOnlyRight  'RightUpper is for annotation no logo both boxes
                            afrmMap.pbxTwoDViewer.Width = (1 - aclsEngineeringAnnotations.PercentWidthOfVerticalLegend / 100) * afrmMap.ClientSize.Width    'would like to make these &*^%(%$ variable but they are now in the legend only module as private.  Boo 2007.11.29
                            ' There is no bottom band in this option, so the viewer keeps the full
                            ' client height.
                            afrmMap.pbxTwoDViewer.Height = afrmMap.ClientSize.Height

                            afrmMap.pbxAnnotationRightUpper.Left = afrmMap.pbxTwoDViewer.Left + afrmMap.pbxTwoDViewer.Width
                            afrmMap.pbxAnnotationRightUpper.Top = afrmMap.pbxTwoDViewer.Top
                            afrmMap.pbxAnnotationRightUpper.Width = (aclsEngineeringAnnotations.PercentWidthOfVerticalLegend / 100) * afrmMap.ClientSize.Width
                            afrmMap.pbxAnnotationRightUpper.Height = afrmMap.ClientSize.Height * aclsEngineeringAnnotations.PercentHeightOfUpperRightLegend / 100

                            afrmMap.pbxAnnotationRightLower.Left = afrmMap.pbxTwoDViewer.Left + afrmMap.pbxTwoDViewer.Width
                            afrmMap.pbxAnnotationRightLower.Top = afrmMap.pbxAnnotationRightUpper.Top + afrmMap.pbxAnnotationRightUpper.Height
                            afrmMap.pbxAnnotationRightLower.Width = (aclsEngineeringAnnotations.PercentWidthOfVerticalLegend / 100) * afrmMap.ClientSize.Width
                            afrmMap.pbxAnnotationRightLower.Height = afrmMap.pbxTwoDViewer.Height - afrmMap.pbxAnnotationRightUpper.Height
                        Case clsGraphicalConstants.EngineeringAnnotations_UseOnlyRightPlusLogoBox  'RightUpper is for annotation no logo, Right lower for the logo
                            afrmMap.pbxTwoDViewer.Width = (1 - aclsEngineeringAnnotations.PercentWidthOfVerticalLegend / 100) * afrmMap.ClientSize.Width    'would like to make these &*^%(%$ variable but they are now in the legend only module as private.  Boo 2007.11.29
                            afrmMap.pbxTwoDViewer.Height = afrmMap.ClientSize.Height

                            afrmMap.pbxAnnotationRightUpper.Left = afrmMap.pbxTwoDViewer.Left + afrmMap.pbxTwoDViewer.Width
                            afrmMap.pbxAnnotationRightUpper.Top = afrmMap.pbxTwoDViewer.Top
                            afrmMap.pbxAnnotationRightUpper.Width = (aclsEngineeringAnnotations.PercentWidthOfVerticalLegend / 100) * afrmMap.ClientSize.Width
                            ' The upper box takes its percentage of the height above the bottom
                            ' band. For example 600 * 0.75 * 0.30 = 135, so the lower box gets 600
                            ' - 135 - 150 = 315 and the logo fills the last 150.
                            afrmMap.pbxAnnotationRightUpper.Height = afrmMap.ClientSize.Height * (1 - aclsEngineeringAnnotations.PercentHeightOfHorizontalLegend / 100) * aclsEngineeringAnnotations.PercentHeightOfUpperRightLegend / 100

                            afrmMap.pbxAnnotationRightLower.Left = afrmMap.pbxTwoDViewer.Left + afrmMap.pbxTwoDViewer.Width
                            afrmMap.pbxAnnotationRightLower.Top = afrmMap.pbxAnnotationRightUpper.Top + afrmMap.pbxAnnotationRightUpper.Height
                            afrmMap.pbxAnnotationRightLower.Width = (aclsEngineeringAnnotations.PercentWidthOfVerticalLegend / 100) * afrmMap.ClientSize.Width
                            afrmMap.pbxAnnotationRightLower.Height = afrmMap.ClientSize.Height - afrmMap.pbxAnnotationRightUpper.Height - afrmMap.ClientSize.Height * aclsEngineeringAnnotations.PercentHeightOfHorizontalLegend / 100

                            afrmMap.pbxLowerRightCorner.Top = afrmMap.pbxAnnotationRightLower.Top + afrmMap.pbxAnnotationRightLower.Height
                            afrmMap.pbxLowerRightCorner.Left = afrmMap.pbxAnnotationRightLower.Left
                            afrmMap.pbxLowerRightCorner.Height = aclsEngineeringAnnotations.PercentHeightOfHorizontalLegend / 100 * afrmMap.ClientSize.Height
                            afrmMap.pbxLowerRightCorner.Width = afrmMap.pbxAnnotationRightLower.Width
                            afrmMap.pbxLowerRightCorner.SizeMode = aclsEngineeringAnnotations.LogoImageFitOption
                            'used to hardcode stretch image for both real and fake b/c the logo image properties were not set
                    End Select
                End With
            End If
            'fill the pictureboxes if there is space available 
            If aclsPictureProperties.AnnotationShouldBeShown = False And aclsPictureProperties.DefaultLegendPictureBoxShouldBeShown = False Then
                .pbxTwoDViewer.Width = .ClientSize.Width
                .pbxTwoDViewer.Height = .ClientSize.Height
            End If
            ' ClientRectangle leaves out the border, so the graphics box matches the area that can
            ' be drawn on.
            .GraphicsPicturebox.Width = .pbxTwoDViewer.ClientRectangle.Width
            .GraphicsPicturebox.Height = .pbxTwoDViewer.ClientRectangle.Height
            ' The simulation view panel is placed against the right edge of the viewer, inset by
            ' the offset, which was taken as 2% of the viewer width before layout, and down from
            ' the top by 2% of the viewer height. For example a width of 500 gives a 10 pixel inset.
            .pnlSimulationViews.Left = .pbxTwoDViewer.Width - .pnlSimulationViews.Width - lsng2DPictureToAnnotationFrameOffset
            .pnlSimulationViews.Top = lsng2DPictureToAnnotationFrameOffsetVertical
            .See3D1.Width = .pbxTwoDViewer.Width
            .See3D1.Height = .pbxTwoDViewer.Height
        End With
    End Sub


    Public Sub DetermineFixedLegendPoints(ByRef aclsMapStructureWithDataPlotMaxAndMinDone As clsMapStructure)

    End Sub


    Public Function IsACDFPicture(ByRef alPictureContent As Integer) As Boolean
        Dim clsSADAConstantsLocal As New clsSADAConstants

        ' Only picture contents 43 and 44 count as cumulative distribution plots; any other value
        ' returns False.
        Select Case alPictureContent
            Case clsPictureTypes.CDFPictureForData, clsPictureTypes.CDFPictureForModeledValues 'cumulative distribution pictures
                IsACDFPicture = True
            Case Else
                IsACDFPicture = False
        End Select
        clsSADAConstantsLocal = Nothing
    End Function


    Public Function IsAHistogramPlot(ByRef alPictureContent As Integer) As Boolean
        Dim clsSADAConstantsLocal As New clsSADAConstants

        ' Only 2 and 6 return True. Every other value, 3 and 5 included, leaves the default result
        ' of False.
        Select Case alPictureContent
            Case clsPictureTypes.HistogramPlot, clsPictureTypes.HistogramOfModelResults 'histogram pictures
                IsAHistogramPlot = True
            Case clsPictureTypes.CoreHoleScanPlot, clsPictureTypes.OrdinaryCorrelationPlot
                IsAHistogramPlot = False
        End Select
        clsSADAConstantsLocal = Nothing
    End Function


    Public Sub RotatePointsAboutACenterLocation_Talrovo(ByRef adCenterPointX As Double, ByRef adCenterPointY As Double, ByRef adPointX As Double, ByRef adPointY As Double, ByRef adAngleOfRotationInDegrees As Double, ByRef adRotatedX As Double, ByRef adRotatedY As Double)
        ' In VB the type after the last name applies to the whole list, so Cos and Sin are both
        ' Doubles. The math calls are qualified with System.Math, so the locals do not clash with
        ' them.
        Dim Cos, Sin As Double

        Dim theta As Double
        Dim Temp_x, Temp_y As Double
        'Also used by 1)map graph, 2)transect position indexes, and 3) risk posteriors.
        'convert the angle to radians for the rotation matrix
        theta = adAngleOfRotationInDegrees * System.Math.PI / 180
        Cos = System.Math.Cos(theta)
        Sin = System.Math.Sin(theta)

        ' The point is shifted so the centre is the origin, which makes the rotation turn about
        ' the centre and not about (0,0).
        Temp_x = adPointX - adCenterPointX
        Temp_y = adPointY - adCenterPointY

        ' This is the standard rotation matrix. With Y increasing upward a positive angle turns
        ' counterclockwise. For example centre (0,0), point (1,0) and 90 degrees give about (0,1),
        ' with X off by rounding of order 1e-16.
        adRotatedX = adCenterPointX + (Cos * Temp_x) - (Sin * Temp_y)
        adRotatedY = adCenterPointY + (Cos * Temp_y) + (Sin * Temp_x)
    End Sub


    Public Sub RotatePointsAboutACenterLocation(ByRef adCenterPointX As Double, ByRef adCenterPointY As Double, ByRef adPointX As Double, ByRef adPointY As Double, ByRef adAngleOfRotationInDegrees As Double, ByRef adRotatedX As Double, ByRef adRotatedY As Double)
        'Purpose To calculate the new point x and y after a rotation given a center point, the original point x and y and the rotation angle in degrees.
        Dim adYDistanceFromCentralPointToOriginalPoint, adRadius, adTempCos, adTempSin, adAngleOfOriginalPointFromCentralPointInRadians, adNewAngleAfterRotationInRadians, adTempDeltaY, adTempDeltaX, adHalfPi, adTwoPi, adTemp As Double
        Dim adStartRotatedX, adStartRotatedY As Double
        Dim n As Integer 'Modified 8/3/2004 added variable n
        ' adHalfPi is given the full value of pi here, so every later 2 * adHalfPi equals 2 pi and
        ' the X range test below compares against pi.
        adTemp = 3.14159265358979
        adHalfPi = adTemp
        adTwoPi = 2 * adTemp
        'Given the Pnt(new) X and Y need to find the angle of rotation of that point about the center point (adCenterPointX, _
        ''adCenterPointY) relative to the original Pnt (21,0) located at X = adCenterPointX + adRadius and y =adCenterPointY

        'accomplish this by calculating the angle between vertices at the centerpoint (adCenterPointX, adCenterPointY), original point (adCenterPointX + adRadius,adCenterPointY) and new point(adRotatedX,adRotatedY)
        'the angle between these vertices will be the angle of rotation
        'The problem is simplified to calculating the angle between the X axis and the line from the central point to the new point.
        'Then the angle between the central point and the original point (any pnt on the X axis) is 180 degrees plus the rotation angle to the new point.
        'NOTE This function determines the angle of rotation of the pnt - dX degrees and Pnt(adCenterPointX + adRadius, adCenterPointY + adRadius)
        'After flipping the pnt the angle between the origin (center pnt) the new pnt and the original pnt is appx =180 - Angle A to above pnt
        adYDistanceFromCentralPointToOriginalPoint = Math.Abs(adPointY - adCenterPointY)
        ' When the point lies on the centre the radius is 0. The ratio below is then 0/0, which
        ' gives NaN for Double rather than an exception, and NaN carries through to both rotated
        ' coordinates.
        adRadius = ((adPointX - adCenterPointX) ^ 2 + (adPointY - adCenterPointY) ^ 2) ^ 0.5
        adTempSin = (adYDistanceFromCentralPointToOriginalPoint / adRadius)
        ' This is an exact Double comparison, so only offsets that are exactly vertical take this
        ' branch. It is split off because the square root in the divisor below would be zero.
        If adTempSin = 1 Then
            'then the new point must be directly above or below the center point
            If adPointY <= adCenterPointY Then
                'the line from the center point to the original point is directly above the original point and perpendicular to the X axis
                adAngleOfOriginalPointFromCentralPointInRadians = adHalfPi
            Else
                adAngleOfOriginalPointFromCentralPointInRadians = 0
            End If
        Else
            ' With 2 * Atan(1) = pi/2 this works out to the arccosine of adTempSin, an angle
            ' between 0 and pi/2. For example a ratio of 0.5 gives pi/3, about 1.047.
            adAngleOfOriginalPointFromCentralPointInRadians = Math.Atan(-adTempSin / Math.Sqrt(-adTempSin * adTempSin + 1)) + 2 * Math.Atan(1)
            ' That angle is measured from straight up; a point below the centre lies beyond the horizontal.
            If adPointY < adCenterPointY Then adAngleOfOriginalPointFromCentralPointInRadians = adHalfPi - adAngleOfOriginalPointFromCentralPointInRadians
        End If
        'calculate the angle of the line from the central point to the original point
        'calculate the angle of the line from the central point to the new point

        'Calculate the angle of the line from the central point to the new point.
        'if the new point is to the right of the original point the transformation is correct AND
        If adPointX < adCenterPointX Then
            'the new point is to the left of the original point and this is a flip 180 degrees, then subtract the rotated angle from 360 degrees.
            'calculate the angle between the central point and the original point in radians.  Taking the xdistance between origin and center coord. as xo,  the homologous Xn/Xo = cos(original angle) = cos(a) = Opposite side/ Hypotenues =xo - xn /r.
            adAngleOfOriginalPointFromCentralPointInRadians = 2 * adHalfPi - adAngleOfOriginalPointFromCentralPointInRadians
        End If
        'calculate a new x and y by adding the rotation angle (in radians) to the +X axis angle of rotation
        adTemp = adAngleOfRotationInDegrees * 3.14159265358979 / 180
        adNewAngleAfterRotationInRadians = adAngleOfOriginalPointFromCentralPointInRadians + adTemp
        'make sure it's between 0 and 2pi
        If adNewAngleAfterRotationInRadians > (2 * adHalfPi) Then
            'convert the angle to random over the unit circle
            adNewAngleAfterRotationInRadians = adNewAngleAfterRotationInRadians - (2 * adHalfPi)
        End If

        adStartRotatedX = adCenterPointX
        adStartRotatedY = adCenterPointY + adRadius

        'calculate the triangle between the central point and the X axis
        adTempDeltaY = adRadius * Math.Cos(adNewAngleAfterRotationInRadians)
        ' This root is never negative, so the sign of the X offset comes only from the range test
        ' below.
        adTempDeltaX = (adRadius ^ 2 - adTempDeltaY ^ 2) ^ 0.5
        'if Angle of Pnt(adrotatedX, adrotatedY) greater than 0 and less that pi/2 then x is greater by adtempdeltax
        If adNewAngleAfterRotationInRadians >= 0 And adNewAngleAfterRotationInRadians <= adHalfPi Then
            adRotatedX = adCenterPointX + adTempDeltaX    'only if sin.>1
        Else
            adRotatedX = adCenterPointX - adTempDeltaX
        End If
        'if the angle of Pnt(adRotatedX, adRotatedY) is less than 90 degrees rotated then y greater by adtempadeltay
        adRotatedY = adCenterPointY + adTempDeltaY
    End Sub


    ''' <summary>
    ''' Only the map name is set here, taken from the contaminant name passed in.
    ''' </summary>
    Public Sub SetEngineeringAnnotations(ByRef aclsEngineeringAnnotations As clsEngineeringAnnotations, ByRef acolLayers As colLayer, ByRef asContaminantName As String)
        'Purpose Routine sets the engineering and map annotation data

        Dim llLayerLoopingIndex As Integer

        'NOTE:  This is meant to set the default values also!

        'Set the map name (same as file name when file first opened)
        aclsEngineeringAnnotations.Name.Value = asContaminantName 'Map Frame Title

        llLayerLoopingIndex = 0

        'some of this is also done in the cls peng annotation init variables
    End Sub



End Module
