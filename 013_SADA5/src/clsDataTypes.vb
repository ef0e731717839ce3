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

    ' Names the code compares a data set's DataType with, the codes above: sampled data 0, pooled
    ' sampled data 2, gridded data 1 (as clsInformationSet tests them). Modeled, the index-point,
    ' constituent and sampling-log names sit with sampled or pooled data in the code's Case lists,
    ' the sets that carry sample points.
    Public Const StandardSampledData As Integer = SampledData
    Public Const Sampled As Integer = SampledData
    Public Const IndexPointData As Integer = SampledData
    Public Const StandardSamplingLog As Integer = SampledData
    Public Const PooledSampledData As Integer = PooledSampleData
    Public Const Modeled As Integer = PooledSampleData
    Public Const SampledConstituentData As Integer = PooledSampleData
    Public Const TheGriddedDataType As Integer = GriddedData
    Public Const Gridded As Integer = GriddedData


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

    ' Names the code compares a data set's subtype with, the codes above. User-defined models
    ' are the user grids (1 estimates, 2 probability, 9 habitat) and the geobayesian model (3), as
    ' clsStandardUserGridModel and modImportData use them; sampled data are 6 and pooled data 4
    ' (modGeneralModeling.CostEffectivenessAndDataMaps); stored models 10 and elevation models 11.
    Public Const USER_ESTIMATES_ID As Integer = StandardEstimates
    Public Const USER_PROBABILITY_ID As Integer = StandardProbability
    Public Const USER_BAYESIASN_ID As Integer = Geobayesian
    Public Const USER_HABITAT_ID As Integer = HabitatQuality
    Public Const UserDefinedModel As Integer = StandardEstimates
    Public Const UserDefinedModelCompletedByTemplate As Integer = StandardProbability
    Public Const UserDefinedModelCompletedByHand As Integer = HabitatQuality
    Public Const GeoBayesianNetwork As Integer = Geobayesian
    Public Const SimpleSpatialModel As Integer = StoredModel
    Public Const ElevationModel As Integer = Elevation
    ' The cost curve takes the pooled risk of a Standardsample set and kriges a Voronoipolygon
    ' set for its own contaminant: pooled data and sampled data.
    Public Const Standardsample As Integer = Pooled
    Public Const Voronoipolygon As Integer = PointResults
    Public Const Raster As Integer = StandardEstimates
    Public Const Grid As Integer = StandardProbability
    Public Const Simpleinvdistweight As Integer = StoredModel
    ''' <summary>
    ''' The subtype whose sample points are merged rather than its grid nodes: sampled data.
    ''' </summary>
    Public Const Geostatistical_Model_Layer_Collection As Integer = PointResults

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
