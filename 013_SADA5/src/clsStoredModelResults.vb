Option Strict Off
Option Explicit On
''' <summary>
''' Holds every result collection read from the project database. New creates all of them, so they
''' start empty rather than Nothing.
''' </summary>
Public Class clsStoredModelResults
	
    Private mcolSimpleSpatialModelResults As colSimpleSpatialModelResults
    Private mcolSimulationResults As colSimulationResults
    Private mclsModelResultDatabaseSupport As clsModelResultDatabaseSupport
	Private mcolElevationModels As colElevationModels
    Private mclsSADAConstants As New clsSADAConstants
    Private mcolUserDefinedModels As New colUserDefinedModels

    ''' <summary>
    ''' Writes the same legend name into rows 1 to 61 of column alChemicalID. The first dimension
    ''' must reach 61, and row 0 is left as it was.
    ''' </summary>
    Public Function SetLegendKeyToAttributeLegendForAllPictureTypes(ByRef asLegendKeys(,) As String, ByRef alChemicalID As Integer, ByRef asLegendName As String)

        Dim liCounter As Integer

        'For all three group show the same legend: e.g basically there is no change for the background
        For liCounter = 1 To 61
            asLegendKeys(liCounter, alChemicalID) = asLegendName
        Next

    End Function

    ''' <summary>
    ''' Passes this object's own collections, so the support object fills them in place.
    ''' </summary>
    Public Sub ReadStoredModelResultTable(ByVal adbSADAFile As DAO.Database, ByRef acolLayerDesigns As colLayerDesigns, ByRef alDataSubTypes() As Integer, ByRef alNumberOfContaminants As Integer)


        'Database Support Module for primary construct of Interview.
        Call mclsModelResultDatabaseSupport.ReadStoredModelResultTable(adbSADAFile, acolLayerDesigns, alDataSubTypes, alNumberOfContaminants, mcolSimulationResults, mcolSimpleSpatialModelResults, mcolElevationModels, mcolUserDefinedModels)

    End Sub

    ''' <summary>
    ''' asAllNames is reset to one empty element first, so any interview type not listed returns
    ''' just that element. Chemical IDs are filled only for the spatial-model types; for type 28 the
    ''' caller's array is left unchanged.
    ''' </summary>
    Public Sub ReturnRelevantResultNames(ByRef alInterviewType As Integer, ByRef asAllNames() As String, ByRef alChemicalIDs_StoredResultsOnly() As Integer)


        'Declare local support variables.
        Dim lclsSADAConstants As New clsSADAConstants
        Dim lclsInterviewTypes As clsInterviewTypes
        Dim lclsMeanOrPercentileResult As clsSimpleSpatialModelResult
        Dim lclsSimulationResult As clsSimulationResult
        Dim liCounter As Integer

        'Instantiate declared variables.
        ReDim asAllNames(0)
        lclsInterviewTypes = lclsSADAConstants.InterviewTypes

        'Select appropriate choice for interview type alSelectedIndex.

        Select Case alInterviewType
            ' All these interview types share the single list of simple spatial model results.
            Case 7, 8, 9, 10, 11, 17, 18, 31
                'Need chemical id list for all results here
                'Return available Simple Spatial Model Results.
                SimpleSpatialModelResults.ReturnListOfResultNames(asAllNames, alChemicalIDs_StoredResultsOnly)

            Case 28
        	
                'Return available simulation results.
                SimulationResults.ReturnListOfResultNames(asAllNames)
        End Select

        lclsInterviewTypes = Nothing

    End Sub
    ''' <summary>
    ''' Read-only: the support object is created once in New and cannot be replaced.
    ''' </summary>
    Public ReadOnly Property ModelResultDatabaseSupport() As clsModelResultDatabaseSupport
        Get
            'correct: returns the support object for reading or writing the key interview tables in the
            'correct order
            ModelResultDatabaseSupport = mclsModelResultDatabaseSupport
        End Get
    End Property
	
	Public Property UserDefinedModels() As colUserDefinedModels
		Get
			UserDefinedModels = mcolUserDefinedModels
		End Get
		Set(ByVal Value As colUserDefinedModels)
			mcolUserDefinedModels = Value
		End Set
	End Property
	
	Public Property ElevationModels() As colElevationModels
		Get
			ElevationModels = mcolElevationModels
		End Get
		Set(ByVal Value As colElevationModels)
			mcolElevationModels = Value
		End Set
	End Property
	
    Public Property SimpleSpatialModelResults() As colSimpleSpatialModelResults
        Get
            SimpleSpatialModelResults = mcolSimpleSpatialModelResults
        End Get
        Set(ByVal Value As colSimpleSpatialModelResults)
            mcolSimpleSpatialModelResults = Value
        End Set
    End Property
	
    Public Property SimulationResults() As colSimulationResults
        Get
            SimulationResults = mcolSimulationResults
        End Get
        Set(ByVal Value As colSimulationResults)
            mcolSimulationResults = Value
        End Set
    End Property
    Public Sub New()

        '(New colSimpleSpatialModelResults, New colSimulationResults, New clsModelResultDatabaseSupport,  New colElevationModels, New colUserDefinedModels) -> ()
        MyBase.New()
        mcolSimpleSpatialModelResults = New colSimpleSpatialModelResults
        mcolSimulationResults = New colSimulationResults
        mclsModelResultDatabaseSupport = New clsModelResultDatabaseSupport
        mcolElevationModels = New colElevationModels
        mcolUserDefinedModels = New colUserDefinedModels

    End Sub
End Class
