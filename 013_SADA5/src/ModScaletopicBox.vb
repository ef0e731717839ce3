Option Strict Off
Option Explicit On 
Module ModScaletopicBox

    ''' <summary>
    ''' Scales the interior box by the smaller of the width and height ratios, so it fills the
    ''' exterior box without changing its aspect ratio. For example, interior 4x2 in exterior 8x8
    ''' gives ratios 2 and 4, factor 2, and a scaled size of 8x4.
    ''' </summary>
    Public Sub ScaleToMaximizeABoxInABoxForPhotoGeocoding( _
            ByRef adInteriorBoxWidth As Double, _
            ByRef adInteriorBoxHeight As Double, _
            ByRef adExteriorBoxWidth As Double, _
            ByRef adExteriorBoxHeight As Double, _
            ByRef adExteriorBoxScaleWidth As Double, _
            ByRef adExteriorBoxScaleHeight As Double, _
            ByRef adRatioFactor As Double)

        Dim xOffset_Renamed, yOffset As Double


        If adExteriorBoxWidth = 0 And adExteriorBoxHeight = 0 Then
            yOffset = 1
            xOffset_Renamed = 1
        End If

        Dim dRatioOfWidths As Double
        Dim dRatioOfHeights As Double
        Dim JJ As Byte
        '
        ' If the ratio of widths  < ratio of heights
        '   the Dim dRatioFactor = the ratio of the widths
        '   Scale the width of the external box = dRatioFactor * width of interior Box
        '   dExtBoxScaleHeight = dRatioFactor * Height of interior Box
        'Else if ratio of widths> ratio of heights
        '   the Dim dRatioFactor = the ratio of the heights
        '   Scale the Height of the external box = dRatioFactor * Height of interior Box
        '   dExtBoxScaleWidth = dRatioFactor * Width of interior Box

        dRatioOfWidths = adExteriorBoxWidth / adInteriorBoxWidth
        ' Double division does not throw. A zero interior side gives Infinity, or NaN when both
        ' sides are zero, and NaN makes both comparisons false.
        dRatioOfHeights = adExteriorBoxHeight / adInteriorBoxHeight
        If dRatioOfWidths <= dRatioOfHeights Then
            adRatioFactor = dRatioOfWidths
            adExteriorBoxScaleWidth = dRatioOfWidths * adInteriorBoxWidth
            adExteriorBoxScaleHeight = dRatioOfWidths * adInteriorBoxHeight
        End If
        ' When a ratio is NaN, neither branch runs and all three outputs keep the values
        ' passed in.
        If dRatioOfWidths > dRatioOfHeights Then
            adRatioFactor = dRatioOfHeights
            adExteriorBoxScaleWidth = dRatioOfHeights * adInteriorBoxWidth
            adExteriorBoxScaleHeight = dRatioOfHeights * adInteriorBoxHeight
        End If

    End Sub

End Module
