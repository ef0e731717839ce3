''' <summary>
''' A shape stored as numbered line segments in parallel arrays indexed 1..mlNumberOfLines. Slot 0
''' is allocated but never used as a segment. Style 1 is tested as a chain of segments, 2 as an
''' ellipse and 3 as an axis-aligned rectangle. The default Style 0 gives an area of 0 and never
''' contains a point.
''' </summary>
Public Class clsPolygonStructure
    Private msTemporaryTag As String
    Public Exclusionary As Boolean = False 'if true then this is a removal zone.
    'This variable is not stored in data file unless it <> 0.
    Private msName As String 'used for Towns, not really important to be saved in file?
    Private mdFirstX() As Double
    Private mdFirstY() As Double
    Private mdSecondX() As Double
    Private mdSecondY() As Double
    Private mlNumberOfLines As Integer
    Private mlLineId() As Integer
    Private mbExclude As Boolean
    Private mlStyle As Integer
    Private msMetaData(10) As String 'used for Towns not realy important to be saved in file?
    Private mbGroupedPolygon As Boolean
    Private mbShowAlways As Boolean
    Private mdVertexRelativeSize As Double
    Public GraphicalConstants As clsGraphicalConstants
    ' Shape kinds compared with Style: a solid shape is the line-drawn polygon
    ' (clsGraphicalConstants.Polygon). No Style the program sets is a hole or a point, so the code
    ' fixes no value for them: 4 and 5 keep the three distinct from each other and from 2 and 3.
    Public Const SOLIDSHAPE As Integer = clsGraphicalConstants.Polygon
    Public Const HOLE As Integer = 4
    Public Const POINT As Integer = 5

    ''' <summary>
    ''' Styles 1 and 2 are estimated by sampling a grid over the extents. Any other style returns 0,
    ''' and a runtime error returns MissingCalculatedValue.
    ''' </summary>
    Public Function AreaOfThisStructure(ByRef adGridAccuracy As Double) As Double
        Dim lclsSADAConstants As New clsSADAConstants
        'Used in modPolygonLineGraph and modPolygonAreaGraph 
        'This routine is used to determine the area of those polygons which are composed of a sequence of connected line segments.
        'Each line segment is represented as the X and Y coordinates of the first and second points. Adjacent points must have
        'equivalent coordinates. i.e. the row1 second X and Y must share the values with Row 2 first x and y coordinates.
        'Rectangles (style 3) are measured from their extents; other styles are measured by counting the grid cells
        'whose centres lie inside the polygon.
        '*************************************************************************************************************************************
        Dim dblLineSlopeExclusive As Double
        Dim dblLineInterceptExclusive As Double
        Dim dblXDifference As Double
        Dim dblYDifference As Double
        Dim intCaseNumberRhoCrossZero As Integer
        Dim dblArcRadians As Double
        Dim dblYOfZero As Double
        Dim dblXOfZero As Double
        Dim dblXOfOne As Double
        Dim dblTempMaximumX As Double
        Dim dblTempMaximumY As Double
        Dim lngCnt As Integer
        Dim intNumberOfVerticesDividedIntoTwo As Integer
        Dim dblTempMinimumX As Double
        Dim dblTempMinimumY As Double
        Dim dblGridSideLength As Double
        Dim dblYOffset As Double
        Dim dblXOffset As Double
        Dim dblTempYCoord As Double
        Dim dblTempXCoord As Double
        Dim dblPolygonArea As Double

        Dim dblCounterForLoop1 As Double
        Dim dblCounterForLoop2 As Double
        On Error GoTo errhand
        Select Case mlStyle
            Case 3
                dblTempMinimumX = SmallestEasting()
                dblTempMinimumY = SmallestNorthing()
                ' Width and height of the extents; a 20 by 10 rectangle gives 200.
                dblTempMaximumX = LargestEasting() - dblTempMinimumX
                dblTempMaximumY = LargestNorthing() - dblTempMinimumY
                AreaOfThisStructure = dblTempMaximumX * dblTempMaximumY
                Exit Function

            Case 1, 2 'this is a set area, not very good.  Need to improve on it.
                '11/15/2005 the light lake algorithm will be useful in 5.0 I guess.
                '11/15/2005 Need to consider all vertices and generate a convex hull.
                dblTempMinimumX = SmallestEasting()
                dblTempMinimumY = SmallestNorthing()
                dblTempMaximumX = LargestEasting() - dblTempMinimumX
                dblTempMaximumY = LargestNorthing() - dblTempMinimumY
                dblArcRadians = dblTempMaximumX * dblTempMaximumY
                ' Each cell covers adGridAccuracy of the bounding-box area, so about
                ' 1/adGridAccuracy cells fill the box. A 100 by 50 box with 0.01 gives cells of 50
                ' square units, side about 7.07. Both the accuracy and the box area must be
                ' positive, since the side length is the loop step.
                dblGridSideLength = Math.Sqrt(adGridAccuracy * dblArcRadians)
                intNumberOfVerticesDividedIntoTwo = 0
                ' Sample points are cell centres, starting half a cell in from the minimum corner
                ' and running up to the maximum extents.
                dblXOffset = (0.5 * dblGridSideLength) + dblTempMinimumX
                dblXOfZero = dblTempMaximumX + dblTempMinimumX
                dblYOffset = (0.5 * dblGridSideLength) + dblTempMinimumY
                dblYOfZero = dblTempMaximumY + dblTempMinimumY
                For dblCounterForLoop1 = dblYOffset To dblYOfZero Step dblGridSideLength
                    For dblCounterForLoop2 = dblXOffset To dblXOfZero Step dblGridSideLength
                        ' InThisPolygon takes Y first, so the outer Y counter is passed before the
                        ' X counter.
                        If InThisPolygon(dblCounterForLoop1, dblCounterForLoop2) = True Then
                            intNumberOfVerticesDividedIntoTwo = intNumberOfVerticesDividedIntoTwo + 1
                        End If
                    Next
                Next
                ' Area is the number of centres found inside times one cell's area, so it is only
                ' as fine as the grid.
                dblPolygonArea = intNumberOfVerticesDividedIntoTwo * dblGridSideLength ^ 2
                AreaOfThisStructure = dblPolygonArea
                Exit Function
        End Select
        Exit Function
errhand:
        AreaOfThisStructure = lclsSADAConstants.MissingCalculatedValue
End Function

    ''' <summary>
    ''' Returns True when the point lies inside or on the boundary of this shape. The argument order
    ''' is Y then X. Styles other than 1, 2 and 3 return False.
    ''' </summary>
    Public Function InThisPolygon(ByRef adYCoordinate As Double, ByRef adXCoordinate As Double) As Boolean
        'used used in DisplayKrigedGraph (modcontour), modselection
        '*************************************************************************************************************************************
        'The following function is used by the SADA software to determine whether or not a specific coordinate pair passed in the form
        'of a function argument is true in reference to the present true polygon.  If it exists inside the polygon the value returned
        'to the calling procedure is true; otherwise, if it is outside the polygon it is false.  One should note that the algorithm used
        'for this test is designed for a single irregular polygon.
        '**************************************************************************************************************************************
        'ARGUMENTS
        'adXCoordinate = a coordinate pair variable normally representing a 'true' X coordinate of a raster point which is being
        'tested to see if it exists within the present polygon under consideration.
        'adYCoordinate = a coordinate pair variable normally representing a 'true' Y coordinate of a raster point which is being
        'tested to see if it exists within the present polygon under consideration.
        '**************************************************************************************************************************************
        'VARIABLES
        'dblTemp2X = the temporary variable which holds the X coordinate of the line intersection with the horizontal line passing through
        'the raster center reference point.
        '**************************************************************************************************************************************
        Dim adblPAC() As Double
        Dim dblMinorAxisB As Double
        Dim dblMajorAxisA As Double
        Dim dblCenterEasting As Double
        Dim dblCenterNorthing As Double
        Dim dblPartA As Double
        Dim dblDeltaX As Double
        Dim dblDeltaY As Double
        Dim dblYOfZero As Double
        Dim alTemp As Double
        Dim lngCnt As Integer
        Dim lngCntN As Integer
        Dim intLClsPolygonIntegerOrientation As Integer
        Dim dblXPlusCaseValue As Double
        Dim dblXPlusCaseTan As Double
        Dim dblXPlusCaseSin As Double
        Dim dblXPlusCaseCos As Double
        Dim dblNeg9 As Double
        Dim dblPos9 As Double
        Dim dblCaseTan As Double
        Dim dblCaseValue As Double
        Dim dblX3 As Double
        Dim dblY3 As Double
        Dim dblX4 As Double
        Dim dblY4 As Double
        Dim dblCaseCos As Double
        Dim dblCaseSin As Integer

        Dim sngTemp2X() As Double
        Dim dbltempx As Double
        Dim dbltempy As Double
        Dim dblTemp2X As Double
        Dim dblEqDelta As Double
        Dim blnValue As Boolean
        Dim blnFlagX As Boolean
        Dim lngPosition As Integer
        Dim lngI As Integer
        Dim blnFlagY As Boolean
        Dim lngArcCosineCount As Integer
        Dim lngCrossPoint As Integer
        Dim dblCentralAngle As Double
        Dim lngLBound As Integer
        Dim lngUBound As Integer
        Dim dblLineSlopeExclusive As Double
        Dim dblLineInterceptExclusive As Double

        Dim lngCnt1 As Integer
        Dim lngCnt2 As Integer
        Dim lngTempcnt As Integer

        If Style = 2 Then
            ' The ellipse is read from the stored segments. The X span of segment 1 gives the
            ' horizontal semi-axis, and the Y gap between the starts of segments 1 and 2 gives the
            ' vertical one, so at least two segments must exist.
            dblMajorAxisA = (Math.Abs(Me.SecondX(1) - Me.FirstX(1))) / 2
            dblMinorAxisB = ((Math.Abs(Me.FirstY(1) - Me.FirstY(2))) / 2)
            dblCenterEasting = ((Me.FirstX(1) + Me.SecondX(1))) / 2
            dblCenterNorthing = ((Me.FirstY(1) + Me.FirstY(2))) / 2
            dblDeltaX = Math.Abs(adXCoordinate - dblCenterEasting)
            dblDeltaY = Math.Abs(adYCoordinate - dblCenterNorthing)
            If Math.Abs(dblDeltaX) > dblMajorAxisA Then
                InThisPolygon = False
            Else
                ' Half-height of the ellipse at this horizontal offset, B*sqrt(1-(dx/A)^2). With
                ' A=10, B=5 and dx=6 the limit is 4, so dy=4 is inside and dy=4.1 is outside.
                dblPartA = Math.Pow(((Math.Pow(dblMinorAxisB, 2)) * (1 - (Math.Pow(dblDeltaX / dblMajorAxisA, 2)))), 0.5)
                If dblDeltaY > dblPartA Then
                    InThisPolygon = False
                Else
                    InThisPolygon = True
                End If
            End If
        ElseIf Style = 3 Then
            InThisPolygon = False
            ' Bounds are taken as FirstX(1)..SecondX(1) and FirstY(2)..FirstY(1), so those values
            ' must be in ascending order for any point to test inside. Edges count as inside.
            If adXCoordinate >= Me.FirstX(1) And adXCoordinate <= Me.SecondX(1) Then
                If adYCoordinate >= Me.FirstY(2) And adYCoordinate <= Me.FirstY(1) Then
                    InThisPolygon = True
                End If
            End If
        ElseIf Style = 1 Then
            ' At most one crossing per segment is stored, so mlNumberOfLines slots plus slot 0 are
            ' enough.
            ReDim sngTemp2X(mlNumberOfLines)
            lngArcCosineCount = 0
            For lngI = 1 To mlNumberOfLines
                ' A point exactly on a vertex is inside without further testing.
                If (adXCoordinate = Me.FirstX(lngI) And adYCoordinate = Me.FirstY(lngI)) _
                Or (adXCoordinate = Me.SecondX(lngI) And adYCoordinate = Me.SecondY(lngI)) Then
                    InThisPolygon = True
                    GoTo ExitWithAlTemp2X
                End If
                ' For each segment, find the X where the horizontal line through the point meets
                ' the segment's line. A vertical segment meets it at its own X.
                If Me.SecondX(lngI) <> Me.FirstX(lngI) Then
                    dblLineSlopeExclusive = (Me.SecondY(lngI) - Me.FirstY(lngI)) / (Me.SecondX(lngI) - Me.FirstX(lngI))
                    dblLineInterceptExclusive = -dblLineSlopeExclusive * Me.SecondX(lngI) + Me.SecondY(lngI)
                    If dblLineSlopeExclusive <> 0 Then
                        dblTemp2X = (adYCoordinate - dblLineInterceptExclusive) / dblLineSlopeExclusive
                    Else
                        If dblLineInterceptExclusive = adYCoordinate Then
                            ' A horizontal segment lying on the scan line gets a crossing far to
                            ' the left, which the X range test below rejects, so it is not
                            ' counted. A horizontal segment off the scan line fails the Y range
                            ' test instead.
                            dblTemp2X = -1.0E+20
                        End If
                    End If
                Else
                    dblTemp2X = Me.SecondX(lngI)
                End If
                ' Order the endpoints so the range tests work whichever way the segment was drawn.
                If Me.SecondX(lngI) >= Me.FirstX(lngI) Then
                    dblXPlusCaseSin = Me.SecondX(lngI)
                    dblXPlusCaseCos = Me.FirstX(lngI)
                Else
                    dblXPlusCaseCos = Me.SecondX(lngI)
                    dblXPlusCaseSin = Me.FirstX(lngI)
                End If
                If Me.SecondY(lngI) >= Me.FirstY(lngI) Then
                    dblXPlusCaseTan = Me.SecondY(lngI)
                    dblXPlusCaseValue = Me.FirstY(lngI)
                Else
                    dblXPlusCaseValue = Me.SecondY(lngI)
                    dblXPlusCaseTan = Me.FirstY(lngI)
                End If
                ' Keep the crossing only when it falls within the segment itself, not just on its
                ' extended line.
                If dblTemp2X >= dblXPlusCaseCos And dblTemp2X <= dblXPlusCaseSin Then
                    If adYCoordinate >= dblXPlusCaseValue And adYCoordinate <= dblXPlusCaseTan Then
                        ' A crossing exactly at a vertex is resolved by the orientation of the
                        ' segments meeting there. Only a dblCaseSin result of 3 records it;
                        ' results 1 and 2 add nothing.
                        If (dblTemp2X = Me.FirstX(lngI) And adYCoordinate = Me.FirstY(lngI)) _
                        Or (dblTemp2X = Me.SecondX(lngI) And adYCoordinate = Me.SecondY(lngI)) Then
                            'lngI is going to keep its value to get to the exact point in the inchworm search loop.
                            dbltempx = dblTemp2X
                            dbltempy = adYCoordinate
                            DetermineOrientationOfIntersectingSegments(lngI - 1, dblNeg9, dblPos9, dbltempx, dbltempy, dblX3, dblY3, Me)
                            Call AngleSummary(dblNeg9, dblPos9, dbltempx, dbltempy, dblX3, dblY3, dblCaseTan, dblCaseValue, dblCaseSin)
                            If dblCaseSin = 1 Then
                                'the point has transitioned from LHS to RHS as specificed within the AngleSummary routine. Addition in
                                'this context implies that the angle transition is between 0 to 360 and represents the sections 1 to 4.
                                'Inclusion or exclusion as a SADA analyst desired removal section is based on the presence or absence
                                'of the reference point passing by a reference point such as determined for the normal Jordan Closed
                                'Curve Theorem Test for area inclusion within the true boundary as represented in the polygon and which
                                'implies that all points are considered outside of the polygon except those that transition through
                                'it an even number of times as they are migrating from LHS to RHS (Outside-to-Outside).
                            End If
                            If dblCaseSin = 2 Then
                                'the point has transitioned from RHS to LHS of the reference location as specificed within the AngleSummary
                                'routine. Addition in this context also implies that the angle transition is between 0 to 360 and represents
                                'the sections 1 to 4. Inclusion or exclusion as a SADA analyst desired removal section is based on the
                                'presence or absence of the reference point passing by a reference point such as determined for the normal
                                'Jordan Closed Curve Theorem Test for area inclusion within the true boundary as represented in the polygon
                                'and which implies that all points are considered outside of the polygon except for points that transition
                                'through it an even number of times (Outside-to-Outside as stated above).
                            End If
                            If dblCaseSin = 3 Then
                                'For this case we have a transition from the RHS of the reference point to the LHS of the reference point
                                '(always going from zero to two pie in the process as determined by the DetermineOrientationOfIntersectingSegments
                                'routine) and we pass a positive or negative slope. At this point it is important that we determine whether or
                                'not we are passing from inside to outside the irregular polygon as per the JCCT or vice versa.
                                blnFlagX = False
                                ' A crossing equal to the most recently recorded entry is not
                                ' recorded again.
                                For lngCnt = 1 To lngArcCosineCount
                                    If sngTemp2X(lngArcCosineCount) = dblTemp2X Then
                                        blnFlagX = True
                                        Exit For
                                    End If
                                Next
                                If blnFlagX = False Then
                                    lngArcCosineCount = lngArcCosineCount + 1
                                    sngTemp2X(lngArcCosineCount) = dblTemp2X
                                End If
                            End If
                        Else
                            ' Ordinary crossings follow the same rule against the most recent
                            ' entry.
                            blnFlagX = False
                            For lngCnt = 1 To lngArcCosineCount
                                If sngTemp2X(lngArcCosineCount) = dblTemp2X Then
                                    blnFlagX = True
                                    Exit For
                                End If
                            Next
                            If blnFlagX = False Then
                                lngArcCosineCount = lngArcCosineCount + 1
                                sngTemp2X(lngArcCosineCount) = dblTemp2X
                            End If
                        End If
                    End If
                End If
            Next
            ' Insertion sort of the crossings into ascending X. Each entry is moved in front of
            ' the first earlier entry that is larger, so 8, 2, 5 becomes 2, 5, 8.
            For lngCnt1 = 2 To lngArcCosineCount
                lngTempcnt = 0
                For lngCnt2 = 1 To lngCnt1 - 1
                    If sngTemp2X(lngCnt1) < sngTemp2X(lngCnt2) Then
                        lngTempcnt = 1
                        Exit For
                    End If
                Next
                If lngTempcnt = 1 Then
                    alTemp = sngTemp2X(lngCnt1)
                    For lngCnt = lngCnt1 - 1 To lngCnt2 Step -1
                        sngTemp2X(lngCnt + 1) = sngTemp2X(lngCnt)
                    Next lngCnt
                    sngTemp2X(lngCnt2) = alTemp
                End If
            Next lngCnt1
            ' Far-left value in slot 0 so the first interval runs from the left edge to the first
            ' crossing.
            sngTemp2X(0) = -1.0E+20
            ' Inside spans lie between crossings 1 and 2, 3 and 4, and so on, which is an even
            ' lngCnt. With crossings 2, 5, 8, 11, X=3 is inside and X=6 is outside. No crossings
            ' leaves the result False.
            For lngCnt = 1 To lngArcCosineCount
                If adXCoordinate >= sngTemp2X(lngCnt - 1) And adXCoordinate <= sngTemp2X(lngCnt) Then
                    If lngCnt Mod 2 = 0 Then
                        InThisPolygon = True
                        Exit For
                    End If
                End If
            Next
        End If
        Exit Function
' Reached only from the vertex hit, with the result already True.
ExitWithAlTemp2X:
End Function

    Public Property TemporaryTag() As String
        Get
            TemporaryTag = msTemporaryTag
        End Get
        Set(ByVal Value As String)
            'used in modGraphics and modControlJunk
            msTemporaryTag = Value
        End Set
    End Property

    ''' <summary>
    ''' Smallest X over both endpoints of every slot from 1 to the array's upper bound. That bound
    ''' can exceed mlNumberOfLines after a coordinate setter grows the array. An unallocated array
    ''' raises, the error is resumed past, and the loop does not run.
    ''' </summary>
    Public Function SmallestEasting() As Double
        'used in modres
        'finds the smallest easting value in meters known
        Dim lngCnt As Integer
        Dim lngX As Integer
        Dim dblTempMinimum As Double

        dblTempMinimum = 1.0E+20
        On Error Resume Next
        lngX = mdFirstX.GetUpperBound(0)
        For lngCnt = 1 To lngX
            dblTempMinimum = Math.Min(dblTempMinimum, mdFirstX(lngCnt))
            dblTempMinimum = Math.Min(dblTempMinimum, mdSecondX(lngCnt))
        Next
        ' If nothing lowered the start value, 0 is returned, so an empty polygon has extents of 0.
        If dblTempMinimum = 1.0E+20 Then dblTempMinimum = 0
        SmallestEasting = dblTempMinimum
    End Function
    ''' <summary>
    ''' Same rules as SmallestEasting, applied to Y.
    ''' </summary>
    Public Function SmallestNorthing() As Double
        'used in modres
        'finds the smallest northing value in meters known
        Dim lngCnt As Integer
        Dim lngY As Integer
        Dim dblTempMinimum As Double

        dblTempMinimum = 1.0E+20
        On Error Resume Next
        lngY = mdFirstY.GetUpperBound(0)
        For lngCnt = 1 To lngY
            dblTempMinimum = Math.Min(dblTempMinimum, mdFirstY(lngCnt))
            dblTempMinimum = Math.Min(dblTempMinimum, mdSecondY(lngCnt))
        Next
        If dblTempMinimum = 1.0E+20 Then dblTempMinimum = 0
        SmallestNorthing = dblTempMinimum
    End Function
    ''' <summary>
    ''' Same rules as SmallestEasting, taking the largest X.
    ''' </summary>
    Public Function LargestEasting() As Double
        'used in modres
        'finds the largest easting value in meters known
        Dim lngCnt As Integer
        Dim lngY As Integer
        Dim dblTempMaximum As Double

        dblTempMaximum = -1.0E+20
        On Error Resume Next
        lngY = mdFirstX.GetUpperBound(0)
        For lngCnt = 1 To lngY
            dblTempMaximum = Math.Max(dblTempMaximum, mdFirstX(lngCnt))
            dblTempMaximum = Math.Max(dblTempMaximum, mdSecondX(lngCnt))
        Next
        If dblTempMaximum = -1.0E+20 Then dblTempMaximum = 0
        LargestEasting = dblTempMaximum
    End Function
    ''' <summary>
    ''' Same rules as SmallestEasting, taking the largest Y.
    ''' </summary>
    Public Function LargestNorthing() As Double
        'used in modres
        'finds the largest northing value in meters known
        Dim lngCnt As Integer
        Dim lngY As Integer
        Dim dblTempMaximum As Double

        dblTempMaximum = -1.0E+20
        On Error Resume Next
        lngY = mdFirstY.GetUpperBound(0)
        For lngCnt = 1 To lngY
            dblTempMaximum = Math.Max(dblTempMaximum, mdFirstY(lngCnt))
            dblTempMaximum = Math.Max(dblTempMaximum, mdSecondY(lngCnt))
        Next
        If dblTempMaximum = -1.0E+20 Then dblTempMaximum = 0
        LargestNorthing = dblTempMaximum
    End Function
    ''' <summary>
    ''' The ByRef argument is replaced with a new instance, and whatever the caller passed is
    ''' discarded. MetaData and GraphicalConstants are not copied.
    ''' </summary>
    Public Sub Clone(ByRef aclsPolygonStructure As clsPolygonStructure)
        'used in modGraphics, modPrimary Titles
        aclsPolygonStructure = New clsPolygonStructure
        aclsPolygonStructure.Exclusionary = Me.Exclusionary
        aclsPolygonStructure.TemporaryTag = msTemporaryTag
        aclsPolygonStructure.VertexRelativeSize = mdVertexRelativeSize
        aclsPolygonStructure.Exclude = mbExclude
        aclsPolygonStructure.Style = mlStyle
        aclsPolygonStructure.Name = msName
        aclsPolygonStructure.Grouped = mbGroupedPolygon

        ' Must come before the coordinate setters. It sizes the arrays and sets the count, and
        ' without it the copied values would read back as 0 through the getters.
        aclsPolygonStructure.SetNumberOfLinesUpFront(mlNumberOfLines)
        Dim liCnt As Integer
        For liCnt = 1 To mlNumberOfLines
            aclsPolygonStructure.FirstX(liCnt) = mdFirstX(liCnt)
            aclsPolygonStructure.FirstY(liCnt) = mdFirstY(liCnt)
            aclsPolygonStructure.SecondX(liCnt) = mdSecondX(liCnt)
            aclsPolygonStructure.SecondY(liCnt) = mdSecondY(liCnt)
            aclsPolygonStructure.LineID(liCnt) = mlLineId(liCnt)
        Next
        aclsPolygonStructure.ShowAlways = mbShowAlways
    End Sub
    Public Function EquivalentPolygonStructure(ByRef aclsPolygonStructure As clsPolygonStructure) As Boolean
        'used in GeneralView
        Dim lngCnt As Integer

        ' Only the segment count and the coordinates are compared, index by index with exact
        ' equality. The same outline starting at a different segment or drawn in reverse compares
        ' False. Style, flags, names and LineID are ignored.
        EquivalentPolygonStructure = CBool(aclsPolygonStructure.NumberOfLines = mlNumberOfLines)
        If EquivalentPolygonStructure = True Then
            For lngCnt = 1 To mlNumberOfLines
                EquivalentPolygonStructure = CBool(aclsPolygonStructure.FirstX(lngCnt) = mdFirstX(lngCnt) And aclsPolygonStructure.SecondX(lngCnt) = mdSecondX(lngCnt))
                EquivalentPolygonStructure = CBool(EquivalentPolygonStructure And (aclsPolygonStructure.FirstY(lngCnt) = mdFirstY(lngCnt) And aclsPolygonStructure.SecondY(lngCnt) = mdSecondY(lngCnt)))
                If EquivalentPolygonStructure = False Then Exit For
            Next
        End If
    End Function

    Public Property VertexRelativeSize() As Double
        Get
            'used in modGraphics, when drawing polygons
            VertexRelativeSize = mdVertexRelativeSize
        End Get
        Set(ByVal Value As Double)
            'used in modGraphics, modcontroljunk when drawing polygons
            mdVertexRelativeSize = Value
        End Set
    End Property


    Public Property Exclude() As Boolean
        Get

            Exclude = mbExclude
        End Get
        Set(ByVal Value As Boolean)

            mbExclude = Value
        End Set
    End Property
    Public Property Grouped() As Boolean
        Get

            Grouped = mbGroupedPolygon
        End Get
        Set(ByVal Value As Boolean)

            mbGroupedPolygon = Value
        End Set
    End Property
    ''' <summary>
    ''' Readable for indexes 0..10, but the setter only writes 1..10 and silently ignores other
    ''' indexes. A read outside 0..10 throws.
    ''' </summary>
    Default Public Property MetaData(ByVal alIndex As Integer) As String
        Get
            MetaData = msMetaData(alIndex)
        End Get
        Set(ByVal Value As String)
            If alIndex <= 10 And alIndex >= 1 Then
                msMetaData(alIndex) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Comments and Item read the MetaData texts.
    ''' </summary>
    Public ReadOnly Property Comments(ByVal alIndex As Integer) As String
        Get
            Comments = msMetaData(alIndex)
        End Get
    End Property
    Public ReadOnly Property Item(ByVal alIndex As Integer) As String
        Get
            Item = msMetaData(alIndex)
        End Get
    End Property
    Public Property ShowAlways() As Boolean
        Get

            ShowAlways = mbShowAlways
        End Get
        Set(ByVal Value As Boolean)

            mbShowAlways = Value
        End Set
    End Property
    Public Property Style() As Integer
        Get
            'used in AreaOfThisStructure, modgraphics and modDataSets (1)
            Style = mlStyle
        End Get
        Set(ByVal Value As Integer)
            'used modgraphics, modcpntroljunk and imported maps
            mlStyle = Value
        End Set
    End Property
    Public Property FirstX(ByVal alPosition As Integer) As Double
        Get
            ' Positions above mlNumberOfLines read as 0 instead of throwing; the other coordinate
            ' and LineID getters follow the same rule.
            If alPosition <= mlNumberOfLines Then
                FirstX = mdFirstX(alPosition)
            Else
                FirstX = 0
            End If
        End Get
        Set(ByVal Value As Double)
            ' Grows the array but leaves mlNumberOfLines unchanged, so the getter still returns 0
            ' for this position until the count is raised.
            If alPosition > mlNumberOfLines Then
                ReDim Preserve mdFirstX(alPosition)
            End If
            mdFirstX(alPosition) = Value
        End Set
    End Property
    Public Property LineID(ByVal alPosition As Integer) As Integer
        Get
            If alPosition <= mlNumberOfLines Then

                LineID = mlLineId(alPosition)

            Else

                LineID = 0

            End If
        End Get
        Set(ByVal Value As Integer)
            If alPosition > mlNumberOfLines Then

                ReDim Preserve mlLineId(alPosition)

            End If
            mlLineId(alPosition) = Value
        End Set
    End Property
    Public Property Name() As String
        Get

            Name = msName
        End Get
        Set(ByVal Value As String)

            msName = Value
        End Set
    End Property
    Public Property SecondX(ByVal alPosition As Integer) As Double
        Get
            If alPosition <= mlNumberOfLines Then

                SecondX = mdSecondX(alPosition)

            Else

                SecondX = 0

            End If
        End Get
        Set(ByVal Value As Double)
            If alPosition > mlNumberOfLines Then
                ReDim Preserve mdSecondX(alPosition)
            End If
            mdSecondX(alPosition) = Value
        End Set
    End Property
    Public Property SecondY(ByVal alPosition As Integer) As Double
        Get
            If alPosition <= mlNumberOfLines Then
                SecondY = mdSecondY(alPosition)

            Else
                SecondY = 0
            End If
        End Get
        Set(ByVal Value As Double)
            If alPosition > mlNumberOfLines Then
                ReDim Preserve mdSecondY(alPosition)
            End If
            mdSecondY(alPosition) = Value
        End Set
    End Property
    Public Property FirstY(ByVal alPosition As Integer) As Double
        Get
            If alPosition <= mlNumberOfLines Then
                FirstY = mdFirstY(alPosition)
            Else
                FirstY = 0
            End If
        End Get
        Set(ByVal Value As Double)
            If alPosition > mlNumberOfLines Then
                ReDim Preserve mdFirstY(alPosition)
            End If
            mdFirstY(alPosition) = Value
        End Set
    End Property
    Public ReadOnly Property NumberOfLines() As Integer
        Get

            NumberOfLines = mlNumberOfLines
        End Get
    End Property
    Public Sub SetNumberOfLinesUpFront(ByRef alNumberOfLines As Integer)
        'used in modControlJUnk (CreatePolygon)
        'used in modMetaData
        mlNumberOfLines = alNumberOfLines
        ' ReDim without Preserve clears every coordinate and line ID. The arrays run
        ' 0..alNumberOfLines.
        ReDim mdFirstX(mlNumberOfLines)
        ReDim mdFirstY(mlNumberOfLines)
        ReDim mdSecondX(mlNumberOfLines)
        ReDim mdSecondY(mlNumberOfLines)
        ReDim mlLineId(mlNumberOfLines)
    End Sub
    ''' <summary>
    ''' Writing past the count grows the arrays and raises the count by one, so segments are meant
    ''' to be appended in order at mlNumberOfLines + 1. A position further out leaves the count
    ''' below it. The segment's LineID is set to its position.
    ''' </summary>
    Public Function AddLineSegmentWithSimpleCoordinates(ByRef alPosition As Integer, ByRef adFirstX As Double, ByRef adFirstY As Double, ByRef adSecondX As Double, ByRef adSecondY As Double)
        'used in modcontroljunk
        If alPosition > mlNumberOfLines Then
            ReDim Preserve mdFirstX(alPosition)
            ReDim Preserve mdFirstY(alPosition)
            ReDim Preserve mdSecondX(alPosition)
            ReDim Preserve mdSecondY(alPosition)
            ReDim Preserve mlLineId(alPosition)
            mlNumberOfLines = mlNumberOfLines + 1
        End If
        mdFirstX(alPosition) = adFirstX
        mdSecondX(alPosition) = adSecondX
        mdFirstY(alPosition) = adFirstY
        mdSecondY(alPosition) = adSecondY
        mlLineId(alPosition) = alPosition
    End Function
    Public Function GetLineSegmentCoordinates(ByRef alPosition As Integer, ByRef adFirstX As Double, ByRef adFirstY As Double, ByRef adSecondX As Double, ByRef adSecondY As Double)
        'used in modSelectionGx and modSelection
        If alPosition <= mlNumberOfLines Then
            adFirstX = mdFirstX(alPosition)
            adSecondX = mdSecondX(alPosition)
            adFirstY = mdFirstY(alPosition)
            adSecondY = mdSecondY(alPosition)
        Else
            ' Out-of-range positions return all zeros rather than throwing.
            adFirstX = 0
            adSecondX = 0
            adFirstY = 0
            adSecondY = 0
        End If
    End Function

    ''' <summary>
    ''' Splits segment alLineId at the given point into two joined segments. Segment 2 from (0,0) to
    ''' (10,0) split at (4,0) becomes (0,0)-(4,0), plus a new segment 3 from (4,0) to (10,0); later
    ''' segments move up one.
    ''' </summary>
    Public Function BreakALineSegmentIntoTwoLines(ByRef alLineId As Integer, ByRef adXPoint As Double, ByRef adYPoint As Double)
        'used in controljunk (split a line id) 
        Dim lngCnt As Integer
        'The first value, mlNumberOfLines, represents present array dimension.  The second value (1) represents the number required
        'to increment the length dimension by.
        ReDim Preserve mdFirstX(mlNumberOfLines + 1)
        ReDim Preserve mdFirstY(mlNumberOfLines + 1)
        ReDim Preserve mdSecondX(mlNumberOfLines + 1)
        ReDim Preserve mdSecondY(mlNumberOfLines + 1)
        ReDim Preserve mlLineId(mlNumberOfLines + 1)
        ' Walks downwards so no segment is overwritten before it is copied. Only coordinates move;
        ' the LineID entries stay where they were.
        For lngCnt = mlNumberOfLines To alLineId + 1 Step -1
            mdFirstX(lngCnt + 1) = mdFirstX(lngCnt)
            mdFirstY(lngCnt + 1) = mdFirstY(lngCnt)
            mdSecondX(lngCnt + 1) = mdSecondX(lngCnt)
            mdSecondY(lngCnt + 1) = mdSecondY(lngCnt)
        Next
        mdFirstX(alLineId + 1) = adXPoint
        mdFirstY(alLineId + 1) = adYPoint
        ' The old end is copied into the new segment before segment alLineId is cut short at the
        ' split point, so these lines must stay in this order.
        mdSecondX(alLineId + 1) = mdSecondX(alLineId)
        mdSecondY(alLineId + 1) = mdSecondY(alLineId)
        mdSecondX(alLineId) = adXPoint
        mdSecondY(alLineId) = adYPoint
        If alLineId = mlNumberOfLines Then
            'If this routine is used with no previous "partioned lines" existing, then the difference between the
            'the Second and First X, Y coordinate pair is the same precise value.
            mdSecondX(alLineId + 1) = mdFirstX(1)
            mdSecondY(alLineId + 1) = mdFirstY(1)
        End If
        'For mlNumberOfLines synchronization
        mlNumberOfLines = mlNumberOfLines + 1
    End Function

    ''' <summary>
    ''' Removes a segment, moves later ones down, and rejoins the chain so the previous segment ends
    ''' where the next one begins. Removing the first or last segment reconnects the last remaining
    ''' segment to the start of segment 1, which keeps the outline closed.
    ''' </summary>
    Public Function RemoveALineSegment(ByRef alPosition As Integer)
        Dim lngCnt As Integer
        For lngCnt = alPosition To mlNumberOfLines - 1
            mdFirstX(lngCnt) = mdFirstX(lngCnt + 1)
            mdFirstY(lngCnt) = mdFirstY(lngCnt + 1)
            mdSecondX(lngCnt) = mdSecondX(lngCnt + 1)
            mdSecondY(lngCnt) = mdSecondY(lngCnt + 1)
        Next
        ' Runs after the shift, so index alPosition already holds the segment that followed the
        ' removed one. Removing segment 2 of 4 makes segment 1 end at the start of the old segment
        ' 3.
        If alPosition > 1 And alPosition < mlNumberOfLines Then
            'for mdSecond
            mdSecondX(alPosition - 1) = mdFirstX(alPosition)
            mdSecondY(alPosition - 1) = mdFirstY(alPosition)
        End If
        If alPosition = 1 Or alPosition = mlNumberOfLines Then
            'for mdSecond
            mdSecondX(mlNumberOfLines - 1) = mdFirstX(1)
            mdSecondY(mlNumberOfLines - 1) = mdFirstY(1)
        End If
        'For mlNumberOfLines synchronization
        mlNumberOfLines = mlNumberOfLines - 1
        ' mlLineId is neither shifted nor shrunk here.
        ReDim Preserve mdFirstX(mlNumberOfLines)
        ReDim Preserve mdFirstY(mlNumberOfLines)
        ReDim Preserve mdSecondX(mlNumberOfLines)
        ReDim Preserve mdSecondY(mlNumberOfLines)
    End Function
    Public Sub New()
        MyBase.New()
        ' Every other field starts at its type default, including Style 0.
        mdVertexRelativeSize = 0.01
    End Sub

End Class
