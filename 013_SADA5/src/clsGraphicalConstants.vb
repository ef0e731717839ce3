''' <summary>
''' Holds shared drawing and editing codes as constants, plus one instance path for the last 3D view
''' file. Each group of constants is read only within its own group: values repeat across groups,
''' such as Polygon, ColorPalette, BrushSmall and BottomOfBlock all being 1.
''' PictureBox_SizeModeDescription turns one of the picture box size codes into display text.
''' </summary>
Public Class clsGraphicalConstants
    ''' <summary>
    ''' Its initial "" is replaced by the constructor, so every instance holds the full path built
    ''' there.
    ''' </summary>
    Public LastThreeDViewFile As String = ""
    Public Const PhotoTransparencyMaximumRawParameterValue As Integer = 10
    Public Const EngineeringAnnotations_UseAll As Integer = 0
    Public Const EngineeringAnnotations_UseOnlyBottom As Integer = 1
    Public Const EngineeringAnnotations_UseOnlyRight As Integer = 2
    Public Const EngineeringAnnotations_UseOnlyRightPlusLogoBox As Integer = 3
    Public Const EngineeringAnnotations_UseOnlyBottomMinusLogoBox As Integer = 4

    Public Const CorrelationEditing_NuggetSelected As Integer = 0
    Public Const CorrelationEditing_MajorModelSelected As Integer = 1
    Public Const CorrelationEditing_MinorModelSelected As Integer = 2
    Public Const CorrelationEditing_MajorAndMinorBothSelected As Integer = 3

    Public Const TwoDimensionalViewerDefault As Integer = 1
    Public Const TwoDimensionalViewerLandscape As Integer = 2
    Public Const TwoDimensionalViewerPortrait As Integer = 3
    Public Const TwoDimensionalViewerStandard As Integer = 4

    ''' <summary>
    ''' Shape codes 1 to 3 used by the polygon and space constants that follow.
    ''' </summary>
    Public Const Polygon As Integer = 1
    Public Const Ellipse As Integer = 2
    Public Const Rectangle As Integer = 3
    Public Const MaximumNumberOfPolygonalLines As Integer = 300
    Public Const MaximumNumberOfSpaceDefinitions As Integer = 30
    Public Const MaximumNumberOfPolygonalLevels As Integer = 30
    Public Const InclusivePolygon As Integer = 0
    Public Const ExclusivePolygon As Integer = 1
    Public Const BothInclusiveAndExclusivePolygons As Integer = 3
    Public Const ColorPalette As Integer = 1
    Public Const CategoricalPalette As Integer = 2
    Public Const GrayScalePalette As Integer = 3
    Public Const PurelyCategoricalPalette As Integer = 4
    ''' <summary>
    ''' Matches the count of palette constants above, which run from 1 to 4.
    ''' </summary>
    Public Const NumberOfLegendTypes As Integer = 4
    Public Const BrushSmall As Integer = 1
    Public Const BrushMedium As Integer = 2
    Public Const BrushLarge As Integer = 3
    Public Const BrushXLarge As Integer = 4
    Public Const PaintBucket As Integer = 5
    Public Const MaximumNumberOfUserEditUndos As Integer = 5
    Public Const BottomOfBlock As Integer = 1
    Public Const RightOfBlock As Integer = 2
    Public Const TopOfBlock As Integer = 3
    Public Const LeftOfBlock As Integer = 4
    ''' <summary>
    ''' These IDs form one sequence from 1 to 15 despite the mixed Preference and Reference names,
    ''' so a new ID needs a value not already used.
    ''' </summary>
    Public Const PolygonColorPreferenceID As Integer = 1
    Public Const NewSampleColorPreferenceID As Integer = 2
    Public Const ScreeningBoxColorPreferenceID As Integer = 3
    Public Const BlockFailsColorPreferenceID As Integer = 4
    Public Const BlockMightFailColorPreferenceID As Integer = 5
    Public Const BlockMightNotFailColorPreferenceID As Integer = 6
    Public Const BlockIsOverburdenColorPreferenceID As Integer = 7
    Public Const AxisColorReferenceID As Integer = 8
    Public Const SiteboundaryColorReferenceID As Integer = 9
    Public Const UnestimatedBlocksColorPreferenceID As Integer = 10
    Public Const UnestimatedBlocksShowID As Integer = 11
    Public Const LabelColorPreferenceID As Integer = 12
    Public Const VerticalProfileID As Integer = 13
    Public Const PooledDataColorID As Integer = 14
    Public Const SearchLabelID As Integer = 15
    Public Const PictureBox_CenterImage As Integer = 3
    Public Const PictureBox_StretchImage As Integer = 1
    Public Const Picturebox_NormalImage As Integer = 0
    Public Const PictureBox_AutoSizeImage As Integer = 2
    ''' <summary>
    ''' Maps a size code to text, e.g. 3 gives "Center Image"; any code outside 0 to 3 falls through
    ''' the Select and returns "".
    ''' </summary>
    Public Function PictureBox_SizeModeDescription(ByRef alPictureBoxSizeMode As Integer) As Object
        PictureBox_SizeModeDescription = ""
        Select Case alPictureBoxSizeMode
            Case PictureBox_AutoSizeImage : PictureBox_SizeModeDescription = "Autosize"
            Case PictureBox_CenterImage : PictureBox_SizeModeDescription = "Center Image"
            Case Picturebox_NormalImage : PictureBox_SizeModeDescription = "Normal"
            Case PictureBox_StretchImage : PictureBox_SizeModeDescription = "Stretch/Shrink To Fit"
        End Select
    End Function
    Sub New()
        ' The file name is joined to the application directory with a backslash, so the directory
        ' value is expected without a trailing separator.
        LastThreeDViewFile = modMiscellaneousCode.SADADirectoryLocation & "\3dlastview.tmp"
    End Sub
End Class
