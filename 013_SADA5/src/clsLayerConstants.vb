''' <summary>
''' Holds fixed layer design names, set in the constructor. IllegalLayerNames is sized 0 to 1 and
''' filled from index 1, so slot 0 stays Nothing.
''' </summary>
Public Class clsLayerConstants

    Public SurfaceLayerName As String
    Public AllLayerName As String
    Public TemporarySimulationLayername As String

    Public IllegalLayerNames As String()
    Public NumberOfIllegalLayerNames As Integer

    Public Sub New()

        SurfaceLayerName = "Surface Only"
        AllLayerName = "Entire Data Layer"

        TemporarySimulationLayername = "TemporarySimulationLayerDesign"

        NumberOfIllegalLayerNames = 1
        ReDim IllegalLayerNames(NumberOfIllegalLayerNames)
        IllegalLayerNames(1) = TemporarySimulationLayername

    End Sub

End Class
