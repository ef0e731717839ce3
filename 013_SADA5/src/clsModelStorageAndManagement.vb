''' <summary>
''' Holds one model result's name, chemical id and picture content value, together with a simple
''' spatial result object and a simulation result object. The constructor creates both result
''' objects, so their read-only properties return usable objects from construction onward. Nothing
''' inside this class assigns the name, chemical id or picture content, so they keep their defaults
''' unless set from elsewhere.
''' </summary>
Public Class clsModelStorageAndManagement
    Private msModelResultsName As String
    'added redundant chem id which must agree
    'with that in simulationresult
    Private mlChemicalID As Integer
    Private mlPictureContent As Integer

    Private mclsSimulationResult As clsSimulationResult
    Private mclsSimpleSpatialModelResult As clsSimpleSpatialModelResult

    Public ReadOnly Property SimpleSpatialModelResult() As clsSimpleSpatialModelResult
        Get
            SimpleSpatialModelResult = mclsSimpleSpatialModelResult
        End Get
    End Property
    Public ReadOnly Property SimulationResult() As clsSimulationResult
        Get
            SimulationResult = mclsSimulationResult
        End Get
    End Property
    Public ReadOnly Property PictureContent() As Integer
        Get
            PictureContent = mlPictureContent
        End Get
    End Property

    Public ReadOnly Property ChemicalID() As Integer
        Get
            ChemicalID = mlChemicalID
        End Get
    End Property
    Public ReadOnly Property ModelResultsName() As String
        Get
            ModelResultsName = msModelResultsName
        End Get
    End Property

    Sub New()

        mclsSimpleSpatialModelResult = New clsSimpleSpatialModelResult

        mclsSimulationResult = New clsSimulationResult

    End Sub
End Class
