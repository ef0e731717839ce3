Option Strict Off
Option Explicit On

''' <summary>
''' Integer codes for a dataset's type. None is -1, so 0 means SampledData.
''' </summary>
Public Class clsDataTypes
    Public Const None As Integer = -1
    Public Const SampledData As Integer = 0
    Public Const GriddedData As Integer = 1
    Public Const PooledSampleData As Integer = 2
    Public Const StaticResult As Integer = 3

End Class
''' <summary>
''' Subtype codes. SubtypeName turns them into display labels.
''' </summary>
Public Class clsDataSubTypes
    Public Const None As Integer = 0
    Public Const StandardEstimates As Integer = 1
    Public Const StandardProbability As Integer = 2
    Public Const Geobayesian As Integer = 3
    Public Const Pooled As Integer = 4
    Public Const GeospatialSimulation As Integer = 5
    Public Const PointResults As Integer = 6
    Public Const Unknown As Integer = 7
    Public Const Graph As Integer = 8
    Public Const HabitatQuality As Integer = 9
    Public Const StoredModel As Integer = 10
    Public Const Elevation As Integer = 11

    ''' <summary>
    ''' Labels do not always match constant names: 1 gives "General Grid" and 6 gives "Sampled
    ''' Data". Code 0 and unlisted codes match no case and return Nothing.
    ''' </summary>
    Public Function SubtypeName(ByRef alDataSubType As Integer)
        Select Case alDataSubType

            Case 10
                SubtypeName = "Stored Model"
            Case 1
                SubtypeName = "General Grid"
            Case 2
                SubtypeName = "Probability Grid"
            Case 3
                SubtypeName = "Geobayesian"
            Case 4
                SubtypeName = "Pooled"
            Case 5
                SubtypeName = "Geospatial Simulation"
            Case 6
                SubtypeName = "Sampled Data"
            Case 7
                SubtypeName = "Unknown"
            Case 8
                SubtypeName = "Graph"
            Case 9
                SubtypeName = "Habitat Quality"
            Case 11
                SubtypeName = "Elevation"
        End Select


    End Function
End Class
