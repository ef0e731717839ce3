' Holds the inputs and status flags of a grid and ellipse sampling design: grid type and X/Y
' lengths, hot spot area, axis length, ratio, shape and angle, a probability, a budget with three
' cost figures, and integer unit codes. The three Ready functions just return the GridDef, Cost
' and ProbabilityGoal flags; callers set these, and no code here changes them. Angle is the one
' derived value. It returns 99 while the ellipse is randomly located, which is the default from
' New, and otherwise returns the user-specified angle. Clone copies all 21 fields into a fresh
' instance through the public properties.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class clsElipGrid
    Private mbGridDef As Boolean
    Private mbHotSpotDef As Boolean
    Private mbCost As Boolean
    Private mbProbabilityGoal As Boolean

    Private mlUnitsXY As Integer
    Private mlUnitsAxis As Integer
    Private mlUnitsArea As Integer

    Private mdGridType As Double
    Private mdXLength As Double
    Private mdYLength As Double
    Private mdRatio As Double
    Private mdHotSpotArea As Double
    Private mdAxisLength As Double
    Private mdProbability As Double
    Private mdShape As Double
    Private mdBudget As Double
    Private mdValidationCost As Double
    Private mdCollectionCost As Double
    Private mdAnalysisCost As Double

    ''' <summary>
    ''' Read only by Angle, and only while EllipseIsRandomlyLocated is False.
    ''' </summary>
    Private mdUserSpecifiedAngle As Double 'added for tier2 ellipse dialog
    Private mbEllipseIsRandomlyLocated As Boolean 'added for tier2 ellipse dialog
    ''' <summary>
    ''' Assigns a new object to the ByRef argument rather than filling the one passed in, so the
    ''' caller's variable ends up pointing at the copy and any other reference to the old object is
    ''' unchanged. EllipseIsRandomlyLocated must be copied explicitly, because the new object's
    ''' constructor resets it to True.
    ''' </summary>
    Public Sub Clone(ByRef aclsNewElipGrid As clsElipGrid)
        aclsNewElipGrid = New clsElipGrid
        With aclsNewElipGrid
            .EllipseIsRandomlyLocated = mbEllipseIsRandomlyLocated
            .AnalysisCost = mdAnalysisCost
            .UserSpecifiedAngle = mdUserSpecifiedAngle
            .AxisLength = mdAxisLength
            .Budget = mdBudget
            .CollectionCost = mdCollectionCost
            .Cost = mbCost
            .GridDef = mbGridDef
            .GridType = mdGridType
            .HotSpotArea = mdHotSpotArea
            .HotSpotDef = mbHotSpotDef
            .Probability = mdProbability
            .ProbabilityGoal = mbProbabilityGoal
            .Ratio = mdRatio
            .Shape = mdShape
            .UnitsArea = mlUnitsArea
            .UnitsAxis = mlUnitsAxis
            .UnitsXY = mlUnitsXY
            .ValidationCost = mdValidationCost
            .XLength = mdXLength
            .YLength = mdYLength
        End With
    End Sub
    Public Property EllipseIsRandomlyLocated() As Boolean
        Get
            EllipseIsRandomlyLocated = mbEllipseIsRandomlyLocated
        End Get
        Set(ByVal Value As Boolean)
            mbEllipseIsRandomlyLocated = Value
        End Set
    End Property
    Public Property UserSpecifiedAngle() As Double
        Get
            UserSpecifiedAngle = mdUserSpecifiedAngle
        End Get
        Set(ByVal Value As Double)
            mdUserSpecifiedAngle = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the ProbabilityGoal flag unchanged, so it is True only after a caller sets
    ''' ProbabilityGoal to True.
    ''' </summary>
    Public Function ReadyProbability() As Boolean

        'if probability has been calculated
        ReadyProbability = mbProbabilityGoal

    End Function
    ''' <summary>
    ''' Returns the Cost flag alone. The budget and cost values are not checked, so a False result
    ''' only means the flag was never set or was cleared.
    ''' </summary>
    Public Function ReadyCost() As Boolean

        'if cost data have been entered
        ReadyCost = mbCost

    End Function
    ''' <summary>
    ''' Returns GridDef alone; GridType, XLength and YLength are not inspected, so a caller must set
    ''' GridDef after entering them.
    ''' </summary>
    Public Function ReadyGrid() As Boolean

        'if grid information has been entered
        ReadyGrid = mbGridDef

    End Function
    ''' <summary>
    ''' All three Units properties store integer codes with no range check. What each code means is
    ''' decided by the callers, and Clone copies them as they are.
    ''' </summary>
    Public Property UnitsXY() As Integer
        Get
            'long equivalent of selected options
            UnitsXY = mlUnitsXY
        End Get
        Set(ByVal Value As Integer)
            mlUnitsXY = Value
        End Set
    End Property
    Public Property UnitsAxis() As Integer
        Get
            'long equivalent of selected options
            UnitsAxis = mlUnitsAxis
        End Get
        Set(ByVal Value As Integer)
            mlUnitsAxis = Value
        End Set
    End Property
    Public Property UnitsArea() As Integer
        Get
            'long equivalent of selected options
            UnitsArea = mlUnitsArea
        End Get
        Set(ByVal Value As Integer)
            mlUnitsArea = Value
        End Set
    End Property
    Public Property ProbabilityGoal() As Boolean
        Get
            'true if probability has been calculated
            ProbabilityGoal = mbProbabilityGoal
        End Get
        Set(ByVal Value As Boolean)
            mbProbabilityGoal = Value
        End Set
    End Property
    Public Property GridDef() As Boolean
        Get
            'true if grid information has been entered
            GridDef = mbGridDef
        End Get
        Set(ByVal Value As Boolean)
            mbGridDef = Value
        End Set
    End Property
    Public Property Cost() As Boolean
        Get
            'true if cost data have been entered
            Cost = mbCost
        End Get
        Set(ByVal Value As Boolean)
            mbCost = Value
        End Set
    End Property
    Public Property HotSpotDef() As Boolean
        Get
            'true if ellipse information has been entered
            HotSpotDef = mbHotSpotDef
        End Get
        Set(ByVal Value As Boolean)
            mbHotSpotDef = Value
        End Set
    End Property
    Public Property Probability() As Double
        Get
            Probability = mdProbability
        End Get
        Set(ByVal Value As Double)
            mdProbability = Value
        End Set
    End Property
    Public Property HotSpotArea() As Double
        Get
            HotSpotArea = mdHotSpotArea
        End Get
        Set(ByVal Value As Double)
            mdHotSpotArea = Value
        End Set
    End Property
    Public Property Budget() As Double
        Get
            Budget = mdBudget
        End Get
        Set(ByVal Value As Double)
            mdBudget = Value
        End Set
    End Property
    Public Property ValidationCost() As Double
        Get
            ValidationCost = mdValidationCost
        End Get
        Set(ByVal Value As Double)
            mdValidationCost = Value
        End Set
    End Property
    Public Property CollectionCost() As Double
        Get
            CollectionCost = mdCollectionCost
        End Get
        Set(ByVal Value As Double)
            mdCollectionCost = Value
        End Set
    End Property
    Public Property AnalysisCost() As Double
        Get
            AnalysisCost = mdAnalysisCost
        End Get
        Set(ByVal Value As Double)
            mdAnalysisCost = Value
        End Set
    End Property
    Public Property Ratio() As Double
        Get
            Ratio = mdRatio
        End Get
        Set(ByVal Value As Double)
            mdRatio = Value
        End Set
    End Property
    Public Property Shape() As Double
        Get
            Shape = mdShape
        End Get
        Set(ByVal Value As Double)
            mdShape = Value
        End Set
    End Property
    Public Property AxisLength() As Double
        Get
            AxisLength = mdAxisLength
        End Get
        Set(ByVal Value As Double)
            mdAxisLength = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns 99 whenever EllipseIsRandomlyLocated is True and ignores UserSpecifiedAngle. For
    ''' example, with the flag False and an angle of 30 it returns 30; once the flag is set True it
    ''' returns 99, while the stored 30 is kept for later.
    ''' </summary>
    Public ReadOnly Property Angle() As Double
        Get
            If (mbEllipseIsRandomlyLocated) Then
                Angle = 99
            Else
                Angle = mdUserSpecifiedAngle
            End If
        End Get
    End Property

    ''' <summary>
    ''' Stored as a Double with no check on its value, and copied as is by Clone.
    ''' </summary>
    Public Property GridType() As Double
        Get
            GridType = mdGridType
        End Get
        Set(ByVal Value As Double)
            mdGridType = Value
        End Set
    End Property
    Public Property XLength() As Double
        Get
            XLength = mdXLength
        End Get
        Set(ByVal Value As Double)
            mdXLength = Value
        End Set
    End Property
    Public Property YLength() As Double
        Get
            YLength = mdYLength
        End Get
        Set(ByVal Value As Double)
            mdYLength = Value
        End Set
    End Property
    ''' <summary>
    ''' A new object starts with a randomly located ellipse, so Angle reads 99 until
    ''' EllipseIsRandomlyLocated is cleared. Every other field keeps its default of 0 or False, so
    ''' all three Ready functions start out False.
    ''' </summary>
    Public Sub New()
        mbEllipseIsRandomlyLocated = True
    End Sub
End Class
