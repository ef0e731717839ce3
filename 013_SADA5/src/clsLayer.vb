' Describes one vertical slab of a layer design by its Z range, draw order, decision threshold,
' optional polygon level and interpolation flag. Two integer settings compared against
' clsSADAConstants values, the vertical orientation and the interpolation option, turn the Z range
' into a top, a bottom and the Z at which the layer is interpolated. Orientation decides which end
' of the range counts as the top, and the interpolation option picks that top or the midpoint. New
' layers interpolate from the middle with the top up.
Option Strict Off
Option Explicit On

Public Class clsLayer

    'Revised Sept. 12,  2003

    Private mbInterpolate As Boolean


    Private mdZMinimum As Double
    Private mdZMaximum As Double
    Private mlZOrder As Integer
    Public DecisionThreshold As Double = 0

    Private mclsPolygonLevel As clsPolygonLevel

    Private mlLayerInterpolationOption As Integer
    Private mlVerticalOrientation As Integer

    ''' <summary>
    ''' Starts False and leaves at the first differing value, so only interpolation point, ZMaximum
    ''' and ZMinimum decide the result; ZOrder, PolygonLevel, Interpolate and DecisionThreshold are
    ''' ignored, and the Doubles are compared exactly.
    ''' </summary>
    Public Function LayersAreEquivalent(ByRef aclsLayerToCompareWith As clsLayer) As Boolean

        Dim bEquivalent As Boolean
        bEquivalent = False

        If Me.VerticalInterpolationPoint <> aclsLayerToCompareWith.VerticalInterpolationPoint Then Exit Function
        If Me.ZMaximum <> aclsLayerToCompareWith.ZMaximum Then Exit Function
        If Me.ZMinimum <> aclsLayerToCompareWith.ZMinimum Then Exit Function

        bEquivalent = True

        LayersAreEquivalent = bEquivalent

    End Function
    ''' <summary>
    ''' The PolygonLevel setter stores the reference it is given, so the clone and the original
    ''' share one clsPolygonLevel object.
    ''' </summary>
    Public Function Clone() As clsLayer

        Dim aLayer As clsLayer
        aLayer = New clsLayer

        aLayer.DecisionThreshold = Me.DecisionThreshold

        aLayer.LayerInterpolationOption = Me.LayerInterpolationOption
        If Not Me.PolygonLevel Is Nothing Then
            aLayer.PolygonLevel = Me.PolygonLevel
        End If
        aLayer.ZMaximum = Me.ZMaximum
        aLayer.ZMinimum = Me.ZMinimum
        aLayer.ZOrder = Me.ZOrder
        aLayer.Interpolate = Me.Interpolate
        aLayer.VerticalOrientation = Me.VerticalOrientation
        Clone = aLayer

    End Function

    Public Property LayerInterpolationOption() As Integer
        Get

            LayerInterpolationOption = mlLayerInterpolationOption

        End Get
        Set(ByVal Value As Integer)
            mlLayerInterpolationOption = Value
        End Set
    End Property


    Public Property Interpolate() As Boolean
        Get
            Interpolate = mbInterpolate
        End Get
        Set(ByVal Value As Boolean)
            mbInterpolate = Value
        End Set
    End Property

    ''' <summary>
    ''' With ZMinimum 2 and ZMaximum 8 the top is 2 when TopIsUp and 8 when TopIsDown; any other
    ''' orientation value leaves the default 0.
    ''' </summary>
    Public ReadOnly Property TopOfTheBlock() As Double
        Get
            Dim Length_Renamed As Double
            Dim clsSADAConstants_Renamed As New clsSADAConstants

            If mlVerticalOrientation = (clsSADAConstants_Renamed.TopIsUp) Then
                Length_Renamed = mdZMinimum
            End If

            If mlVerticalOrientation = (clsSADAConstants_Renamed.TopIsDown) Then
                Length_Renamed = mdZMaximum
            End If

            clsSADAConstants_Renamed = Nothing

            TopOfTheBlock = Length_Renamed

        End Get
    End Property


    ''' <summary>
    ''' The mirror of TopOfTheBlock: the same range gives 8 for TopIsUp, 2 for TopIsDown and 0 for
    ''' other orientations.
    ''' </summary>
    Public ReadOnly Property BottomOfTheBlock() As Double
        Get
            Dim Length_Renamed As Double
            Dim clsSADAConstants_Renamed As New clsSADAConstants


            If mlVerticalOrientation = (clsSADAConstants_Renamed.TopIsUp) Then
                Length_Renamed = mdZMaximum
            End If

            If mlVerticalOrientation = (clsSADAConstants_Renamed.TopIsDown) Then
                Length_Renamed = mdZMinimum
            End If
            clsSADAConstants_Renamed = Nothing


            BottomOfTheBlock = Length_Renamed

        End Get
    End Property


    ''' <summary>
    ''' From the top it returns the same end as TopOfTheBlock; from the middle it averages the
    ''' range, so 2 and 8 give 5 whatever the orientation; any other option gives 0.
    ''' </summary>
    Public ReadOnly Property VerticalInterpolationPoint() As Double
        Get
            Dim Length_Renamed As Double
            Dim clsSADAConstants_Renamed As New clsSADAConstants

            If mlLayerInterpolationOption = clsSADAConstants_Renamed.InterpolateFromTop Then
                If mlVerticalOrientation = (clsSADAConstants_Renamed.TopIsUp) Then
                    Length_Renamed = mdZMinimum
                Else
                    Length_Renamed = mdZMaximum
                End If

            End If

            If mlLayerInterpolationOption = clsSADAConstants_Renamed.InterpolateFromMiddle Then
                Length_Renamed = (mdZMaximum + mdZMinimum) / 2
            End If 'Middle

            clsSADAConstants_Renamed = Nothing
            VerticalInterpolationPoint = Length_Renamed

        End Get
    End Property

    Public Property PolygonLevel() As clsPolygonLevel
        Get
            PolygonLevel = mclsPolygonLevel
        End Get
        Set(ByVal Value As clsPolygonLevel)
            mclsPolygonLevel = Value
        End Set
    End Property

    Public Property VerticalOrientation() As Integer
        Get
            VerticalOrientation = mlVerticalOrientation
        End Get
        Set(ByVal Value As Integer)
            mlVerticalOrientation = Value
        End Set
    End Property

    Public Property ZMaximum() As Double
        Get
            ZMaximum = mdZMaximum
        End Get
        Set(ByVal Value As Double)
            mdZMaximum = Value
        End Set
    End Property

    Public Property ZMinimum() As Double
        Get
            ZMinimum = mdZMinimum
        End Get
        Set(ByVal Value As Double)
            mdZMinimum = Value
        End Set
    End Property


    Public Property ZOrder() As Integer
        Get
            ZOrder = mlZOrder
        End Get
        Set(ByVal Value As Integer)
            mlZOrder = Value
        End Set
    End Property

    ''' <summary>
    ''' Abs gives 6 for a range of 2 to 8 even if ZMinimum and ZMaximum were set the other way
    ''' round.
    ''' </summary>
    Public ReadOnly Property ZThickness() As Double
        Get
            ZThickness = System.Math.Abs(mdZMaximum - mdZMinimum)
        End Get
    End Property


    ''' <summary>
    ''' Treats the layer as the half-open range from ZMinimum up to but not including ZMaximum: with
    ''' 2 and 8, 2 is inside and 8 is not; if ZMinimum exceeds ZMaximum no value passes.
    ''' </summary>
    Public Function PointIsInTheLayer(ByRef adZValue As Double) As Boolean

        ' Under the half-open rule a zero-thickness layer would contain nothing, so it matches
        ' only its single Z value exactly.
        If mdZMinimum = mdZMaximum Then
            PointIsInTheLayer = (adZValue = mdZMinimum)
            Exit Function
        End If

        If adZValue >= mdZMinimum And adZValue < mdZMaximum Then
            PointIsInTheLayer = True
        Else
            PointIsInTheLayer = False
        End If

    End Function


    ''' <summary>
    ''' Only these two settings get non-default starting values; Interpolate stays False,
    ''' DecisionThreshold and the Z range 0, and PolygonLevel Nothing.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        Dim clsSADAConstants_Renamed As New clsSADAConstants

        mlLayerInterpolationOption = clsSADAConstants_Renamed.InterpolateFromMiddle
        mlVerticalOrientation = clsSADAConstants_Renamed.TopIsUp
        clsSADAConstants_Renamed = Nothing
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

End Class
