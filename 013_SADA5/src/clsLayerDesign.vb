' Groups a colLayer with design-level settings: a name and caption, editability and list flags, a
' vertical orientation and a vertical interpolation option. Setting the orientation or
' interpolation option writes the value onto the layers already held, and each layer added
' afterwards gets the orientation but not the interpolation option. Clone rebuilds a design from
' per-layer clones, so its layers are new objects that still share polygon levels with the
' original.
Option Strict Off
Option Explicit On


Public Class clsLayerDesign

    'Revised Sept. 12, 2003

    Private mcolLayer As colLayer

    Public PartiallyEditable As Boolean
    Private msName As String
    Private mbEditable As Boolean
    Private mbFixed As Boolean
    Private mlVerticalInterpolationOptionForAllLayers As Integer

    Private mbCurrentNonPJLayerDesign As Boolean
    Private mbHideFromList As Boolean

    Private msCaption As String

    Public Property Caption() As String
        Get
            Caption = msCaption
        End Get
        Set(ByVal Value As String)
            msCaption = Value
        End Set

    End Property


    Public Property CurrentNonPJLayerDesign() As Boolean
        Get
            CurrentNonPJLayerDesign = mbCurrentNonPJLayerDesign
        End Get
        Set(ByVal Value As Boolean)
            mbCurrentNonPJLayerDesign = Value
        End Set
    End Property

    Public Property HideFromList() As Boolean
        Get
            HideFromList = mbHideFromList
        End Get
        Set(ByVal Value As Boolean)
            mbHideFromList = Value
        End Set
    End Property


    Public Property VerticalInterpolationOptionForAllLayers() As Integer
        Get

            VerticalInterpolationOptionForAllLayers = mlVerticalInterpolationOptionForAllLayers
        End Get
        Set(ByVal Value As Integer)
            ' Loops over the layers now in the collection, so a layer added later keeps its own
            ' option until this is set again.
            Dim aclsLayer As clsLayer

            For Each aclsLayer In mcolLayer
                aclsLayer.LayerInterpolationOption = Value
            Next aclsLayer
            mlVerticalInterpolationOptionForAllLayers = Value
        End Set
    End Property

    Public ReadOnly Property Layers() As colLayer
        Get
            Layers = mcolLayer
        End Get
    End Property

    Public Property Name() As String
        Get
            Name = msName
        End Get
        Set(ByVal Value As String)
            msName = Value
        End Set
    End Property

    Private mlVerticalOrientation As Integer
    Public Property VerticalOrientation() As Integer
        Get
            VerticalOrientation = mlVerticalOrientation
        End Get
        Set(ByVal Value As Integer)
            'OK, ok, now here we are.  Shape coordinates will change
            'when flipping from top down to bottom up (i.e., 2 times
            'the depths will be stored in the clsShape object and
            'I will handle the conversion there, depending on what
            'the vertical orientation is.
            mlVerticalOrientation = Value
            ' Passing the value on keeps the collection's own orientation in step with the
            ' design's.
            mcolLayer.VerticalOrientation = Value
        End Set
    End Property


    ''' <summary>
    ''' Adopts the caller's collection object itself, so changes through either reference reach
    ''' both; each layer is then given this design's orientation.
    ''' </summary>
    Public Sub AddExistingCollectionOfLayers(ByRef acolLayers As colLayer)
        Dim aclsLayer As clsLayer

        mcolLayer = acolLayers
        For Each aclsLayer In mcolLayer
            aclsLayer.VerticalOrientation = mlVerticalOrientation
        Next aclsLayer
    End Sub

    Public Sub AddExistingLayer(ByRef aclsLayer As clsLayer)

        aclsLayer.VerticalOrientation = mlVerticalOrientation

        mcolLayer.AddExistingLayer(aclsLayer)
    End Sub

    Public Function Clone() As clsLayerDesign

        Dim aclsNewLayerDesign As clsLayerDesign
        Dim l As Integer
        Dim aLayer As clsLayer

        aclsNewLayerDesign = New clsLayerDesign

        ' Items are looked up by the key CStr(l), so the collection must key its layers "1" to
        ' Count; each cloned layer takes the new design's orientation as it is added.
        For l = 1 To mcolLayer.Count
            aLayer = mcolLayer.Item(CStr(l)).Clone
            aclsNewLayerDesign.AddExistingLayer(aLayer)
        Next

        aclsNewLayerDesign.Name = "Copy of " & msName

        'Now copy the other aspects of this PLAN (layout) class
        aclsNewLayerDesign.CurrentNonPJLayerDesign = mbCurrentNonPJLayerDesign

        aclsNewLayerDesign.HideFromList = mbHideFromList

        'This should have been copied when you added the copy of the
        'colLayer.  Still do it just for the heck of it.
        aclsNewLayerDesign.Layers.SiteBoundary = mcolLayer.SiteBoundary

        ' Set after the layers are added, so it overwrites each cloned layer's own interpolation
        ' option with the design-wide value.
        aclsNewLayerDesign.VerticalInterpolationOptionForAllLayers = Me.VerticalInterpolationOptionForAllLayers
        aclsNewLayerDesign.Editable = Me.Editable
        aclsNewLayerDesign.PartiallyEditable = Me.PartiallyEditable
        aclsNewLayerDesign.Caption = Me.Caption

        'Set the new layer design's Z Order to the original's.
        aclsNewLayerDesign.Layers.CurrentLayerZOrder = mcolLayer.CurrentLayerZOrder
        ' Coming last, this also resets the orientation of every cloned layer and of the new
        ' collection to the original's.
        aclsNewLayerDesign.VerticalOrientation = Me.VerticalOrientation

        Clone = aclsNewLayerDesign


    End Function

    Public Sub CreateLayers(ByRef adZMinimum() As Double, ByRef adZMaximum() As Double, ByRef aclsPolygonLayers() As clsPolygonLevel, ByRef abInterpolate() As Boolean, ByRef alVerticalOrientation As Integer)

        ' The orientation passed in goes only to colLayer.Create and is not stored on the design.
        mcolLayer.Create(adZMinimum, adZMaximum, aclsPolygonLayers, abInterpolate, alVerticalOrientation)

    End Sub


    Public Editable As Boolean

    Private Sub Class_Initialize_Renamed()

        Dim clsSADAConstants_Renamed As New clsSADAConstants

        ' Creating the collection here gives Layers and the setters above an object to work on
        ' before any layers are added.
        mcolLayer = New colLayer

        mlVerticalInterpolationOptionForAllLayers = (clsSADAConstants_Renamed.InterpolateFromMiddle)

        mlVerticalOrientation = (clsSADAConstants_Renamed.TopIsUp)

        clsSADAConstants_Renamed = Nothing

    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

End Class
