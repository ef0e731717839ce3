' Sets picture-box scaling for general plots, builds the text for title tokens, picks the base
' picture content, and turns block categories into colors.
' DetermineDefaultPictureScalingForGeneralPlots measures the Y title, the Y and X tick labels, the
' X and main titles and the legend names on the picture box's Graphics. It turns those sizes into
' fractions of the picture's width or height. It then enlarges the data ranges so that those
' margins fit around them. When the aspect ratio must be kept, it calls ScaleToMaximizeABoxInABox
' and stretches that box until it holds the enlarged ranges. TitleFunction maps a token name to
' text drawn from whichever optional parameter objects the caller passes. The other two routines
' write their results into the caller's objects or arrays through ByRef parameters.
Option Strict Off
Option Explicit On

Partial Module modGraphicFunctionsLibrary

    ''' <summary>
    ''' Returns a user-coordinate scale (left, top, width and a negative height) through its ByRef
    ''' outputs and changes nothing on the graph structure itself. The data range sits centred in
    ''' this scale, with enough extra range on each side to hold the titles, tick labels and legend.
    ''' Every text size is measured in pixels and then divided by a picture dimension, so each
    ''' margin is a fraction of the picture. That fraction is later used to widen the data span.
    ''' </summary>
    Public Sub DetermineDefaultPictureScalingForGeneralPlots(ByRef aclsGraphStructure As clsGraphStructure, ByRef abPreserveAspectRatio As Boolean, ByRef adPictureScaleWidth As Double, ByRef adPictureScaleHeight As Double, ByRef adPictureScaleLeft As Double, ByRef adPictureScaleTop As Double)

        'This subroutine servers to scale the picture box in order to approximately maximize the area of
        'the picture box to be filled by the various components of the plot, including the axes, labels, titles, etc and their respective fonts.
        'It scales the provided picture.

        Dim liTempCounter As Integer
        Dim ldTempSize As Double
        Dim ldSpacing As Double
        Dim ldCurPlotSizeX As Double
        Dim ldCurPlotSizeY As Double
        Dim ldVerticalScaleFactor As Double
        Dim ldTitleLabelTicksFactor As Double
        Dim ldIdealPlotSizeX As Double
        Dim ldIdealPlotSizeY As Double
        Dim ldFinalPlotSizeX As Double
        Dim ldFinalPlotSizeY As Double
        Dim ldVerticalLabelTitleLabelTicksFactor As Double
        Dim ldSpaceBetweenTitleAndYTitleLabel As Double
        Dim ldSpaceBetweenTitleAndXTitleLabel As Double
        Dim ldSpaceBetweenMainTitleAndPicture As Double
        Dim ldMinimumPictureScaleHeightAsPercent As Double
        Dim ldMinimumPictureScaleWidthAsPercent As Double
        Dim ldHorizontalScalingNeeded As Double
        Dim ldYRatio As Double
        Dim ldAdjustmentRatio As Double
        Dim ldMaximumYLabel As Double
        Dim ldXTitleFontHeightStandardized As Double
        Dim ldMainTitleFontHeightStandardized As Double
        Dim ldXTicklabelFontHeightStandardized As Double
        Dim ldRightAxisPadding As Double
        Dim ldScaleFactor As Double

        Dim lsTitleFont As String
        Dim loGraphicsObject As Drawing.Graphics
        Dim lsTempString As String
        Dim lsMeasureString As System.Drawing.SizeF
        Dim liFont As Font
        Dim foFontFamily As FontFamily
        Dim loFontStyle As FontStyle

        ' This Graphics object is used only for MeasureString, so every measurement below is in
        ' pixels of the picture box's device.
        loGraphicsObject = aclsGraphStructure.PictureBox.CreateGraphics

        ' A fixed 7% of the width is always reserved, on top of the measured margins, in the
        ' horizontal sum further down.
        ldMinimumPictureScaleWidthAsPercent = 0.07
        lsTitleFont = aclsGraphStructure.TitleInformation.YTitleFont.FontFamily.Name
        foFontFamily = New FontFamily(lsTitleFont)
        loFontStyle = aclsGraphStructure.TitleInformation.YTitleFont.Style
        'Make any error that occurs during execution to be skipped over.
        On Error Resume Next

        ' The Y title font keeps its family and style, but its size comes from the scaled Y title
        ' size rather than the font's own size.
        liFont = New Font(foFontFamily, aclsGraphStructure.YTitleFontSizeScaled, loFontStyle)

        ldVerticalLabelTitleLabelTicksFactor = 0
        ' Each character is measured on its own, and only the widest one is kept as a fraction of
        ' the picture width. For example, a widest character of 12 px on a 400 px picture gives
        ' 0.03.
        For liTempCounter = 1 To Len(aclsGraphStructure.YAxisTitle)
            'Width of the term 'yAxisTitle' is the majority of the font being used in this figure.
            'use MeasureString function to obtain this value.
            'that is the width of the longest string ( vertical text )
            lsMeasureString = loGraphicsObject.MeasureString(Mid(aclsGraphStructure.YAxisTitle, liTempCounter, 1), liFont)
            ldTempSize = System.Math.Abs(lsMeasureString.Width) / aclsGraphStructure.PictureBox.Width
            ldVerticalLabelTitleLabelTicksFactor = Max(ldVerticalLabelTitleLabelTicksFactor, ldTempSize)
        Next liTempCounter

        ' Doubling the widest character gives the Y title's share of the width; the 0.03 example
        ' becomes 0.06.
        ldVerticalLabelTitleLabelTicksFactor = 2 * ldVerticalLabelTitleLabelTicksFactor
        ' The Y title spacing percent is counted twice in the horizontal margin sum.
        ldSpaceBetweenTitleAndYTitleLabel = aclsGraphStructure.SpacingPercentBetweenYTitleAndYAxis * 2


        ' Holds the vertical data span only while the tick values are generated; it is recomputed
        ' as the enlarged vertical size after the margin sums.
        ldIdealPlotSizeY = aclsGraphStructure.VerticalPlotMaximum - aclsGraphStructure.VerticalPlotMinimum
        ldTitleLabelTicksFactor = 0
        For liTempCounter = 0 To aclsGraphStructure.NumberOfTickMarks
            ' Tick values are evenly spaced from VerticalPlotMinimum, one for each index from 0 to
            ' NumberOfTickMarks. For example, a range of 0 to 100 with 4 tick marks gives 0, 25,
            ' 50, 75 and 100.
            ldYRatio = (ldIdealPlotSizeY / (aclsGraphStructure.NumberOfTickMarks)) * liTempCounter + aclsGraphStructure.VerticalPlotMinimum
            lsTempString = ldYRatio.ToString

            foFontFamily = New FontFamily(aclsGraphStructure.AxisFormat.YAxisFont.FontFamily.Name)
            loFontStyle = aclsGraphStructure.AxisFormat.YAxisFont.Style
            liFont = New Font(foFontFamily, aclsGraphStructure.YAxisFontSizeScaled, loFontStyle)

            ' Each tick value is measured in its default ToString form, and the widest one in
            ' pixels is kept in ldTitleLabelTicksFactor.
            lsMeasureString = loGraphicsObject.MeasureString(lsTempString, liFont)
            ldTempSize = lsMeasureString.Width
            ldTitleLabelTicksFactor = Max(ldTitleLabelTicksFactor, ldTempSize)
            lsMeasureString.Width = ldTempSize
        Next liTempCounter

        ' The widest Y tick label is taken as a fraction of SourcePictureBox's width, not
        ' PictureBox's, and then doubled. For example, 40 px on 400 px gives 0.1, which becomes
        ' 0.2.
        ldScaleFactor = System.Math.Abs(ldTitleLabelTicksFactor / aclsGraphStructure.SourcePictureBox.Width) * 2

        ' A fixed 7% of the height is always reserved in the vertical margin sum.
        ldMinimumPictureScaleHeightAsPercent = 0.07
        ldXTitleFontHeightStandardized = 0
        lsTitleFont = aclsGraphStructure.TitleInformation.XTitleFont.FontFamily.Name
        foFontFamily = New FontFamily(lsTitleFont)
        loFontStyle = aclsGraphStructure.TitleInformation.XTitleFont.Style
        liFont = New Font(foFontFamily, aclsGraphStructure.XTitleFontSizeScaled, loFontStyle)
        lsMeasureString = loGraphicsObject.MeasureString(aclsGraphStructure.XAxisTitle, liFont)
        ' The X title's rendered height, as a fraction of the picture height, is one of the terms
        ' in the vertical margin.
        ldXTitleFontHeightStandardized = System.Math.Abs(lsMeasureString.Height / aclsGraphStructure.PictureBox.Height)

        lsTitleFont = aclsGraphStructure.TitleInformation.MainTitleFont.FontFamily.Name
        foFontFamily = New FontFamily(lsTitleFont)
        loFontStyle = aclsGraphStructure.TitleInformation.MainTitleFont.Style
        liFont = New Font(foFontFamily, aclsGraphStructure.MainTitleFontSizeScaled, loFontStyle)
        lsMeasureString = loGraphicsObject.MeasureString(aclsGraphStructure.Maintitle, liFont)
        ' The main title's height, as a fraction of the picture height, is also reserved in the
        ' vertical margin.
        ldMainTitleFontHeightStandardized = System.Math.Abs(lsMeasureString.Height / aclsGraphStructure.PictureBox.Height)

        ldTempSize = aclsGraphStructure.HorizontalPlotMaximum
        lsTempString = ldTempSize.ToString
        foFontFamily = New FontFamily(aclsGraphStructure.AxisFormat.XAxisFont.FontFamily.Name)
        loFontStyle = aclsGraphStructure.AxisFormat.XAxisFont.Style
        liFont = New Font(foFontFamily, aclsGraphStructure.XAxisFontSizeScaled, loFontStyle)

        ' XTickMarkLabels must hold entries 0 through NumberOfTickMarks. After the loop,
        ' lsMeasureString and lsTempString describe the last label only.
        For liTempCounter = 0 To aclsGraphStructure.NumberOfTickMarks
            lsTempString = aclsGraphStructure.XTickMarkLabels(liTempCounter)
            lsMeasureString = loGraphicsObject.MeasureString(lsTempString, liFont)
            ldTempSize = lsMeasureString.Width
            ldMaximumYLabel = Max(ldTitleLabelTicksFactor, ldTempSize)
            lsMeasureString.Width = ldTempSize
        Next liTempCounter

        ' Only the height of the last X tick label is used. All labels share one font, so a
        ' single-line label gives the same height whichever label is measured.
        ldXTicklabelFontHeightStandardized = System.Math.Abs(lsMeasureString.Height / aclsGraphStructure.PictureBox.Height)

        ' HorizontalTickMarkPercentSize is added directly to the vertical margin sum, as a
        ' fraction of the height.
        ldHorizontalScalingNeeded = aclsGraphStructure.HorizontalTickMarkPercentSize
        'Next, determine the spacing required for the legend information.
        If aclsGraphStructure.CreateLegend Then
            ' With a legend, the widest legend name (indices 1 to NumberOfLines) is widened by
            ' half and divided by the picture height. For example, 80 px becomes 120 px, which on
            ' a 400 px picture gives 0.3 as right padding.
            ldSpacing = 0
            foFontFamily = New FontFamily(aclsGraphStructure.AxisFormat.LegendAxisFont.FontFamily.Name)
            loFontStyle = aclsGraphStructure.AxisFormat.LegendAxisFont.Style
            On Error Resume Next
            ' The legend font uses the font's own Size, not a scaled size as the titles and axes
            ' do.
            liFont = New Font(foFontFamily, aclsGraphStructure.AxisFormat.LegendAxisFont.Size, loFontStyle)
            lsMeasureString = loGraphicsObject.MeasureString(lsTempString, liFont)
            For liTempCounter = 1 To aclsGraphStructure.NumberOfLines
                lsMeasureString = loGraphicsObject.MeasureString(aclsGraphStructure.LegendName(liTempCounter), liFont)
                ldSpacing = System.Math.Max(ldSpacing, lsMeasureString.Width)
            Next liTempCounter
            ldSpacing = 1.5 * ldSpacing
            ldRightAxisPadding = ldSpacing / aclsGraphStructure.PictureBox.Height
        Else
            ' Without a legend, nothing is added to the horizontal margin for the right side.
            ldRightAxisPadding = 0
        End If

        'Get the vertical axes padding so that it is consistent with version 4.4 and prior, before flipping the order of the legends
        ldSpaceBetweenTitleAndXTitleLabel = aclsGraphStructure.SpacingPercentBetweenXTitleAndXAxis

        ldSpaceBetweenMainTitleAndPicture = aclsGraphStructure.SpacingPercentBetweenMainTitleAndPicture
        ' Abs keeps both spans positive whatever the order of minimum and maximum, so later ratios
        ' and comparisons work on sizes.
        ldCurPlotSizeX = System.Math.Abs((aclsGraphStructure.HorizontalPlotMaximum) - (aclsGraphStructure.HorizontalPlotMinimum))
        ldCurPlotSizeY = System.Math.Abs((aclsGraphStructure.VerticalPlotMaximum) - (aclsGraphStructure.VerticalPlotMinimum))
        'do the simultaneous eq to calculate fraction used by 'extra' stuff.
        ldIdealPlotSizeX = ldCurPlotSizeX / (1 - (ldScaleFactor + ldVerticalLabelTitleLabelTicksFactor + ldMinimumPictureScaleWidthAsPercent + ldVerticalScaleFactor + ldSpaceBetweenTitleAndYTitleLabel + ldRightAxisPadding))

        'the vertical fraction includes the heights of the horizontal tick mark labels, the x title label, the main label, and the spaces
        'between each of these labels and the plot (padding)
        'Note, ideal plot size y is negative and ratio would thus have to be - also
        ldIdealPlotSizeY = -ldCurPlotSizeY / (1 - (ldMinimumPictureScaleHeightAsPercent + ldXTitleFontHeightStandardized + ldSpaceBetweenTitleAndXTitleLabel + ldXTicklabelFontHeightStandardized + ldHorizontalScalingNeeded + ldMainTitleFontHeightStandardized + ldSpaceBetweenMainTitleAndPicture))

        'And now all we have to do is final plot size is that we have to keep 'the longest
        'ratio the measure of width in the plot.
        If (abPreserveAspectRatio = False) Then
            ' The vertical ideal size is computed as a negative value, so it is negated here to
            ' give a positive height.
            ldFinalPlotSizeX = ldIdealPlotSizeX
            ldFinalPlotSizeY = -ldIdealPlotSizeY
        Else
            ' Returns the smallest box with the source picture's width-to-height ratio that still
            ' contains the raw data spans. It ignores the margins, which is why the two checks
            ' below enlarge it.
            Call ScaleToMaximizeABoxInABox(ldCurPlotSizeX, ldCurPlotSizeY, aclsGraphStructure.SourcePictureBox.Width, aclsGraphStructure.SourcePictureBox.Height, ldFinalPlotSizeX, ldFinalPlotSizeY)

            ldAdjustmentRatio = ldFinalPlotSizeY / ldFinalPlotSizeX
            ' Both sides grow by the same factor, so the aspect ratio is kept. For example, a 100
            ' by 75 box with an ideal width of 150 gives a factor of 1.5 and becomes 150 by 112.5.
            If ldFinalPlotSizeX < ldIdealPlotSizeX Then
                'if it is also smaller in the x, stretch the y to try to match it with x
                ldYRatio = ldIdealPlotSizeX / ldFinalPlotSizeX
                ldFinalPlotSizeX = ldIdealPlotSizeX
                ldFinalPlotSizeY = ldFinalPlotSizeY * ldYRatio
            End If
            ' This second step can only enlarge the box. Once both checks have run, width and
            ' height are each at least their ideal sizes and the ratio is unchanged.
            If ldFinalPlotSizeY < System.Math.Abs(ldIdealPlotSizeY) Then 'check that the x portion is as long as the y portion
                'if it is also smaller in the y portion, stretch the x portion to try to match  with y
                ldYRatio = System.Math.Abs(ldIdealPlotSizeY / ldFinalPlotSizeY)
                ldFinalPlotSizeY = System.Math.Abs(ldIdealPlotSizeY)
                ldFinalPlotSizeX = ldFinalPlotSizeX * ldYRatio
            End If
        End If

        'This is 'why we go to all of this trouble - to find the ideal scaling factor.
        adPictureScaleLeft = aclsGraphStructure.HorizontalPlotMinimum + (ldCurPlotSizeX / 2.0#) - (ldFinalPlotSizeX / 2.0#)
        ' Left (above) and top both centre the final box on the data range. For example, a
        ' vertical range of 0 to 100 with a final height of 150 gives a top of 100 - 50 + 75 =
        ' 125.
        adPictureScaleTop = (aclsGraphStructure.VerticalPlotMaximum) - (ldCurPlotSizeY / 2.0#) + (System.Math.Abs((ldFinalPlotSizeY / 2.0#)))
        adPictureScaleWidth = ldFinalPlotSizeX
        ' The height is negative so that coordinates fall from the top value downward, matching a
        ' top set at the upper end of the vertical range.
        adPictureScaleHeight = -ldFinalPlotSizeY
        ' Only the last font and font family created above are disposed here.
        liFont.Dispose()
        foFontFamily.Dispose()

    End Sub

    ''' <summary>
    ''' Finds the smallest box with the exterior box's aspect ratio that contains the interior box,
    ''' and returns its size through the last two ByRef parameters. It first keeps the interior
    ''' width and derives the height from the exterior ratio. If that height is too short, it keeps
    ''' the interior height and derives the width instead. For example, an interior of 100 by 100 in
    ''' a 400 by 300 exterior gives a height of 75. That is less than 100, so the result becomes
    ''' 133.3 by 100.
    ''' </summary>
    Public Sub ScaleToMaximizeABoxInABox(ByRef adInteriorBoxWidth As Double, ByRef adInteriorBoxHeight As Double, ByRef adExteriorBoxWidth As Double, ByRef adExteriorBoxHeight As Double, ByRef adExteriorBoxScaleWidth As Double, ByRef adExteriorBoxScaleHeight As Double)

        'this is a straight forward algorithm based on scaling the maximum total area of a user interface interior box
        'to the maximum total area of a user interface exterior box.  This algorithm is a clean way of fitting the
        'largest amount of stuff onto the screen if you know whether width or height is going to be the limiting factor

        Dim ldYRatio As Double
        Dim ldScaledIdealY As Double
        Dim ldScaledIdealX As Double

        If (adInteriorBoxWidth = 0 And adInteriorBoxHeight = 0) Then
            ldScaledIdealX = 1
            ldScaledIdealY = 1
        End If
        ldScaledIdealX = adInteriorBoxWidth
        ' The exterior width is used as a divisor, so it must be nonzero.
        ldYRatio = adExteriorBoxHeight / adExteriorBoxWidth
        ldScaledIdealY = ldYRatio * adInteriorBoxWidth

        'this code is all about making sure the height of the exterior box matches the aspect ratio of the interior box
        'make it as wide and high as you can.
        If (ldScaledIdealY < adInteriorBoxHeight) Then
            ldScaledIdealY = adInteriorBoxHeight
            ldYRatio = adExteriorBoxWidth / adExteriorBoxHeight
            ldScaledIdealX = ldYRatio * adInteriorBoxHeight
        End If
        adExteriorBoxScaleWidth = ldScaledIdealX
        adExteriorBoxScaleHeight = ldScaledIdealY

    End Sub

    ''' <summary>
    ''' Returns the text for one title token, matched through StringsAreTheSame against a fixed set
    ''' of names. Each If is independent, so when several match, the later one wins. A token that
    ''' matches nothing leaves the result unassigned, so the function returns Nothing. Direction
    ''' tokens depend on TitleId, while the other tokens read the optional parameter objects, most
    ''' of which are checked with IsNothing first.
    ''' </summary>
    Public Function TitleFunction(ByRef TheExpressionString As String, ByRef TitleId As Integer, ByRef alPictureContent As Integer, Optional ByRef aclsRiskParameters As clsRiskParameters = Nothing, Optional ByRef alNewSamplingChoice As Integer = 0, Optional ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters = Nothing, Optional ByRef asPrimaryEastingColumnName As String = "", Optional ByRef asPrimaryNorthingColumnName As String = "", Optional ByRef asPrimaryVerticalColumnName As String = "", Optional ByRef adIKCutoffValue As Double = 0.0#, Optional ByRef alDecisionFrameworkScale As Integer = 0, Optional ByRef aclsAnalysisTypes As clsAnalysisTypes = Nothing, Optional ByRef asContaminantName As String = "", Optional ByRef asCasNumber As String = "", Optional ByRef aclsMediaData As clsMediaData = Nothing, Optional ByRef acolCurrentLayers As colLayer = Nothing, Optional ByRef aclsGeospatialParameters As clsGeospatialParameters = Nothing, Optional ByRef asSelectedCriteriaFieldName As String = "", Optional ByRef adSelectedCriteriaValue As Double = 0.0#, Optional ByRef asCoAnalyteName As String = "") As String

        ' Used only to reach SamplingDesigns for the Sample Scheme token, and released before the
        ' result is returned.
        Dim lclsSADAConstants As clsSADAConstants
        Dim lsTempString As String
        Dim lclsSampleDesigns As clsSampleDesigns

        lclsSADAConstants = New clsSADAConstants

        ' With TitleId 1, the database column name is used, but an empty name falls back to
        ' "Easting".
        If TitleId = 1 Then
            If StringsAreTheSame(TheExpressionString, "SADA Direction") Then lsTempString = "Easting"
            If StringsAreTheSame(TheExpressionString, "Database Direction") Then
                If (asPrimaryEastingColumnName = "") Then
                    lsTempString = "Easting"
                Else
                    lsTempString = asPrimaryEastingColumnName
                End If
            End If
        End If
        If TitleId = 2 Then
            If StringsAreTheSame(TheExpressionString, "SADA Direction") Then lsTempString = "Northing"
            ' Unlike TitleId 1, an empty northing column name is returned as it is, with no
            ' fallback.
            If StringsAreTheSame(TheExpressionString, "Database Direction") Then lsTempString = asPrimaryNorthingColumnName
        End If
        'PLEASE NOTE:  THE CURRENT TITLEID CONSTANTS ARE HARD CODED IN SOME LOCATIONS ELSEWHERE IN THIS MODULE.  IF YOU CHANGE THE VALUES HERE,
        'YOU MAY NEED TO MAKE CHANGES IN OTHER LOCATIONS IN THIS MODULE.

        'three variables may be printed in the future - IK cutoff Value, Type of goodness test, and DQO type
        On Error Resume Next

        ' Errors are skipped from here on. A token that reads from an absent object, such as
        ' Decision Basis with Nothing passed, leaves the result unchanged instead of raising.
        If TitleId = 7 Then
            If StringsAreTheSame(TheExpressionString, "SADA Direction") Then lsTempString = "Depth"
            If StringsAreTheSame(TheExpressionString, "Database Direction") Then lsTempString = asPrimaryVerticalColumnName
        End If
        If StringsAreTheSame(TheExpressionString, "CoAnalyte Name") Then lsTempString = asCoAnalyteName
        If StringsAreTheSame(TheExpressionString, "IK Cutoff Value") Then
            ' The cutoff is reported only for OrdinaryCorrelationPlot content; for any other
            ' picture content the token leaves the result unchanged.
            If alPictureContent = clsPictureTypes.OrdinaryCorrelationPlot Then
                lsTempString = CStr(adIKCutoffValue)
            End If
        End If
        If StringsAreTheSame(TheExpressionString, "Decision Scale") Then
            ' Scale values other than BlockScale and SiteScale leave the result unchanged.
            If alDecisionFrameworkScale = clsGeospatialConstants.BlockScale Then
                lsTempString = "Block Scale"
            End If
            If alDecisionFrameworkScale = clsGeospatialConstants.SiteScale Then
                lsTempString = "Site Scale"
            End If
        End If
        If StringsAreTheSame(TheExpressionString, "Decision Basis") Then
            ' The analysis name and "Basis" are joined directly, with nothing added between them.
            lsTempString = aclsAnalysisTypes.Name(aclsAnalysisTypes.SelectedAnalysis) & "Basis"
        End If
        If StringsAreTheSame(TheExpressionString, "Analyte Name") Then lsTempString = asContaminantName
        If StringsAreTheSame(TheExpressionString, "CAS Number") Then lsTempString = asCasNumber
        If StringsAreTheSame(TheExpressionString, "Media") Then
            If IsNothing(aclsMediaData) Then
                lsTempString = ""
            Else
                ' Reads the media object's default indexed member at its own MediaId.
                lsTempString = aclsMediaData(aclsMediaData.MediaId)
            End If
        End If

        If StringsAreTheSame(TheExpressionString, "Eco Species Name") Then
            If IsNothing(aclsEcologicalRiskParameters) Then
                lsTempString = ""
            Else
                lsTempString = aclsEcologicalRiskParameters.CommonSpeciesName
            End If
        End If

        If StringsAreTheSame(TheExpressionString, "Eco Pathways") Then
            If IsNothing(aclsEcologicalRiskParameters) Then
                lsTempString = ""
            Else
                lsTempString = aclsEcologicalRiskParameters.PathwayNamesSelected
            End If
        End If

        If StringsAreTheSame(TheExpressionString, "Eco SexAge") Then
            If IsNothing(aclsEcologicalRiskParameters) Then
                lsTempString = ""
            Else
                lsTempString = aclsEcologicalRiskParameters.SexAge
            End If
        End If

        If StringsAreTheSame(TheExpressionString, "Layer Value") Then
            If IsNothing(acolCurrentLayers) Then
                lsTempString = ""
            Else
                ' Equal Z limits give a single value, such as "Z = (5)". Otherwise both limits are
                ' shown, such as "Z = (0,10)".
                If acolCurrentLayers.CurrentLayer.ZMinimum = acolCurrentLayers.CurrentLayer.ZMaximum Then
                    lsTempString = "Z = (" & acolCurrentLayers.CurrentLayer.ZMinimum & ")"
                Else
                    lsTempString = "Z = (" & acolCurrentLayers.CurrentLayer.ZMinimum & "," & acolCurrentLayers.CurrentLayer.ZMaximum & ")"
                End If
            End If
        End If

        If StringsAreTheSame(TheExpressionString, "Interpolant") Then
            If IsNothing(aclsGeospatialParameters) Then
                lsTempString = ""
            Else
                ' ChemicalID is compared with the contaminant count. An ID beyond that count
                ' reports "Interpolant = NA", and a scheme matching none of the five listed leaves
                ' the result unchanged.
                If ChemicalID <= gclsDataQueryTools.NumberOfContaminants Then
                    If aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.Ordinarykriging Then
                        lsTempString = "Ordinary Kriging"
                    End If
                    If aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.IndicatorKriging Then
                        lsTempString = "Indicator Kriging"
                    End If
                    If aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.InverseDistance Then
                        lsTempString = "Inverse Distance"
                    End If
                    If aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.NearestNeighbor Then
                        lsTempString = "Nearest Neighbor"
                    End If
                    If aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.NaturalNeighbor Then
                        lsTempString = "Natural Neighbor"
                    End If
                Else
                    lsTempString = "Interpolant = NA"
                End If
            End If
        End If

        If StringsAreTheSame(TheExpressionString, "Sample Scheme") Then
            ' The comparisons below use the shared members of clsSampleDesigns, and a choice
            ' matching none of them leaves the result unchanged.
            lclsSampleDesigns = lclsSADAConstants.SamplingDesigns

            If alNewSamplingChoice = clsSampleDesigns.EstimateRankSoftDataOnly Then
                lsTempString = "Highest Values (simple)"
            End If
            If alNewSamplingChoice = clsSampleDesigns.AOCBoundaryDesign Then
                lsTempString = "AOC Boundary"
            End If
            If alNewSamplingChoice = clsSampleDesigns.AOCBoundaryDesignSoftDataOnly Then
                lsTempString = "Area Of Concern Boundary (simple)"
            End If
            If alNewSamplingChoice = clsSampleDesigns.StoredSampleDesign Then lsTempString = "Stored Result"
            If alNewSamplingChoice = clsSampleDesigns.AdaptiveFill Then lsTempString = "Adaptive Fill"
            If alNewSamplingChoice = clsSampleDesigns.JudgementalDesign Then lsTempString = "Judgemental"
            If alNewSamplingChoice = clsSampleDesigns.MoransISampleDesign Then lsTempString = "Moran's I"
            If alNewSamplingChoice = clsSampleDesigns.GearysCSampleDesign Then lsTempString = "Geary's C"
            If alNewSamplingChoice = clsSampleDesigns.RipleysKSampleDesign Then lsTempString = "Ripley's K"
            If alNewSamplingChoice = clsSampleDesigns.SimpleGrid Then lsTempString = "Simple Grid"
            If alNewSamplingChoice = clsSampleDesigns.SimpleRandomDesign Then lsTempString = "Simple Random"
            If alNewSamplingChoice = clsSampleDesigns.SimpleUnAlignedGrid Then lsTempString = "Simple Unaligned Grid"
            If alNewSamplingChoice = clsSampleDesigns.RadialNested Then lsTempString = "Threshold Radial"
            If alNewSamplingChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Then lsTempString = "Hot Spot Search: Unknown Hot Spot"
            If alNewSamplingChoice = clsSampleDesigns.HotSpotSearchCalculateProbability Then lsTempString = "Hot Spot Search: Probability"
            If alNewSamplingChoice = clsSampleDesigns.ThreeDimensionalEllipgrid Then lsTempString = "Three Dimensional Hot Spot Search"
            If alNewSamplingChoice = clsSampleDesigns.SimpleEstimateRank Then lsTempString = "High Value (unsimulated)" ' old Densest
            If alNewSamplingChoice = clsSampleDesigns.SimpleAOCBoundaryDesign Then lsTempString = "AOC Boundary (unsimulated)" ' old  No clusters
            If alNewSamplingChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Then lsTempString = "Hot Spot Search: Hot spot def"
            If alNewSamplingChoice = clsSampleDesigns.MarssimGridSampleDesign Then lsTempString = "MARSSIM Sample Design"
            If alNewSamplingChoice = clsSampleDesigns.StandardGridSampleDesign Then lsTempString = "Standard Grid"
            If alNewSamplingChoice = clsSampleDesigns.StandardUnalignedGridSampleDesign Then lsTempString = "Standard Unaligned Grid"

            lclsSampleDesigns = Nothing

        End If

        If StringsAreTheSame(TheExpressionString, "Benchmark Name") Then
            If IsNothing(aclsEcologicalRiskParameters) Then
                lsTempString = ""
            Else
                lsTempString = aclsEcologicalRiskParameters.BenchmarkChoice
            End If
        End If
        If StringsAreTheSame(TheExpressionString, "Benchmark Value") Then
            If IsNothing(aclsEcologicalRiskParameters) Then
                lsTempString = ""
            Else
                ' CStr formats the benchmark value with the current culture's number format.
                lsTempString = CStr(aclsEcologicalRiskParameters.BenchmarkValue)
            End If
        End If

        If StringsAreTheSame(TheExpressionString, "Custom Criteria Name") Then
            lsTempString = asSelectedCriteriaFieldName
        End If

        If StringsAreTheSame(TheExpressionString, "Custom Criteria Value") Then
            lsTempString = CStr(adSelectedCriteriaValue)
        End If

        If StringsAreTheSame(TheExpressionString, "Scenario") Then
            If IsNothing(aclsRiskParameters) Then
                lsTempString = ""
            Else
                ' Scenario IDs outside 1 to 5 leave the result unchanged; Pathway, Carc/Noncarc
                ' and Age follow the same rule for their own ID ranges.
                If aclsRiskParameters.ScenarioId = 1 Then lsTempString = "Res"
                If aclsRiskParameters.ScenarioId = 2 Then lsTempString = "Ind"
                If aclsRiskParameters.ScenarioId = 3 Then lsTempString = "Ag"
                If aclsRiskParameters.ScenarioId = 4 Then lsTempString = "Rec"
                If aclsRiskParameters.ScenarioId = 5 Then lsTempString = "Exc"
            End If
        End If
        If StringsAreTheSame(TheExpressionString, "Pathway") Then
            If IsNothing(aclsRiskParameters) Then
                lsTempString = ""
            Else
                If aclsRiskParameters.PathwayId = 1 Then lsTempString = "Ing"
                If aclsRiskParameters.PathwayId = 2 Then lsTempString = "Inh"
                If aclsRiskParameters.PathwayId = 3 Then lsTempString = "Der"
                If aclsRiskParameters.PathwayId = 4 Then lsTempString = "Ext"
                If aclsRiskParameters.PathwayId = 5 Then lsTempString = "Fish"
                If aclsRiskParameters.PathwayId = 6 Then lsTempString = "Vegetables"
                If aclsRiskParameters.PathwayId = 8 Then lsTempString = "Beef"
                If aclsRiskParameters.PathwayId = 7 Then lsTempString = "Milk"
                If aclsRiskParameters.PathwayId = 9 Then lsTempString = "All"
            End If
        End If

        If StringsAreTheSame(TheExpressionString, "Carc/Noncarc") Then
            If IsNothing(aclsRiskParameters) Then
                lsTempString = ""
            Else
                If aclsRiskParameters.CarcId = 1 Then lsTempString = "Carc"
                If aclsRiskParameters.CarcId = 2 Then lsTempString = "Noncarc"
            End If
        End If

        If StringsAreTheSame(TheExpressionString, "Age") Then
            If IsNothing(aclsRiskParameters) Then
                lsTempString = ""
            Else
                If aclsRiskParameters.AgeId = 1 Then lsTempString = "Child"
                If aclsRiskParameters.AgeId = 2 Then lsTempString = "Adult"
            End If
        End If

        'Modified the statement below to print the system date when the graphic was created, using the standard Windows format for the date
        If StringsAreTheSame(TheExpressionString, "Date") Then lsTempString = Today
        'Set the time format in a manner similar to dates, which uses Window's default format
        If StringsAreTheSame(TheExpressionString, "Time") Then lsTempString = Now

        If StringsAreTheSame(TheExpressionString, "LISA TYPE") Then
            If IsNothing(aclsGeospatialParameters) Then
                lsTempString = ""
            Else
                ' A LISA choice other than these three leaves the result unchanged.
                If aclsGeospatialParameters.LISAModelChoice = clsGeospatialConstants.UseMoransI Then lsTempString = "Moran's I"
                If aclsGeospatialParameters.LISAModelChoice = clsGeospatialConstants.UseRipleysK Then lsTempString = "Ripley's K"
                If aclsGeospatialParameters.LISAModelChoice = clsGeospatialConstants.UseGearysC Then lsTempString = "Geary's C"
            End If
        End If

        lclsSADAConstants = Nothing

        ' Holds Nothing when no branch above assigned a value.
        TitleFunction = lsTempString

    End Function

    ''' <summary>
    ''' Copies alPictureContent into BasePictureContent unless the content is one of the types in
    ''' the False branch. Any value not listed in the Select keeps the initial True, so it is copied
    ''' as well. When the content is rejected, the existing BasePictureContent stays as it was.
    ''' </summary>
    Public Sub SwitchBasePictureContentIfAppropriate(ByRef aclsPictureProperties As clsPictureProperties, ByRef alPictureContent As Integer, ByRef aclsSADAConstants As clsSADAConstants)

        'This module prevents the user from attempting to specify a plot that will throw a database mismatch (for primary data analysis)
        'conduct a double check for datamismatch...usually sample design then analysis type. - this generally rests with the
        'equation associated with the analysis type.

        Dim lbIsAppropriate As Boolean
        Dim lclsPictureTypes As clsPictureTypes
        lbIsAppropriate = True
        lclsPictureTypes = aclsSADAConstants.PictureTypes
        'assume that graph is appropriate unless it is definitively inappropriate so that we are not plotting an unused plot type

        Select Case alPictureContent
            Case clsPictureTypes.BayesianBasedProbabilityMap, clsPictureTypes.BayesianBasedVarianceMap, clsPictureTypes.BetaDistributionPlot, clsPictureTypes.AverageOfSimulations, clsPictureTypes.AnalyteAndCoAnalytePlot
                lbIsAppropriate = True
            ' These histogram, CDF and core-hole types are the only ones never stored as base
            ' picture content.
            Case clsPictureTypes.HistogramPlot, clsPictureTypes.CoreHoleScanPlot, clsPictureTypes.HistogramOfModelResults, clsPictureTypes.CDFPictureForData, clsPictureTypes.CDFPictureForModeledValues
                lbIsAppropriate = False
            Case clsPictureTypes.CostBenefitPlot, clsPictureTypes.ContouredRiskMap
                lbIsAppropriate = True
            Case clsPictureTypes.DataPlot, clsPictureTypes.ElevationMap, clsPictureTypes.DoseMap, clsPictureTypes.CrossValidationMap
                lbIsAppropriate = True
            Case clsPictureTypes.GridMap, clsPictureTypes.EstimationMap, clsPictureTypes.EmptyPlotMap, clsPictureTypes.GeostatisticalSimulationMap
                lbIsAppropriate = True
            Case clsPictureTypes.NewSampleMap, clsPictureTypes.LISAMap, clsPictureTypes.MARSSIMDataComboPlot, clsPictureTypes.MapMath, clsPictureTypes.MultipleVerticalProfilePlot
                lbIsAppropriate = True
            Case clsPictureTypes.NRCOrdinaryKrigingProbabilityMap, clsPictureTypes.NRCOrdinaryKrigingVarianceMap, clsPictureTypes.NRCAlphaMap, clsPictureTypes.NRCBetaMap, clsPictureTypes.NRCPriorMuMap, clsPictureTypes.NRCPriorSigmaMap
                lbIsAppropriate = True
            Case clsPictureTypes.OrdinaryCorrelationPlot, clsPictureTypes.PointRiskMap, clsPictureTypes.NRCPseudoSampleMap, clsPictureTypes.PointDoseMap, clsPictureTypes.PlotResultsGallery, clsPictureTypes.ProbabilityFromSimulations
                lbIsAppropriate = True
            Case clsPictureTypes.ProbabilityMap, clsPictureTypes.RemedialMap, clsPictureTypes.ScreenByAnalysis, clsPictureTypes.ScreenByConcentration, clsPictureTypes.RoseVariographyDiagram, clsPictureTypes.SmoothedDataPlot
                lbIsAppropriate = True
            Case clsPictureTypes.SumOfFractions, clsPictureTypes.VarianceMap, clsPictureTypes.StoredModelPlot, clsPictureTypes.SoftAreaOfConcernMap, clsPictureTypes.SoftCostBenefitMap, clsPictureTypes.VarianceFromSimulations, clsPictureTypes.RatioMap
                lbIsAppropriate = True
            Case clsPictureTypes.EmptyPictureTypeSlotT, clsPictureTypes.EmptyPictureTypeSlotU, clsPictureTypes.EmptyPictureTypeSlotV, clsPictureTypes.EmptyPictureTypeSlotW, clsPictureTypes.EmptyPictureTypeSlotX, clsPictureTypes.EmptyPictureTypeSlotY, clsPictureTypes.EmptyPictureTypeSlotZ
                lbIsAppropriate = True
        End Select

        lclsPictureTypes = Nothing

        If lbIsAppropriate Then
            aclsPictureProperties.BasePictureContent = alPictureContent
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds adBlockColors with the same upper bound as adBlockCategories and fills entries from
    ''' index 1 upward. Entry 0 keeps the zero that ReDim gives it. Each category is turned into a
    ''' color by the colour preferences object, and that color is then stored in the number format
    ''' that ConvertColorToVB6Color returns.
    ''' </summary>
    Public Sub ConvertBlockRemedialCategoriesToColor(ByRef adBlockCategories() As Double, ByRef adBlockColors() As Double, ByRef aclsSADAConstants As clsSADAConstants, ByRef aclsColorPreferencesForVariousItems As clsColorPreferencesForVariousItems)

        Dim liBlock As Integer
        Dim loBlockColor As System.Drawing.Color
        Dim ldBlockAOCNumber As Double

        ' ReDim without Preserve discards any earlier contents of adBlockColors and resets every
        ' entry to 0.
        ReDim adBlockColors(UBound(adBlockCategories))

        For liBlock = 1 To UBound(adBlockCategories)
            ldBlockAOCNumber = adBlockCategories(liBlock)
            ' Uses exact equality on Doubles, so only a category equal to -1 * 10^20 or to exactly
            ' 3 gets color 0 without a colour-preference lookup.
            If (ldBlockAOCNumber = -1 * (10 ^ 20)) Or (ldBlockAOCNumber = 3) Then
                adBlockColors(liBlock) = 0
            Else
                loBlockColor = aclsColorPreferencesForVariousItems.ReturnAOCBlockColorGivenAOCBlockValue(ldBlockAOCNumber)
                adBlockColors(liBlock) = aclsColorPreferencesForVariousItems.ColorConverter.ConvertColorToVB6Color(loBlockColor)
            End If
        Next liBlock

    End Sub

End Module
