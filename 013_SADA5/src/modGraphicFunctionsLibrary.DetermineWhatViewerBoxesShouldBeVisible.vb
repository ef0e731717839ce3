' Works out which viewer controls (the 2D panel, the default 2D picture box, the 3D viewer, the
' four annotation boxes and the memo box) should be visible for a picture content type. It stores
' those choices on the picture properties object so other code can read them. It also copies site
' boundary extents into a map's plot limits and tests whether a Z value falls inside a layer.
' Finally, it copies a control's on-screen pixels into a bitmap through Win32 device contexts. The
' visibility routine works in three steps: one Select sets four local flags, a second Select
' applies them to the controls, and the flags are then written back.
Option Strict Off
Option Explicit On

Module modGraphicFunctionsLibrary


    ''' <summary>
    ''' All four flags start False. A content value that matches no case therefore reaches the Case
    ''' Else below with everything False, which hides every viewer and annotation box. The three "Do
    ''' Nothing" types also leave the flags False, but their controls are left untouched.
    ''' </summary>
    Public Sub DetermineWhatViewerBoxesShouldBeVisible(ByRef alDataSubType As Integer, ByRef aclsEngineeringAnnotations As clsEngineeringAnnotations, ByRef alPictureContent As Integer, ByRef abShowThreeDimensional As Boolean, ByRef aclsPictureTypes As clsPictureTypes, ByRef apbxDefaultTwoDViewer As System.Windows.Forms.PictureBox, ByRef aTwoDViewer As System.Windows.Forms.Panel, ByRef aThreeDViewer As AxThreeD.AxSee3D, ByRef apbxAnnotationRightUpper As System.Windows.Forms.PictureBox, ByRef apbxAnnotationRightLower As System.Windows.Forms.PictureBox, ByRef apbxAnnotationBottom As System.Windows.Forms.PictureBox, ByRef aclsPictureProperties As clsPictureProperties, ByRef apbxAnnotationLowerRightCorner As System.Windows.Forms.PictureBox, ByRef aMemoLabel As System.Windows.Forms.PictureBox, ByRef aclsSADAConstants As clsSADAConstants)
        Dim lbShowThreeDimensional As Boolean = False
        Dim lbShowTwoDimensional As Boolean = False
        Dim lbShowDefaultTwoDimensionalView As Boolean = False
        Dim lbAnnotationShouldBeShown As Boolean = False
        Dim lclsGraphicalConstants As New clsGraphicalConstants

        With aclsPictureTypes

            Select Case alPictureContent

                Case clsPictureTypes.DataPlot

                    ' For data plots the 3D and 2D viewers are mutually exclusive. The default box
                    ' needs the viewer state to be default and the subtype not to be Pooled. For
                    ' example, default state with Pooled data gives default box False and
                    ' annotation False, so only the bordered 2D panel appears.
                    lbShowThreeDimensional = abShowThreeDimensional
                    lbShowTwoDimensional = Not (lbShowThreeDimensional)
                    lbShowDefaultTwoDimensionalView = aclsPictureProperties.TwoDimensionalViewerState = clsGraphicalConstants.TwoDimensionalViewerDefault And (Not (alDataSubType = clsDataSubTypes.Pooled))
                    lbAnnotationShouldBeShown = Not (aclsPictureProperties.TwoDimensionalViewerState = clsGraphicalConstants.TwoDimensionalViewerDefault)

                Case clsPictureTypes.SumOfFractions, clsPictureTypes.EstimationMap, clsPictureTypes.ProbabilityMap, clsPictureTypes.RemedialMap, clsPictureTypes.VarianceMap, clsPictureTypes.StoredModelPlot, clsPictureTypes.ElevationMap, clsPictureTypes.ContouredRiskMap, clsPictureTypes.PointRiskMap, clsPictureTypes.BayesianBasedProbabilityMap, clsPictureTypes.BayesianBasedVarianceMap, clsPictureTypes.NRCPriorMuMap, clsPictureTypes.NRCPriorSigmaMap, clsPictureTypes.PointDoseMap, clsPictureTypes.DoseMap, clsPictureTypes.CrossValidationMap, clsPictureTypes.LISAMap, clsPictureTypes.SoftAreaOfConcernMap, clsPictureTypes.AverageOfSimulations, clsPictureTypes.GeostatisticalSimulationMap, clsPictureTypes.UserDefinedModelPlot, clsPictureTypes.MapMath, clsPictureTypes.ProbabilityFromSimulations, clsPictureTypes.VarianceFromSimulations, clsPictureTypes.SmoothedDataPlot, clsPictureTypes.RatioMap

                    ' Map-style pictures use the same rules as data plots, except that pooled data
                    ' gets no exception: a default viewer state alone turns on the default box.
                    lbShowThreeDimensional = abShowThreeDimensional
                    lbShowTwoDimensional = Not (lbShowThreeDimensional)
                    lbShowDefaultTwoDimensionalView = aclsPictureProperties.TwoDimensionalViewerState = clsGraphicalConstants.TwoDimensionalViewerDefault
                    lbAnnotationShouldBeShown = Not (aclsPictureProperties.TwoDimensionalViewerState = clsGraphicalConstants.TwoDimensionalViewerDefault)


                Case clsPictureTypes.EmptyPlotMap

                    ' An empty plot map always uses the 2D panel and never the default box.
                    ' Annotations still follow the viewer state.
                    lbShowThreeDimensional = False
                    lbShowTwoDimensional = True
                    lbShowDefaultTwoDimensionalView = False
                    lbAnnotationShouldBeShown = Not (aclsPictureProperties.TwoDimensionalViewerState = clsGraphicalConstants.TwoDimensionalViewerDefault)

                Case clsPictureTypes.RoseVariographyDiagram

                    ' The rose diagram always shows the default box and never shows annotations,
                    ' whatever the viewer state.
                    lbShowThreeDimensional = False
                    lbShowTwoDimensional = True
                    lbShowDefaultTwoDimensionalView = True
                    lbAnnotationShouldBeShown = False
                Case clsPictureTypes.HistogramPlot, clsPictureTypes.OrdinaryCorrelationPlot, clsPictureTypes.HistogramOfModelResults, clsPictureTypes.CostBenefitPlot, clsPictureTypes.CDFPictureForData, clsPictureTypes.CDFPictureForModeledValues, clsPictureTypes.AnalyteAndCoAnalytePlot

                    ' Statistical plots always get the plain 2D panel, with no default box and no
                    ' annotations.
                    lbShowThreeDimensional = False
                    lbShowTwoDimensional = True
                    lbShowDefaultTwoDimensionalView = False
                    lbAnnotationShouldBeShown = False

                Case clsPictureTypes.GridMap, clsPictureTypes.NewSampleMap, clsPictureTypes.ScreenByAnalysis, clsPictureTypes.ScreenByConcentration, clsPictureTypes.MARSSIMDataComboPlot


                    lbShowThreeDimensional = False
                    lbShowTwoDimensional = True
                    ' The default box needs both a default viewer state and ChemicalID above zero.
                    ' With the default state and ChemicalID of 0, all flags except 2D are False,
                    ' so the 2D panel shows without the default box and without annotations.
                    lbShowDefaultTwoDimensionalView = ((aclsPictureProperties.TwoDimensionalViewerState = clsGraphicalConstants.TwoDimensionalViewerDefault) And (ChemicalID > 0))
                    lbAnnotationShouldBeShown = Not (aclsPictureProperties.TwoDimensionalViewerState = clsGraphicalConstants.TwoDimensionalViewerDefault)

                Case clsPictureTypes.EmptyPictureTypeSlotT, clsPictureTypes.EmptyPictureTypeSlotU, clsPictureTypes.EmptyPictureTypeSlotV, clsPictureTypes.EmptyPictureTypeSlotW, clsPictureTypes.EmptyPictureTypeSlotX, clsPictureTypes.EmptyPictureTypeSlotY, clsPictureTypes.EmptyPictureTypeSlotZ


                    ' Empty slot types get the same plain 2D treatment as the statistical plots.
                    lbShowThreeDimensional = False
                    lbShowTwoDimensional = True
                    lbShowDefaultTwoDimensionalView = False
                    lbAnnotationShouldBeShown = False

                Case clsPictureTypes.CoreHoleScanPlot, clsPictureTypes.BetaDistributionPlot, clsPictureTypes.MultipleVerticalProfilePlot

                    'Do Nothing

            End Select
        End With

        Select Case alPictureContent

            ' These three types are skipped here, so their viewer and annotation controls keep
            ' whatever visibility they already had.
            Case clsPictureTypes.CoreHoleScanPlot, clsPictureTypes.BetaDistributionPlot, clsPictureTypes.MultipleVerticalProfilePlot

                'Do Nothing
            Case Else

                apbxDefaultTwoDViewer.Visible = lbShowDefaultTwoDimensionalView
                aTwoDViewer.Visible = lbShowTwoDimensional
                aThreeDViewer.Visible = lbShowThreeDimensional

                ' The annotation boxes change only when the flag is True. If AnnotationOption
                ' matches none of the five cases below, the annotation boxes keep their previous
                ' visibility.
                If lbAnnotationShouldBeShown = True Then

                    With aclsEngineeringAnnotations


                        Select Case .AnnotationOption

                            Case clsGraphicalConstants.EngineeringAnnotations_UseAll
                                apbxAnnotationBottom.Visible = lbAnnotationShouldBeShown
                                apbxAnnotationRightUpper.Visible = lbAnnotationShouldBeShown
                                apbxAnnotationRightLower.Visible = lbAnnotationShouldBeShown
                                apbxAnnotationLowerRightCorner.Visible = lbAnnotationShouldBeShown
                                ' The memo box needs both the annotation flag and the memo's own
                                ' Show setting.
                                aMemoLabel.Visible = lbAnnotationShouldBeShown And .Memo.Show
                            ' This option hides only the upper right box. The lower right box and
                            ' the corner box stay visible alongside the bottom strip.
                            Case clsGraphicalConstants.EngineeringAnnotations_UseOnlyBottom
                                apbxAnnotationBottom.Visible = lbAnnotationShouldBeShown
                                apbxAnnotationRightUpper.Visible = False
                                apbxAnnotationRightLower.Visible = lbAnnotationShouldBeShown
                                apbxAnnotationLowerRightCorner.Visible = lbAnnotationShouldBeShown
                                aMemoLabel.Visible = lbAnnotationShouldBeShown And .Memo.Show
                            ' This option is like the bottom-only option, but it also hides the
                            ' lower right corner box.
                            Case clsGraphicalConstants.EngineeringAnnotations_UseOnlyBottomMinusLogoBox
                                apbxAnnotationBottom.Visible = lbAnnotationShouldBeShown
                                apbxAnnotationRightUpper.Visible = False
                                apbxAnnotationRightLower.Visible = lbAnnotationShouldBeShown
                                apbxAnnotationLowerRightCorner.Visible = False
                                aMemoLabel.Visible = lbAnnotationShouldBeShown And .Memo.Show
                            ' The right-only layout hides the bottom strip, the corner box and the
                            ' memo whatever the memo's Show setting is.
                            Case clsGraphicalConstants.EngineeringAnnotations_UseOnlyRight
                                apbxAnnotationBottom.Visible = False
                                apbxAnnotationRightUpper.Visible = lbAnnotationShouldBeShown
                                apbxAnnotationRightLower.Visible = lbAnnotationShouldBeShown
                                apbxAnnotationLowerRightCorner.Visible = False
                                aMemoLabel.Visible = False
                            ' This option is the right-only layout with the corner box shown as
                            ' well. The memo stays hidden.
                            Case clsGraphicalConstants.EngineeringAnnotations_UseOnlyRightPlusLogoBox
                                apbxAnnotationBottom.Visible = False
                                apbxAnnotationRightUpper.Visible = lbAnnotationShouldBeShown
                                apbxAnnotationRightLower.Visible = lbAnnotationShouldBeShown
                                apbxAnnotationLowerRightCorner.Visible = lbAnnotationShouldBeShown
                                aMemoLabel.Visible = False

                        End Select

                    End With

                Else

                    ' With no annotations, all five annotation controls are hidden explicitly, so
                    ' none from an earlier picture stays on screen.
                    apbxAnnotationBottom.Visible = False
                    apbxAnnotationRightUpper.Visible = False
                    apbxAnnotationRightLower.Visible = False
                    apbxAnnotationLowerRightCorner.Visible = False
                    aMemoLabel.Visible = False

                End If

        End Select


        With lclsGraphicalConstants
            ' This runs for every content type, including the three skipped types, whose False
            ' flag always gives a single border. The border is dropped only when the default box
            ' is shown.
            If lbShowDefaultTwoDimensionalView = True Then
                aTwoDViewer.BorderStyle = BorderStyle.None
            Else
                aTwoDViewer.BorderStyle = BorderStyle.FixedSingle
            End If
        End With


        ' The computed flags are stored even for skipped types. For those, the stored values are
        ' all False, whatever the controls actually show.
        aclsPictureProperties.ThreeDViewerShouldBeShown = lbShowThreeDimensional
        aclsPictureProperties.TwoDViewerShouldBeShown = lbShowTwoDimensional
        aclsPictureProperties.DefaultLegendPictureBoxShouldBeShown = lbShowDefaultTwoDimensionalView
        aclsPictureProperties.AnnotationShouldBeShown = lbAnnotationShouldBeShown


    End Sub

    ''' <summary>
    ''' Model views take their horizontal limits from the site boundary easting range and their
    ''' vertical limits from its northing range. The data extent and grid definition passed in are
    ''' not read.
    ''' </summary>
    Public Sub DeterminePlotMinMaxForModelViews(ByRef aTheMap As clsMapStructure, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsGridDefinition As clsGridDefinition)

        aTheMap.HorizontalPlotMinimum = aclsSiteBoundaries.EastingMinimum
        aTheMap.HorizontalPlotMaximum = aclsSiteBoundaries.EastingMaximum

        Dim ldPlotMinimumY As Double
        Dim ldPlotMaximumY As Double

        aTheMap.VerticalPlotMinimum = aclsSiteBoundaries.NorthingMinimum
        aTheMap.VerticalPlotMaximum = aclsSiteBoundaries.NorthingMaximum

    End Sub

    ''' <summary>
    ''' Data views use the same site boundary mapping as model views. Easting sets the horizontal
    ''' limits and northing sets the vertical limits.
    ''' </summary>
    Public Sub DeterminePlotMinMaxForDataViews(ByRef aTheMap As clsMapStructure, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsSiteBoundaries As clsDataSpatialExtent)

        With aTheMap

            .HorizontalPlotMaximum = aclsSiteBoundaries.EastingMaximum
            .HorizontalPlotMinimum = aclsSiteBoundaries.EastingMinimum
            .VerticalPlotMaximum = aclsSiteBoundaries.NorthingMaximum
            .VerticalPlotMinimum = aclsSiteBoundaries.NorthingMinimum

        End With

    End Sub

    ''' <summary>
    ''' A layer with begin different from end is treated as the half-open range from begin up to,
    ''' but not including, end. For example, with begin 0 and end 10, Z of 0 or 5 is plotted and Z
    ''' of 10 is not. If begin is greater than end, no Z passes.
    ''' </summary>
    Public Function WePlotThisPoint(ByRef ldZ As Double, ByRef ldZLayerBegin As Double, ByRef ldZLayerEnd As Double) As Boolean

        Dim lbWePlotThisPoint As Boolean

        ' A zero-thickness layer plots only an exact match. With begin and end both 3, only Z
        ' equal to 3 returns True.
        If ldZLayerBegin = ldZLayerEnd Then
            If ldZ = ldZLayerBegin Then
                lbWePlotThisPoint = True
            Else
                lbWePlotThisPoint = False
            End If
        End If

        ' This test and the one above are mutually exclusive, so exactly one of them assigns the
        ' result before it is returned.
        If ldZLayerBegin <> ldZLayerEnd Then
            lbWePlotThisPoint = (ldZLayerBegin <= ldZ) And (ldZ < ldZLayerEnd)
        End If

        WePlotThisPoint = lbWePlotThisPoint

    End Function
    ''' <summary>
    ''' Description:
    ''' This subroutine is used to send contents of a rich text box to the printer output
    ''' module like a picture box. See ReturnArrayOfAnnotationPictures.
    ''' </summary>
    Public Function ReturnARichTextBoxContentsAsBitmap(ByRef aRichTextBoxControl As System.Windows.Forms.RichTextBox) As System.Drawing.Bitmap

        ' The function copies the control's current screen pixels into a new bitmap of the
        ' control's size. It then hands that bitmap back as the function result.
        Dim lhSrcImageDC As IntPtr
        Dim lhDestImageDC As IntPtr

        ' The source device context is taken before Try, so the Finally block releases it even
        ' when the bitmap creation or the copy throws.
        lhSrcImageDC = GetDC(aRichTextBoxControl.Handle)
        Try


        ' A control with zero width or height makes the Bitmap constructor throw. The exception
        ' passes to the caller after the source context is released.
        ReturnARichTextBoxContentsAsBitmap = New Bitmap(aRichTextBoxControl.Width(), aRichTextBoxControl.Height())

        Dim Graphic1 As Graphics = Graphics.FromImage(ReturnARichTextBoxContentsAsBitmap)
        ' The bitmap's Graphics supplies a destination device context, so BitBlt can draw straight
        ' into the bitmap's pixels.
        lhDestImageDC = Graphic1.GetHdc()


        BitBlt(lhDestImageDC, 0, 0, ReturnARichTextBoxContentsAsBitmap.Width, ReturnARichTextBoxContentsAsBitmap.Height, lhSrcImageDC, 0, 0, &HCC0020)
        ' The Graphics object cannot be used while its device context is held. The context is
        ' released here, before the Graphics is disposed and before the bitmap is returned.
        Graphic1.ReleaseHdc(lhDestImageDC)
        Graphic1.Dispose()
        Finally
            ' ReleaseDC is given the same window handle that was used with GetDC, which pairs the
            ' release with that acquisition.
            ReleaseDC(aRichTextBoxControl.Handle, lhSrcImageDC)
        End Try

    End Function

    ''' <summary>
    ''' This follows the same capture steps as the rich text box version, applied to a label. It
    ''' returns a bitmap sized to the label's width and height.
    ''' </summary>
    Public Function ReturnLabelContentsAsBitmap(ByRef aLabel As System.Windows.Forms.Label) As System.Drawing.Bitmap

        Dim lhSrcImageDC As IntPtr
        Dim lhDestImageDC As IntPtr

        ' As in the rich text box capture, the label's device context is taken before Try so the
        ' Finally block always releases it.
        lhSrcImageDC = GetDC(aLabel.Handle)
        Try


        ReturnLabelContentsAsBitmap = New Bitmap(aLabel.Width(), aLabel.Height())

        Dim Graphic1 As Graphics = Graphics.FromImage(ReturnLabelContentsAsBitmap)
        lhDestImageDC = Graphic1.GetHdc()


        ' The copy starts at the top left of both contexts and covers the whole bitmap, which has
        ' the same size as the label.
        BitBlt(lhDestImageDC, 0, 0, ReturnLabelContentsAsBitmap.Width, ReturnLabelContentsAsBitmap.Height, lhSrcImageDC, 0, 0, &HCC0020)
        Graphic1.ReleaseHdc(lhDestImageDC)
        Graphic1.Dispose()
        Finally
            ' This releases the label's screen device context, matching the GetDC call above.
            ReleaseDC(aLabel.Handle, lhSrcImageDC)
        End Try

    End Function

End Module
