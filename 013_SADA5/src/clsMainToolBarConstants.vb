Option Strict Off
Option Explicit On
''' <summary>
''' The main toolbar's buttons, compared with ToolBarButton.Tag. Each value is the Tag the
''' designer gives the button (frmTheMainForm.InitializeComponent.vb). The button named RiskTool carries the Tag
''' "ScreenTool" and DataRiskTool carries "RiskTool".
''' </summary>
Public Class clsMainToolBarConstants
    Public Const OpenTool As String = "OpenTool"
    Public Const SaveTool As String = "SaveTool"
    Public Const PrintTool As String = "PrintTool"
    Public Const SaveToFileTool As String = "SaveToFileTool"
    Public Const SaveImageToFile As String = "SaveImageToFile"
    Public Const CopyTool As String = "CopyTool"
    Public Const InformationTool As String = "InformationTool"
    Public Const StatisticsTool As String = "StatisticsTool"
    Public Const ScreenTool As String = "ScreenTool"
    Public Const RiskTool As String = "RiskTool"
    Public Const MeasuringTool As String = "MeasuringTool"
    Public Const ZoomInTool As String = "ZoomInTool"
    Public Const ZoomOutTool As String = "ZoomOutTool"
    Public Const ShiftPictureTool As String = "ShiftPictureTool"
    Public Const RestoreTool As String = "RestoreTool"
    Public Const LinePointerTool As String = "LinePointerTool"
    Public Const LineReaderTool As String = "LineReaderTool"
    Public Const ShowVerticalProfile As String = "ShowVerticalProfile"
    Public Const CopyPolygon As String = "CopyPolygon"
    Public Const PastePolygon As String = "PastePolygon"
End Class
