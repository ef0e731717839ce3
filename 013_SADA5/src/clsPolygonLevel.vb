' Represents one level of polygon structures at a single Z value, keeping them in a colPolygons
' collection that the constructor creates. PolygonStructureClosestToAPoint passes each structure
' to the private distance routine and keeps the nearest structure, its distance and its nearest
' line index. The distance routine treats style 2 as a box approximated by an ellipse, and styles
' 1 and 3 as lists of straight segments. The level can also count its segments and deep-copy
' itself, and it tracks locking through a counter.
Option Strict Off
Option Explicit On
Public Class clsPolygonLevel
    Private mdZValue As Double
    ''' <summary>
    ''' Created in the constructor, so the For Each loops below can run on a new level without a
    ''' Nothing check.
    ''' </summary>
    Private mCollectionOfPolygonsAtThisLevel As colPolygons
    Private msName As String
    Private mbLocked As Boolean ' like the entire level cannot be edited.
    Private mlNumberOfLocks As Integer ' the number of times the plume was locked by the uer...
    Private mbCurrentUserSelectedLevel As Boolean
    Private msCaption As String
    Public Property Caption() As String
        Get
            Caption = msCaption
        End Get
        Set(ByVal Value As String)
            msCaption = Value
        End Set
    End Property
    Public Property CurrentUserSelectedLevel() As Boolean
        Get
            CurrentUserSelectedLevel = mbCurrentUserSelectedLevel
        End Get
        Set(ByVal Value As Boolean)
            mbCurrentUserSelectedLevel = Value
        End Set
    End Property
    ''' <summary>
    ''' Derived only from the counter, so setting NumberOfLocks to 0 or below unlocks the level.
    ''' </summary>
    Public ReadOnly Property Locked() As Boolean
        Get
            Locked = mlNumberOfLocks > 0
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
    Public Property NumberOfLocks() As Integer
        Get
            NumberOfLocks = mlNumberOfLocks
        End Get
        Set(ByVal Value As Integer)
            mlNumberOfLocks = Value
        End Set
    End Property
    Public Property ZValue() As Double
        Get
            ZValue = mdZValue
        End Get
        Set(ByVal Value As Double)
            mdZValue = Value
        End Set
    End Property
    Public Property CollectionOfPolygonsAtThisLevel() As colPolygons
        Get
            CollectionOfPolygonsAtThisLevel = mCollectionOfPolygonsAtThisLevel
        End Get
        Set(ByVal Value As colPolygons)
            mCollectionOfPolygonsAtThisLevel = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the shortest distance from (adX, adY) to one structure, or 1E+20 when it has no
    ''' lines. alClosestLineID starts at -1, and only the segment loop of styles 1 and 3 changes it.
    ''' </summary>
    Private Function DistanceFromStructureToAPoint(ByRef aclsPolygonStructure As clsPolygonStructure, ByRef adX As Double, ByRef adY As Double, ByRef alClosestLineID As Integer) As Double

        'UPGRADE_NOTE: Object aclsPolygonStructure may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.&VSVER;/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        On Error Resume Next
        With aclsPolygonStructure
            Dim dLeastDistance, i, x1, m1, b, x2, m2, xp, yp As Double
            Dim la, lb As Double
            Dim r, s, t, v, u, xi, yi As Double
            Dim dDistance As Double
            ' Acts as an "infinitely far" starting value, so the first real segment distance
            ' always replaces it.
            Dim dMinDistance As Double = 1.0E+20
            alClosestLineID = -1
            Dim ldMin, ldMax, dXint As Double
            Dim dYInt As Double
            If .NumberOfLines > 0 Then
                If .Style = 2 Then 'box
                    x1 = (.FirstX(1) + .SecondX(1)) / 2 'top and bottom center X
                    x2 = (.FirstY(1) + .SecondY(2)) / 2 'left and right center Y
                    ldMin = System.Math.Abs(.FirstY(1) - .FirstY(2)) / 2 'one half the boxes Height
                    ldMax = System.Math.Abs(.SecondX(1) - .FirstX(1)) / 2 'one half the box width
                    ' A point level with the centre, horizontally or vertically, is measured
                    ' straight to the nearer box edge. Handling these cases here also keeps dXint
                    ' from being 0 in the slope division below.
                    If adX = x1 Then
                        dDistance = System.Math.Min(System.Math.Abs(adY - (x2 - ldMin)), System.Math.Abs(adY - (x2 + ldMin)))
                        DistanceFromStructureToAPoint = dDistance
                        Exit Function
                    ElseIf adY = x2 Then
                        dDistance = System.Math.Min(System.Math.Abs(adX - (x1 - ldMax)), System.Math.Abs(adX - (x1 + ldMax)))
                        DistanceFromStructureToAPoint = dDistance
                        Exit Function
                    Else
                        dYInt = adY - x2
                        dXint = adX - x1
                        m1 = dYInt / dXint
                        ' x^2/a^2+y^2/b^2=1 ellipse
                        ' y=mx+b line with the center as origin... b=0
                        'x^2/a^2+(mx)^2/b^2=1
                        'b^2x^2+a^2m^2x^2=a^2b^2
                        'x^2(b^2+a^2m^2)=a^2b^2
                        'x^2=a^2b^2/(b^2+a^2m^2)
                        'a = SISM Length / 2
                        'b = SISM Width /2

                        la = ldMax
                        lb = ldMin
                        ' The two roots ±xp are where the line from the centre through the point
                        ' crosses the ellipse. Example: half-width 4, half-height 2, point offset
                        ' (4,4), so m1=1 and xp²=64/20=3.2, which gives xp≈1.789.
                        xp = ((la ^ 2 * lb ^ 2) / (lb ^ 2 + la ^ 2 * m1 ^ 2)) ^ (1 / 2) ' x prime point
                        xi = -((la ^ 2 * lb ^ 2) / (lb ^ 2 + la ^ 2 * m1 ^ 2)) ^ (1 / 2) ' - x prime point
                        'xp^2/a + yp^2/b=1
                        ' y=mx line
                        ' m=(y2-y1)/(x2-x1)
                        ' m=(y2-0)/(x2-0)
                        ' y=mx+0
                        ' the poing is y=mx and so id xp...
                        'yp=mxp
                        'yp1=-m(xp)
                        If System.Math.Abs(xp - dXint) <= System.Math.Abs(xi - dXint) Then yi = xp
                        If System.Math.Abs(xp - dXint) > System.Math.Abs(xi - dXint) Then yi = xi
                        yp = m1 * yi ' y prime's on ellipse
                        DistanceFromStructureToAPoint = (((dXint - yi) ^ 2 + (dYInt - yp) ^ 2) ^ (1 / 2))
                        Exit Function
                    End If
                Else
                    If .Style = 1 Or .Style = 3 Then
                        ' x1 is reused here as the 1-based line index. Each pass sets
                        ' dLeastDistance for one segment and then folds it into dMinDistance.
                        For x1 = 1 To .NumberOfLines
                            ' A zero-length segment is treated as a single point.
                            If .SecondX(x1) = .FirstX(x1) And .FirstY(x1) = .SecondY(x1) Then
                                dLeastDistance = ((.SecondX(x1) - adX) ^ 2 + (.SecondY(x1) - adY) ^ 2) ^ (1 / 2)
                                If Err.Number > 0 Then dLeastDistance = 1.0E+20
                            ' For a vertical segment, a point strictly between the end Ys gets the
                            ' horizontal gap. A point at or beyond both ends gets its distance to
                            ' the nearer endpoint.
                            ElseIf .SecondX(x1) = .FirstX(x1) Then
                                ldMin = Min(.FirstY(x1), .SecondY(x1))
                                ldMax = Max(.FirstY(x1), .SecondY(x1))
                                If (adY > ldMin) And (adY < ldMax) Then
                                    dLeastDistance = System.Math.Abs(.FirstX(x1) - adX)
                                End If
                                If adY >= .FirstY(x1) And adY >= .SecondY(x1) Then
                                    If .FirstY(x1) < .SecondY(x1) Then dLeastDistance = (((.SecondX(x1) - adX) ^ 2 + (.SecondY(x1) - adY) ^ 2) ^ (1 / 2))
                                    If .FirstY(x1) > .SecondY(x1) Then dLeastDistance = (((.FirstX(x1) - adX) ^ 2 + (.FirstY(x1) - adY) ^ 2) ^ (1 / 2))
                                End If
                                If adY <= .FirstY(x1) And adY <= .SecondY(x1) Then
                                    If .FirstY(x1) < .SecondY(x1) Then dLeastDistance = (((.FirstX(x1) - adX) ^ 2 + (.FirstY(x1) - adY) ^ 2) ^ (1 / 2))
                                    If .FirstY(x1) > .SecondY(x1) Then dLeastDistance = (((.SecondX(x1) - adX) ^ 2 + (.SecondY(x1) - adY) ^ 2) ^ (1 / 2))
                                End If
                            ' A horizontal segment mirrors the vertical case with X and Y swapped.
                            ElseIf .SecondY(x1) = .FirstY(x1) Then
                                ldMin = Min(.FirstX(x1), .SecondX(x1))
                                ldMax = Max(.FirstX(x1), .SecondX(x1))
                                If (adX > ldMin) And (adX < ldMax) Then
                                    dLeastDistance = Math.Abs(.FirstY(x1) - adY)
                                End If
                                If adX >= .FirstX(x1) And adX >= .SecondX(x1) Then
                                    If .FirstX(x1) < .SecondX(x1) Then dLeastDistance = (((.SecondX(x1) - adX) ^ 2 + (.SecondY(x1) - adY) ^ 2) ^ (1 / 2))
                                    If .FirstX(x1) > .SecondX(x1) Then dLeastDistance = (((.FirstX(x1) - adX) ^ 2 + (.FirstY(x1) - adY) ^ 2) ^ (1 / 2))
                                End If
                                If adX <= .FirstX(x1) And adX <= .SecondX(x1) Then
                                    If .FirstX(x1) < .SecondX(x1) Then dLeastDistance = (((.FirstX(x1) - adX) ^ 2 + (.FirstY(x1) - adY) ^ 2) ^ (1 / 2))
                                    If .FirstX(x1) > .SecondX(x1) Then dLeastDistance = (((.SecondX(x1) - adX) ^ 2 + (.SecondY(x1) - adY) ^ 2) ^ (1 / 2))
                                End If
                            End If
                            ' For a sloped segment, m2 is the perpendicular slope. xp solves
                            ' m1(x−SecondX)+SecondY = m2(x−adX)+adY, which gives the foot of the
                            ' perpendicular from the point.
                            If .SecondX(x1) <> .FirstX(x1) And .SecondY(x1) <> .FirstY(x1) Then
                                m1 = (.SecondY(x1) - .FirstY(x1)) / (.SecondX(x1) - .FirstX(x1))
                                b = (-m1 * .SecondX(x1)) + .SecondY(x1)
                                m2 = -1 / m1
                                ' Example: segment (0,0)-(2,2) and point (2,0) give m1=1 and
                                ' m2=−1. Then xp=(2+2+0−2)/2=1, yp=1, and the distance is
                                ' √2≈1.414.
                                xp = (m1 * .SecondX(x1) - m2 * adX + adY - .SecondY(x1)) / (m1 - m2)
                                ldMin = Min(.FirstX(x1), .SecondX(x1))
                                ldMax = Max(.FirstX(x1), .SecondX(x1))
                                ' If the foot falls outside the segment's X range, it is clamped
                                ' to the endpoint at that end, so the distance is measured to the
                                ' segment and not to the infinite line.
                                If xp >= ldMin And xp <= ldMax Then  'BETWEEN THE X1 AND X1 + 1
                                    yp = (.SecondY(x1) - .FirstY(x1)) / (.SecondX(x1) - .FirstX(x1)) * (xp - .SecondX(x1)) + .SecondY(x1) 'YP AT x1 + 1
                                Else
                                    ldMin = Min(.FirstX(x1), .SecondX(x1))
                                    ldMax = Max(.FirstX(x1), .SecondX(x1))
                                    If xp < ldMin Then
                                        xp = ldMin
                                        If .FirstX(x1) = ldMin Then
                                            yp = .FirstY(x1)
                                        Else
                                            yp = .SecondY(x1)
                                        End If
                                    End If
                                    If xp > ldMax Then
                                        xp = ldMax
                                        If .FirstX(x1) = ldMax Then
                                            yp = .FirstY(x1)
                                        Else
                                            yp = .SecondY(x1)
                                        End If
                                    End If
                                End If
                                dLeastDistance = ((xp - adX) ^ 2 + (yp - adY) ^ 2) ^ (1 / 2)
                            End If
                            ' A strictly smaller distance is needed to take the index, so on a tie
                            ' the earlier segment is kept.
                            If dLeastDistance < dMinDistance Then alClosestLineID = x1
                            dMinDistance = Min(dMinDistance, dLeastDistance)
                        Next x1
                        DistanceFromStructureToAPoint = dMinDistance
                    End If
                End If
            Else
                DistanceFromStructureToAPoint = 1.0E+20
            End If
        End With
    End Function
    ''' <summary>
    ''' Sums NumberOfLines over every structure; an empty level gives 0.
    ''' </summary>
    Public Function NumberOfLineSegmentsOnThisLevel() As Integer
        Dim lNumber As Integer
        Dim aclsPolygonStructure As clsPolygonStructure

        lNumber = 0
        For Each aclsPolygonStructure In mCollectionOfPolygonsAtThisLevel
            lNumber = lNumber + aclsPolygonStructure.NumberOfLines
        Next
        NumberOfLineSegmentsOnThisLevel = lNumber
    End Function
    ''' <summary>
    ''' Replaces the caller's reference with a new level. Each structure is copied through its own
    ''' Clone and added, so the copy shares no structure objects with this level.
    ''' </summary>
    Public Sub Clone(ByRef aclsPolygonLevel As clsPolygonLevel)
        aclsPolygonLevel = New clsPolygonLevel
        Dim aclsPolygonStructure As clsPolygonStructure
        Dim aclsNewPolygonStructure As clsPolygonStructure

        For Each aclsPolygonStructure In CollectionOfPolygonsAtThisLevel
            aclsPolygonStructure.Clone(aclsNewPolygonStructure)
            aclsPolygonLevel.CollectionOfPolygonsAtThisLevel.AddAnExistingPolygonStructureToTheCollection(aclsNewPolygonStructure)
        Next
        ' Only the lock count and the Z value are carried over. Caption and the selection flag
        ' keep their defaults, and the name is set to an empty string.
        aclsPolygonLevel.NumberOfLocks = NumberOfLocks
        aclsPolygonLevel.ZValue = ZValue
        aclsPolygonLevel.Name = ""
    End Sub
    ''' <summary>
    ''' Comparing with 1E+20 and using strict less-than means the first of two equally close
    ''' structures wins. If nothing is nearer than 1E+20, as on an empty level, the structure and
    ''' line ID arguments are left as the caller passed them.
    ''' </summary>
    Public Sub PolygonStructureClosestToAPoint(ByRef adX As Double, ByRef adY As Double, ByRef aclsClosestPolygonStructure As clsPolygonStructure, ByRef adClosestDistance As Double, ByRef alClosestLineID As Integer)
        'finds the closest polygon from the active ones to the current mouse position

        Dim aclsPolygonStructure As clsPolygonStructure
        Dim dTempDistance As Double
        Dim dDistance As Double
        dDistance = 1.0E+20
        Dim lClosestLineID As Integer

        For Each aclsPolygonStructure In CollectionOfPolygonsAtThisLevel
            dTempDistance = DistanceFromStructureToAPoint(aclsPolygonStructure, adX, adY, lClosestLineID)
            If dTempDistance < dDistance Then
                aclsClosestPolygonStructure = aclsPolygonStructure
                dDistance = dTempDistance
                alClosestLineID = lClosestLineID
            End If
        Next
        ' Always written, even when no structure was found, so the caller can compare it against
        ' 1E+20.
        adClosestDistance = dDistance
    End Sub
    Private Sub Class_Initialize_Renamed()
        'create the collection of  PolygonS...
        'it stores all the PolygonS on the user's screen
        mCollectionOfPolygonsAtThisLevel = New colPolygons
    End Sub
    ''' <summary>
    ''' Calls the initializer so the polygon collection exists before any member is used.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
End Class
