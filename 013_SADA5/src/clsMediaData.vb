' Defines the numeric media identifiers and a table of per-medium names, short codes and
' availability flags indexed by those identifiers. clsMediaTypes supplies the constants.
' clsMediaData sizes its three arrays from NumberOfMediaTypes when constructed and fills them
' through SetInitialValues, then callers read and write entries by media id. The media id,
' chemical index and contaminant name fields track the current selection. Clone gives a copy whose
' arrays are separate from the source's.
Option Strict Off
Option Explicit On
Public Class clsMediaTypes
    Public Const Deleted As Integer = 0
    Public Const SurfaceWater As Integer = 1
    Public Const Soil As Integer = 2
    Public Const GroundWater As Integer = 3
    Public Const Sediment As Integer = 4
    Public Const Biota As Integer = 5
    Public Const Soft As Integer = 6
    Public Const Air As Integer = 7
    Public Const UserDefinedModel As Integer = 8
    Public Const Basic As Integer = 9
    Public Const ResultsGalleryMedia As Integer = 10
    Public Const BackGroundMedia As Integer = 11
    Public Const ImportedModel As Integer = 12
    Public Const Elevation As Integer = 13
    ''' <summary>
    ''' Equals the highest id, 13, so arrays made with ReDim(NumberOfMediaTypes) have slots 0 to 13
    ''' and every id above can index them; adding a type means raising this too.
    ''' </summary>
    Public Const NumberOfMediaTypes As Integer = 13
End Class
Public Class clsMediaData
    Dim mbMediaAreAvailableForEcological As Boolean
    Dim mbMediaAreAvailableForHumanHealth As Boolean
    Dim msFullMediaName() As String
    Dim mbMediaIsAvailable() As Boolean
    Dim msMediaString() As String
    Dim mlMediaId As Integer
    Dim mlPreviouslySelectedMediaId As Integer
    Dim mlCurrentChemicalIndex As Integer
    Dim msCurrentContaminantName As String
    Public MediaTypeConstants As New clsMediaTypes
    Private mclsSADAConstants As New clsSADAConstants
    ''' <summary>
    ''' Returns False for soft data, user models, results gallery, imported models and elevation,
    ''' and True for every other id, including ids that are not known media.
    ''' </summary>
    Public Function AllowsPoolingOfData(ByRef alMediaID As Integer)
        With mclsSADAConstants.MediaTypes
            Select Case alMediaID
                Case .Soft, .UserDefinedModel, .ResultsGalleryMedia, .ImportedModel, .Elevation
                    AllowsPoolingOfData = False
                Case Else
                    AllowsPoolingOfData = True
            End Select
        End With
    End Function
    Property PreviouslySelectedMediaId() As Integer
        Get
            PreviouslySelectedMediaId = mlPreviouslySelectedMediaId
        End Get
        Set(ByVal Value As Integer)
            mlPreviouslySelectedMediaId = Value
        End Set
    End Property

    ''' <summary>
    ''' True when any of soil, surface water, sediment or biota is marked available. The
    ''' human-health check below differs only in using groundwater in place of biota.
    ''' </summary>
    ReadOnly Property MediaAreAvailableForEcological() As Boolean
        Get
            With MediaTypeConstants
                MediaAreAvailableForEcological = mbMediaIsAvailable(.Soil) Or mbMediaIsAvailable(.SurfaceWater) _
                                                   Or mbMediaIsAvailable(.Sediment) Or mbMediaIsAvailable(.Biota)
            End With
        End Get
    End Property
    ReadOnly Property MediaAreAvailableForHumanHealth() As Boolean
        Get
            With MediaTypeConstants
                MediaAreAvailableForHumanHealth = mbMediaIsAvailable(.Soil) Or mbMediaIsAvailable(.SurfaceWater) _
                                                   Or mbMediaIsAvailable(.Sediment) Or mbMediaIsAvailable(.GroundWater)
            End With
        End Get
    End Property
    ''' <summary>
    ''' The default property, so an instance can be indexed directly, as in media(2), to get or set
    ''' a full name. The id must lie in 0 to NumberOfMediaTypes.
    ''' </summary>
    Default Property FullMediaName(ByVal alIndex As Integer) As String
        Get
            FullMediaName = msFullMediaName(alIndex)
        End Get
        Set(ByVal Value As String)
            msFullMediaName(alIndex) = Value
        End Set
    End Property
    ''' <summary>
    ''' Item, MediaName, Name and MediumName: the full name of media alIndex, as FullMediaName.
    ''' </summary>
    ReadOnly Property Item(ByVal alIndex As Integer) As String
        Get
            Item = msFullMediaName(alIndex)
        End Get
    End Property
    ReadOnly Property MediaName(ByVal alIndex As Integer) As String
        Get
            MediaName = msFullMediaName(alIndex)
        End Get
    End Property
    ReadOnly Property Name(ByVal alIndex As Integer) As String
        Get
            Name = msFullMediaName(alIndex)
        End Get
    End Property
    ReadOnly Property MediumName(ByVal alIndex As Integer) As String
        Get
            MediumName = msFullMediaName(alIndex)
        End Get
    End Property
    Property MediaIsAvailable(ByVal alIndex As Integer) As Boolean
        Get
            MediaIsAvailable = mbMediaIsAvailable(alIndex)
        End Get
        Set(ByVal Value As Boolean)
            mbMediaIsAvailable(alIndex) = Value
        End Set
    End Property
    Property MediaString(ByVal alIndex As Integer) As String
        Get
            MediaString = msMediaString(alIndex)
        End Get
        Set(ByVal Value As String)
            msMediaString(alIndex) = Value
        End Set
    End Property

    Property MediaId() As Integer
        Get
            MediaId = mlMediaId
        End Get
        Set(ByVal Value As Integer)
            mlMediaId = Value
        End Set
    End Property
    ''' <summary>
    ''' The media of the current selection, MediaId.
    ''' </summary>
    ReadOnly Property CurrentMediaIndex() As Integer
        Get
            CurrentMediaIndex = mlMediaId
        End Get
    End Property
    Property CurrentChemicalIndex() As Integer
        Get
            CurrentChemicalIndex = mlCurrentChemicalIndex
        End Get
        Set(ByVal Value As Integer)
            mlCurrentChemicalIndex = Value
        End Set
    End Property
    Property CurrentContaminantName() As String
        Get
            CurrentContaminantName = msCurrentContaminantName
        End Get
        Set(ByVal Value As String)
            msCurrentContaminantName = Value
        End Set
    End Property
    ''' <summary>
    ''' The New call already runs SetInitialValues, and every field is then overwritten from this
    ''' instance. The three arrays are duplicated, so changing availability or names on the copy
    ''' leaves the source unchanged.
    ''' </summary>
    Public Function Clone() As clsMediaData
        Dim lcl As New clsMediaData
        With lcl
            .mbMediaAreAvailableForEcological = mbMediaAreAvailableForEcological
            .mbMediaAreAvailableForHumanHealth = mbMediaAreAvailableForHumanHealth
            .msFullMediaName = msFullMediaName.Clone
            .mbMediaIsAvailable = mbMediaIsAvailable.Clone
            .msMediaString = msMediaString.Clone
            .mlMediaId = mlMediaId
            .mlPreviouslySelectedMediaId = mlPreviouslySelectedMediaId
            .mlCurrentChemicalIndex = mlCurrentChemicalIndex
            .msCurrentContaminantName = msCurrentContaminantName
        End With
        Clone = lcl
    End Function
    ''' <summary>
    ''' Sizes every array to 0 through NumberOfMediaTypes, then fills codes and full names for each
    ''' id from 1 to 13. Slot 0, the Deleted id, gets no name or code. All availability flags start
    ''' False, so both availability checks above are False until a caller marks a medium available.
    ''' </summary>
    Private Sub SetInitialValues()
        With MediaTypeConstants
            ReDim msFullMediaName(.NumberOfMediaTypes), mbMediaIsAvailable(.NumberOfMediaTypes), msMediaString(.NumberOfMediaTypes)

            mbMediaIsAvailable(.Soil) = False
            mbMediaIsAvailable(.SurfaceWater) = False
            mbMediaIsAvailable(.GroundWater) = False
            mbMediaIsAvailable(.Sediment) = False
            mbMediaIsAvailable(.Biota) = False
            mbMediaIsAvailable(.Soft) = False
            mbMediaIsAvailable(.Air) = False
            mbMediaIsAvailable(.Basic) = False
            mbMediaIsAvailable(.ResultsGalleryMedia) = False
            mbMediaIsAvailable(.BackGroundMedia) = False
            mbMediaIsAvailable(.ImportedModel) = False
            mbMediaIsAvailable(.Elevation) = False

            msMediaString(.ImportedModel) = "IM"

            msMediaString(.SurfaceWater) = "SW"
            msMediaString(.Soil) = "SO"
            msMediaString(.GroundWater) = "GW"
            msMediaString(.Sediment) = "SD"
            msMediaString(.Biota) = "BIO"
            msMediaString(.Soft) = "SOFT"
            msMediaString(.Air) = "AIR"
            msMediaString(.UserDefinedModel) = "PJ"
            msMediaString(.Basic) = "Basic"
            msMediaString(.BackGroundMedia) = "Background"
            msMediaString(.ResultsGalleryMedia) = "Results Gallery"
            msMediaString(.Elevation) = "Elevation"

            msFullMediaName(.ImportedModel) = "Imported Model"
            msFullMediaName(.Soil) = "Soil"
            msFullMediaName(.SurfaceWater) = "Surfacewater"
            msFullMediaName(.Sediment) = "Sediment"
            msFullMediaName(.GroundWater) = "Groundwater"
            msFullMediaName(.Biota) = "Biota"
            msFullMediaName(.Soft) = "Soft Data"
            msFullMediaName(.Air) = "Air"
            msFullMediaName(.UserDefinedModel) = "User Created Model"
            msFullMediaName(.Basic) = "Basic"
            msFullMediaName(.BackGroundMedia) = "Background"
            msFullMediaName(.ResultsGalleryMedia) = "Results Gallery"
            msFullMediaName(.Elevation) = "Elevation"

            ' The current selection starts at Basic.
            mlMediaId = .Basic
        End With
    End Sub
    Sub New()
        SetInitialValues()
    End Sub
End Class
