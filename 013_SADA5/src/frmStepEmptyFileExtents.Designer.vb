Partial Public Class frmStepEmptyFileExtents
    Inherits System.Windows.Forms.Form

    Public WithEvents lblLockedChartTopLine As Label
    Public WithEvents txtMinEastingExtent As System.Windows.Forms.TextBox
    Public WithEvents lblMaxExtent As System.Windows.Forms.Label
    Public WithEvents lblMinExtent As System.Windows.Forms.Label
    Public WithEvents lblNorthingExtent As System.Windows.Forms.Label
    Public WithEvents lblEastingExtent As System.Windows.Forms.Label
    Public WithEvents EmptyPlotExtentFrame As System.Windows.Forms.GroupBox
    Public WithEvents optInterpolateLayerInTheMiddle As System.Windows.Forms.RadioButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Public WithEvents optInterpolateLayerAtTheTop As System.Windows.Forms.RadioButton
    Public WithEvents optDrawingTools_Polygon As System.Windows.Forms.RadioButton
    Public WithEvents optDrawingTools_Ellipse As System.Windows.Forms.RadioButton
    Public WithEvents optDrawingTools_Rectangle As System.Windows.Forms.RadioButton
    Friend WithEvents cmbElevationSelection As System.Windows.Forms.ComboBox
    Friend WithEvents grpStoredSiteBoundaries As System.Windows.Forms.GroupBox
    Public WithEvents pbxSiteboundarySummary As System.Windows.Forms.Panel
    Public WithEvents lblLockedNorthingMaximum As System.Windows.Forms.Label
    Public WithEvents lblLockedEastingMaximum As System.Windows.Forms.Label
    Public WithEvents lblLockedNorthingMinimum As System.Windows.Forms.Label
    Public WithEvents lblLockedEastingMinimum As System.Windows.Forms.Label
    Public WithEvents lblLockedChartLeftLine As System.Windows.Forms.Label
    Public WithEvents lblLockedChartRightLine As System.Windows.Forms.Label
    Public WithEvents lblLockedChartBottomLine As System.Windows.Forms.Label
    Public WithEvents lblLockedMaximum As System.Windows.Forms.Label
    Public WithEvents lblLockedMinimum As System.Windows.Forms.Label
    Public WithEvents lblLockedNorthernBoundary As System.Windows.Forms.Label
    Public WithEvents lblLockedEasternBoundaries As System.Windows.Forms.Label
    Friend WithEvents grpStoredVerticalLayers As System.Windows.Forms.GroupBox
    Public WithEvents pbxVerticalSummary As System.Windows.Forms.Panel
    Public WithEvents cmdEditLayerDesignCaption As System.Windows.Forms.Button
    Public WithEvents lstVerticalLayerSummary As System.Windows.Forms.ListBox
    Public WithEvents _lblClickToEdit_3 As System.Windows.Forms.Label
    Friend WithEvents lblLayeringName As System.Windows.Forms.Label
    Friend WithEvents grpStoredPolygons As System.Windows.Forms.GroupBox
    Public WithEvents pbxPolygonSummary As System.Windows.Forms.Panel
    Public WithEvents cmdEditPolygonCaption As System.Windows.Forms.Button
    Public WithEvents lstPolygonSummary As System.Windows.Forms.ListBox
    Public WithEvents _lblClickToEdit_0 As System.Windows.Forms.Label
    Public WithEvents _lblPolygonSummary_2 As System.Windows.Forms.Label
    Public WithEvents lblLockedPolygonCaption As System.Windows.Forms.Label
    Public WithEvents cmdDeleteSelection As System.Windows.Forms.Button
    Public WithEvents chkReconfigureAsYouDraw As System.Windows.Forms.CheckBox
    Friend WithEvents chkHideSiteBoundary As System.Windows.Forms.CheckBox
End Class
