' Turns a grid of cell values into one set of boundary segments per distinct value, chains those
' segments into closed polygons, and tests points against polygon levels, with helpers that draw
' lines and polygons onto a bitmap. AutoGenerateLineCollectionBasedOnCellValues2d groups each cell
' edge that meets a different value or the grid border under that cell's value.
' AssimilateSegementsFromAutoGeneratedLines can join touching cLeftSegment pieces.
' CreatePolygonLayerSchemeFromLineCollection chains one value's segments head to tail into polygon
' structures and marks each used line Identified in place.
' IsAnIncludedPointBasedOnCurrentPolygonStructures and
' CollectionOfLayersContainsPointInActivePolygon decide inclusion, where exclusionary polygons
' override inclusive ones, and AngleSummary with DetermineOrientationOfIntersectingSegments
' classify how two segments meet at a shared vertex.
Option Strict Off
Option Explicit On

Module modPolygonalCode
	
	
	''' <summary>
	''' Builds one colLines per distinct value in adBlockValues and fills each with the cell edges
	''' that separate that value from a different neighbour or from the grid border, so each value's
	''' collection traces the outline of every region holding that value. A border between two
	''' different values is emitted twice, once into each value's collection under that cell's own
	''' lID key. acolLineCollections is replaced, so any collection the caller passed in is
	''' discarded.
	''' </summary>
	Public Sub AutoGenerateLineCollectionBasedOnCellValues2d(ByRef aclsGridDefinition As clsGridDefinition, ByRef adBlockValues() As Double, ByRef abBlockIsIncluded() As Boolean, ByRef acolLineCollections As colCollectionOfLineCollections)
		
		Dim lRow As Integer
		Dim lColumn As Integer
		Dim bExists As Boolean
		Dim lBlockLoop As Integer
		Dim allLines As colLines

        Dim aclsGraphicalConstants As New clsGraphicalConstants

        Dim aclsLine As clsLine
        ' Sized for the worst case of every cell holding a different value; slot 0 stays unused
        ' because the loops count from 1.
        Dim lUniqueBlockValues(aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY) As Double
        Dim lNumberOfUniqueBlockVlaues As Integer
        Dim d As Double
        Dim lID As Integer

        ' Orientation codes stored on each line and used in its key; the same four values are
        ' declared again in AssimilateSegementsFromAutoGeneratedLines, so both sets must stay in
        ' step.
        Const cTopSegment As Short = 2
        Const cBottomSegment As Short = 3
        Const cLeftSegment As Short = 1
        Const cRightSegment As Short = 4

        acolLineCollections = New colCollectionOfLineCollections

        ' Here lRow walks the flat 1-based value array, not a grid row. Equality is exact on
        ' Double, so values that differ only by rounding start separate collections. Example:
        ' values 5, 5, 7, 5 give two entries, 5 and 7.
        For lRow = 1 To aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY

            bExists = False

            ' With no values found yet this loop does not run, so the first cell's value is always
            ' taken.
            For lBlockLoop = 1 To lNumberOfUniqueBlockVlaues
                If adBlockValues(lRow) = lUniqueBlockValues(lBlockLoop) Then
                    bExists = True
                    Exit For
                End If
            Next lBlockLoop

            If bExists = False Then

                lNumberOfUniqueBlockVlaues = lNumberOfUniqueBlockVlaues + 1

                lUniqueBlockValues(lNumberOfUniqueBlockVlaues) = adBlockValues(lRow)

            End If

        Next lRow

        ' Trims the array to the count found; slot 0 is still unused.
        ReDim Preserve lUniqueBlockValues(lNumberOfUniqueBlockVlaues)

        For lBlockLoop = 1 To lNumberOfUniqueBlockVlaues
            allLines = New colLines
            ' The key is the same CStr text later used to look up a collection from each cell's
            ' value, so both conversions must give the same string.
            allLines.Key = CStr(lUniqueBlockValues(lBlockLoop))
            acolLineCollections.Add(allLines, allLines.Key)
        Next lBlockLoop

        ' lID numbers cells in row-major order from 1; with the orientation code it forms keys
        ' such as "7/2". These are unique because each cell adds at most one segment per
        ' orientation: each border test and its matching neighbour test exclude each other.
        lID = 0

        For lRow = 1 To aclsGridDefinition.NumberOfY
            For lColumn = 1 To aclsGridDefinition.NumberOfX
                lID = lID + 1

                ' Value of the current cell; BlockLocationInSingleArrayGivenRowAndColumnID maps
                ' row and column back to the flat index used by adBlockValues.
                d = adBlockValues(aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(1, lRow, lColumn))

                ' The next four blocks close the outline along the grid border: column 1, the last
                ' row, the last column and row 1 each add their outer edge whatever the neighbours
                ' hold.
                If lColumn = 1 Then
                    aclsLine = New clsLine
                    aclsLine.StartingPoint.X = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Left
                    aclsLine.StartingPoint.Y = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Top + aclsGridDefinition.YSize
                    aclsLine.EndingPoint.X = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Left
                    aclsLine.EndingPoint.Y = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Y
                    ' Stored as cRightSegment with the same coordinates as the interior edge added
                    ' when the column - 1 neighbour differs, so border and interior edges of one
                    ' side look alike.
                    aclsLine.RectangleOrientation = cRightSegment
                    acolLineCollections.Item(CStr(d)).Add(aclsLine, CStr(lID) & "/" & CStr(cRightSegment))
                End If
                If lRow = aclsGridDefinition.NumberOfY Then
                    aclsLine = New clsLine
                    aclsLine.StartingPoint.X = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Right
                    aclsLine.StartingPoint.Y = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Top + aclsGridDefinition.YSize
                    aclsLine.EndingPoint.X = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Left
                    aclsLine.EndingPoint.Y = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Top + aclsGridDefinition.YSize
                    ' Same code and coordinates as the interior edge added when the row + 1
                    ' neighbour differs.
                    aclsLine.RectangleOrientation = cBottomSegment
                    acolLineCollections.Item(CStr(d)).Add(aclsLine, CStr(lID) & "/" & CStr(cBottomSegment))
                End If
                If lColumn = aclsGridDefinition.NumberOfX Then
                    aclsLine = New clsLine
                    aclsLine.StartingPoint.X = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Right
                    aclsLine.StartingPoint.Y = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Y
                    aclsLine.EndingPoint.X = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Right
                    aclsLine.EndingPoint.Y = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Bottom
                    ' Same code and coordinates as the interior edge added when the column + 1
                    ' neighbour differs.
                    aclsLine.RectangleOrientation = cTopSegment
                    acolLineCollections.Item(CStr(d)).Add(aclsLine, CStr(lID) & "/" & CStr(cTopSegment))
                End If
                If lRow = 1 Then
                    aclsLine = New clsLine
                    aclsLine.StartingPoint.X = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Left
                    aclsLine.StartingPoint.Y = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Y
                    aclsLine.EndingPoint.X = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Right
                    aclsLine.EndingPoint.Y = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Y
                    ' Same code and coordinates as the interior edge added when the row - 1
                    ' neighbour differs.
                    aclsLine.RectangleOrientation = cLeftSegment
                    acolLineCollections.Item(CStr(d)).Add(aclsLine, CStr(lID) & "/" & CStr(cLeftSegment))
                End If

                ' The remaining four blocks add an interior edge only where the adjacent cell
                ' holds a different value; equal neighbours share no boundary, so touching cells
                ' of one value form a single outline.
                If lRow > 1 Then
                    If d <> adBlockValues(aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(1, lRow - 1, lColumn)) Then
                        aclsLine = New clsLine
                        aclsLine.StartingPoint.X = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Left
                        aclsLine.StartingPoint.Y = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Y
                        aclsLine.EndingPoint.X = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Right
                        aclsLine.EndingPoint.Y = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Y
                        aclsLine.RectangleOrientation = cLeftSegment
                        acolLineCollections.Item(CStr(d)).Add(aclsLine, CStr(lID) & "/" & CStr(cLeftSegment))
                    End If
                End If
                ' Compares with the column + 1 cell; the edge runs at Right from Y to Bottom.
                If lColumn < aclsGridDefinition.NumberOfX Then
                    If d <> adBlockValues(aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(1, lRow, lColumn + 1)) Then
                        aclsLine = New clsLine
                        aclsLine.StartingPoint.X = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Right
                        aclsLine.StartingPoint.Y = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Y
                        aclsLine.EndingPoint.X = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Right
                        aclsLine.EndingPoint.Y = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Bottom
                        aclsLine.RectangleOrientation = cTopSegment
                        acolLineCollections.Item(CStr(d)).Add(aclsLine, CStr(lID) & "/" & CStr(cTopSegment))
                    End If
                End If
                ' Compares with the row + 1 cell; the edge runs from Right to Left at Top plus
                ' YSize.
                If lRow < aclsGridDefinition.NumberOfY Then
                    If d <> adBlockValues(aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(1, lRow + 1, lColumn)) Then
                        aclsLine = New clsLine
                        aclsLine.StartingPoint.X = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Right
                        aclsLine.StartingPoint.Y = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Top + aclsGridDefinition.YSize
                        aclsLine.EndingPoint.X = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Left
                        aclsLine.EndingPoint.Y = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Top + aclsGridDefinition.YSize
                        aclsLine.RectangleOrientation = cBottomSegment
                        acolLineCollections.Item(CStr(d)).Add(aclsLine, CStr(lID) & "/" & CStr(cBottomSegment))
                    End If
                End If
                ' Compares with the column - 1 cell; the edge runs at Left from Top plus YSize
                ' back to Y.
                If lColumn > 1 Then
                    If d <> adBlockValues(aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(1, lRow, lColumn - 1)) Then
                        aclsLine = New clsLine
                        aclsLine.StartingPoint.X = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Left
                        aclsLine.StartingPoint.Y = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Top + aclsGridDefinition.YSize
                        aclsLine.EndingPoint.X = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Left
                        aclsLine.EndingPoint.Y = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRow, lColumn).Y
                        aclsLine.RectangleOrientation = cRightSegment
                        acolLineCollections.Item(CStr(d)).Add(aclsLine, CStr(lID) & "/" & CStr(cRightSegment))
                    End If
                End If
            Next lColumn
        Next lRow

    End Sub


    ''' <summary>
    ''' Draws every segment of every value collection in black and marks each segment's starting
    ''' point with an ellipse two thirds of a cell wide and high, centred on it. For XSize 9 the box
    ''' starts 3 left of the point and is 6 wide. The bitmap is then shown in the picture box; only
    ''' the pen created here is disposed, and the bitmap and Graphics stay with the caller.
    ''' </summary>
    Public Sub DrawCollectionOfLinesOntoABitmap(ByRef aBitmapToDrawOn As System.Drawing.Bitmap, ByRef aGraphicsToolToDrawOnBitmapWith As System.Drawing.Graphics, ByRef apbxPictureBoxToShowBitmapIn As System.Windows.Forms.PictureBox, ByRef acolLineCollection As colCollectionOfLineCollections, ByRef aclsGridDefinition As clsGridDefinition)
        Dim aPen As New System.Drawing.Pen(System.Drawing.Color.Black)
        Dim aclsLine As clsLine
        Dim allLines As colLines

        For Each allLines In acolLineCollection
            For Each aclsLine In allLines
                aGraphicsToolToDrawOnBitmapWith.DrawLine(aPen, CSng(aclsLine.StartingPoint.X), CSng(aclsLine.StartingPoint.Y), CSng(aclsLine.EndingPoint.X), CSng(aclsLine.EndingPoint.Y))
                aGraphicsToolToDrawOnBitmapWith.DrawEllipse(aPen, CSng(aclsLine.StartingPoint.X - aclsGridDefinition.XSize / 3), CSng(aclsLine.StartingPoint.Y - aclsGridDefinition.YSize / 3), CSng((2 / 3) * aclsGridDefinition.XSize), CSng((2 / 3) * aclsGridDefinition.YSize))
            Next aclsLine
        Next allLines

        apbxPictureBoxToShowBitmapIn.Image = aBitmapToDrawOn

        aPen.Dispose()

    End Sub

    ''' <summary>
    ''' Draws each polygon at the level segment by segment, from each segment's first vertex to its
    ''' second, then shows the bitmap in the picture box.
    ''' </summary>
    Public Sub DrawPolygonStructuresOnABitmap(ByRef aBitmapToDrawOn As System.Drawing.Bitmap, ByRef aGraphicsToolToDrawOnBitmapWith As System.Drawing.Graphics, ByRef apbxPictureBoxToShowBitmapIn As System.Windows.Forms.PictureBox, ByRef aclsPolygonlevel As clsPolygonLevel)
        Dim aPen As New System.Drawing.Pen(System.Drawing.Color.Black)
        Dim aclsPolygonStructure As clsPolygonStructure
        Dim lLine As Integer

        For Each aclsPolygonStructure In aclsPolygonlevel.CollectionOfPolygonsAtThisLevel
            For lLine = 1 To aclsPolygonStructure.NumberOfLines
                aGraphicsToolToDrawOnBitmapWith.DrawLine(aPen, CSng(aclsPolygonStructure.FirstX(lLine)), CSng(aclsPolygonStructure.FirstY(lLine)), CSng(aclsPolygonStructure.SecondX(lLine)), CSng(aclsPolygonStructure.SecondY(lLine)))
            Next lLine
        Next aclsPolygonStructure

        apbxPictureBoxToShowBitmapIn.Image = aBitmapToDrawOn

        aPen.Dispose()

    End Sub

    ''' <summary>
    ''' Chains the segments of one value collection head to tail into closed polygon structures on a
    ''' new level, names each as counter/key such as "2/7", then drops any polygon whose vertices
    ''' all lie inside another. Each chained line has Identified set True in place, so lines must
    ''' enter with Identified False, and a collection cannot be chained twice without resetting the
    ''' flags.
    ''' </summary>
    Public Sub CreatePolygonLayerSchemeFromLineCollection(ByRef acolLines As colLines, ByRef aclsPolygonLayer As clsPolygonLevel)

        aclsPolygonLayer = New clsPolygonLevel

        Dim aclsPolygon As clsPolygonStructure
        Dim aclsLine As clsLine
        Dim currentPoly As New clsPolygonStructure
        Dim lCurrentLine As Integer
        Dim currentX As Double
        Dim currentY As Double
        Dim matchFound As Boolean

        Dim lNumberOflines As Integer
        Dim i As Integer
        Dim rmv As Integer


        Dim lPolygonsCounter As Integer

        ' Counters start at 1 because the first line of the collection seeds the first polygon
        ' before the main loop.
        lPolygonsCounter = 1

        lCurrentLine = 1

        lNumberOflines = 1

        currentPoly.Name = CStr(lPolygonsCounter) & "/" & acolLines.Key
        currentPoly.TemporaryTag = acolLines.Key
        currentPoly.Style = clsGraphicalConstants.Polygon


        ' Takes only the first line in enumeration order as the seed; Exit For stops after it.
        For Each aclsLine In acolLines
            currentPoly.AddLineSegmentWithSimpleCoordinates(lCurrentLine, aclsLine.StartingPoint.X, aclsLine.StartingPoint.Y, aclsLine.EndingPoint.X, aclsLine.EndingPoint.Y)
            aclsLine.Identified = True
            Exit For

        Next aclsLine


        ' currentX and currentY hold the open end of the chain being built; a candidate joins only
        ' if its start equals this point exactly.
        currentX = currentPoly.SecondX(lCurrentLine)
        currentY = currentPoly.SecondY(lCurrentLine)

        matchFound = False


        ' Runs until every line has been chained; lNumberOflines counts chained lines across all
        ' polygons, seed lines included. The loop ends only if each pass chains at least one line,
        ' so the input has to consist of closed loops whose segments run head to tail.
        Do While lNumberOflines < acolLines.Count
            ' A match does not end the scan. The chain extends, and the same pass keeps looking
            ' for a line that starts at the new end, so several segments can join in one pass.
            For Each aclsLine In acolLines
                If aclsLine.Identified = False Then
                    If aclsLine.StartingPoint.X = currentX Then
                        If aclsLine.StartingPoint.Y = currentY Then
                            lCurrentLine = lCurrentLine + 1
                            currentPoly.AddLineSegmentWithSimpleCoordinates(lCurrentLine, aclsLine.StartingPoint.X, aclsLine.StartingPoint.Y, aclsLine.EndingPoint.X, aclsLine.EndingPoint.Y)
                            aclsLine.Identified = True

                            currentX = currentPoly.SecondX(lCurrentLine)
                            currentY = currentPoly.SecondY(lCurrentLine)

                            lNumberOflines = lNumberOflines + 1

                            ' The ring is closed when the new open end reaches the first segment's
                            ' start. Example: (0,0)-(1,0), (1,0)-(1,1), (1,1)-(0,1), (0,1)-(0,0)
                            ' closes on the fourth line.
                            If currentPoly.FirstX(1) = currentPoly.SecondX(lCurrentLine) And currentPoly.FirstY(1) = currentPoly.SecondY(lCurrentLine) Then

                                aclsPolygonLayer.CollectionOfPolygonsAtThisLevel.AddAnExistingPolygonStructureToTheCollection(currentPoly)

                                lPolygonsCounter = lPolygonsCounter + 1
                                ' A fresh structure follows each close; when the last line closes
                                ' a ring, this one stays empty and is never added.
                                currentPoly = New clsPolygonStructure
                                currentPoly.Name = CStr(lPolygonsCounter) & "/" & acolLines.Key
                                currentPoly.TemporaryTag = acolLines.Key
                                currentPoly.Style = clsGraphicalConstants.Polygon
                                ' Seeds the next polygon with the first unchained line, counts it
                                ' as chained and moves the open end to its second vertex.
                                If lNumberOflines < acolLines.Count Then


                                    For Each aclsNextLine As clsLine In acolLines
                                        If aclsNextLine.Identified = False Then
                                            lCurrentLine = 1
                                            currentPoly.AddLineSegmentWithSimpleCoordinates(lCurrentLine, aclsNextLine.StartingPoint.X, aclsNextLine.StartingPoint.Y, aclsNextLine.EndingPoint.X, aclsNextLine.EndingPoint.Y)
                                            lNumberOflines = lNumberOflines + 1
                                            aclsNextLine.Identified = True
                                            currentX = currentPoly.SecondX(lCurrentLine)
                                            currentY = currentPoly.SecondY(lCurrentLine)
                                            Exit For
                                        End If
                                    Next aclsNextLine


                                End If
                                ' Leaving the scan here restarts enumeration from the first line
                                ' for the new polygon.
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next aclsLine

        Loop


        ' rmv counts every inside pair found, so a polygon inside two others is counted twice; the
        ' removal loop below then finds nothing to remove on the extra passes.
        rmv = 0

        For Each currentPoly In aclsPolygonLayer.CollectionOfPolygonsAtThisLevel
            For Each aclsPolygon In aclsPolygonLayer.CollectionOfPolygonsAtThisLevel
                If Not aclsPolygon Is currentPoly Then
                    ' Only vertices are tested (see
                    ' FirstPolygonIsInsideSecondPolygon_NotForEllipses), so a polygon is tagged
                    ' when each of its segments' first vertices lies inside another polygon of the
                    ' same value.
                    If FirstPolygonIsInsideSecondPolygon_NotForEllipses(aclsPolygon, currentPoly) Then
                        ' Overwrites the value key held in TemporaryTag; tagged polygons still act
                        ' as containers in the remaining comparisons.
                        aclsPolygon.TemporaryTag = "remove"

                        rmv = rmv + 1
                    End If
                End If
            Next aclsPolygon

        Next currentPoly


        ' Removes one tagged polygon per pass and then restarts the enumeration, because Remove
        ' changes the collection being walked. Removal goes by Name, the counter/key string set
        ' during chaining.
        For i = 1 To rmv
            For Each currentPoly In aclsPolygonLayer.CollectionOfPolygonsAtThisLevel
                If currentPoly.TemporaryTag = "remove" Then
                    aclsPolygonLayer.CollectionOfPolygonsAtThisLevel.Remove(currentPoly.Name)
                    Exit For
                End If
            Next currentPoly
        Next i

    End Sub


    ''' <summary>
    ''' Returns True only when every segment lies along one side of the extent: both X values equal
    ''' EastingMinimum or EastingMaximum, or both Y values equal NorthingMinimum or NorthingMaximum.
    ''' The first segment off the sides gives False and ends the loop. No return type is declared,
    ''' so the result is an Object, and a structure with no segments leaves it unset.
    ''' </summary>
    Public Function ThisIsTheUniversePolygon(ByRef aclsPolygonStructure As clsPolygonStructure, ByRef aclsUniverse As clsDataSpatialExtent)

        Dim i As Integer
        With aclsPolygonStructure
            For i = 1 To .NumberOfLines

                If .FirstX(i) = aclsUniverse.EastingMinimum And .SecondX(i) = aclsUniverse.EastingMinimum Then
                    ThisIsTheUniversePolygon = True
                ElseIf .FirstX(i) = aclsUniverse.EastingMaximum And .SecondX(i) = aclsUniverse.EastingMaximum Then
                    ThisIsTheUniversePolygon = True
                ElseIf .FirstY(i) = aclsUniverse.NorthingMinimum And .SecondY(i) = aclsUniverse.NorthingMinimum Then
                    ThisIsTheUniversePolygon = True
                ElseIf .FirstY(i) = aclsUniverse.NorthingMaximum And .SecondY(i) = aclsUniverse.NorthingMaximum Then
                    ThisIsTheUniversePolygon = True
                Else
                    ThisIsTheUniversePolygon = False
                    Exit For
                End If
            Next i
        End With
    End Function


    ''' <summary>
    ''' Merges each cLeftSegment segment with another cLeftSegment that meets it end to start or
    ''' start to end, then removes the absorbed segment. Only the X of the extended end is changed.
    ''' </summary>
    Public Sub AssimilateSegementsFromAutoGeneratedLines(ByRef acolCollectionOfLineCollections As colCollectionOfLineCollections)

        Dim aclsLineToks As clsLine
        Dim aclsLine As clsLine
        Dim allLines As colLines
        Dim bNeedToLoopAgain As Boolean
        Dim aclsGraphicalConstants As New clsGraphicalConstants
        Dim bIdentifiedMatch As Boolean

        Const cTopSegment As Short = 2
        Const cBottomSegment As Short = 3
        Const cLeftSegment As Short = 1
        Const cRightSegment As Short = 4

        ' Each value collection is handled separately. Merging repeats until a full pass makes no
        ' change, because an extended segment may now meet another.
        For Each allLines In acolCollectionOfLineCollections

            bNeedToLoopAgain = True

            Do While bNeedToLoopAgain = True

                bNeedToLoopAgain = False

                ' Only cLeftSegment lines take part. As
                ' AutoGenerateLineCollectionBasedOnCellValues2d builds them they are horizontal,
                ' which is why changing X alone extends them.
                For Each aclsLineToks In allLines
                    If aclsLineToks.RectangleOrientation = cLeftSegment Then
                        For Each aclsLine In allLines
                            bIdentifiedMatch = False
                            If aclsLine.RectangleOrientation = cLeftSegment Then
                                ' First case: the other line ends where this one starts, so this
                                ' start moves back to the other's start. Example: this (1,5)-(2,5)
                                ' and other (0,5)-(1,5) give (0,5)-(2,5).
                                If aclsLineToks.StartingPoint.X = aclsLine.EndingPoint.X Then
                                    If aclsLineToks.StartingPoint.Y = aclsLine.EndingPoint.Y Then
                                        aclsLineToks.StartingPoint.X = aclsLine.StartingPoint.X
                                        allLines.Remove(aclsLine.Key)
                                        bIdentifiedMatch = True
                                        bNeedToLoopAgain = True

                                    End If
                                End If
                                ' bIdentifiedMatch skips the second test once the other line has
                                ' already been removed by the first.
                                If bIdentifiedMatch = False Then
                                    ' Second case: the other line starts where this one ends, so
                                    ' this end moves forward to the other's end.
                                    If aclsLineToks.EndingPoint.X = aclsLine.StartingPoint.X Then
                                        If aclsLineToks.EndingPoint.Y = aclsLine.StartingPoint.Y Then
                                            aclsLineToks.EndingPoint.X = aclsLine.EndingPoint.X
                                            allLines.Remove(aclsLine.Key)
                                            bIdentifiedMatch = True
                                            bNeedToLoopAgain = True
                                        End If
                                    End If
                                End If

                            End If
                        Next aclsLine
                    End If

                Next aclsLineToks

            Loop

        Next allLines

    End Sub


    ''' <summary>
    ''' Gives the direction in degrees, from 0 up to below 360, of point One and of point Three as
    ''' seen from the shared point Two, then sets llID: 1 when either direction is exactly 0 or 180,
    ''' 2 when both lie on the same side of 180, and 3 when they lie on opposite sides. Pi is taken
    ''' as 3.1415, so oblique angles carry a small error, but a zero slope still gives exactly 0 or
    ''' 180.
    ''' </summary>
    Public Sub AngleSummary(ByRef adXOne As Double, ByRef adYOne As Double, ByRef adXTwo As Double, ByRef adYTwo As Double, ByRef adXThree As Double, ByRef adYThree As Double, ByRef adTheta As Double, ByRef adTheta2 As Double, ByRef llID As Integer)


        ' A vertical ray would divide by zero, so it takes 270 when YTwo is not greater than YOne
        ' and 90 otherwise.
        If adXOne = adXTwo Then
            If adYTwo <= adYOne Then
                adTheta = 270 'start point above of end point
            Else
                adTheta = 90 'ending point above of beginning point
            End If

        Else
            ' Reference angle from the absolute slope; the four tests below cover every
            ' non-vertical case exactly once and map it into the full circle. Example: One
            ' (-1,-1), Two (0,0): slope 1 gives about 45, and XOne < XTwo with YOne <= YTwo gives
            ' 180 - 45, about 135.
            adTheta = System.Math.Abs(System.Math.Atan((adYOne - adYTwo) / (adXOne - adXTwo)) * 180 / 3.1415)

            If adXOne >= adXTwo And adYOne <= adYTwo Then 'quadrant I
                adTheta = adTheta
            End If
            If adXOne < adXTwo And adYOne <= adYTwo Then 'quadrant II
                adTheta = 180 - adTheta
            End If
            If adXOne < adXTwo And adYOne > adYTwo Then 'quadrant III
                adTheta = 180 + adTheta
            End If
            If adXOne >= adXTwo And adYOne > adYTwo Then 'quadrant IV
                adTheta = 360 - adTheta
            End If

        End If


        ' Same mapping for point Three relative to Two.
        If adXThree = adXTwo Then
            If adYTwo <= adYThree Then
                adTheta2 = 270 'start point above of end point
            Else
                adTheta2 = 90 'ending point above of beginning point
            End If

        Else
            adTheta2 = System.Math.Abs(System.Math.Atan((adYThree - adYTwo) / (adXThree - adXTwo)) * 180 / 3.1415)

            If adXThree >= adXTwo And adYThree <= adYTwo Then 'quadrant I
                adTheta2 = adTheta2
            End If
            If adXThree < adXTwo And adYThree <= adYTwo Then 'quadrant II
                adTheta2 = 180 - adTheta2
            End If
            If adXThree < adXTwo And adYThree > adYTwo Then 'quadrant III
                adTheta2 = 180 + adTheta2
            End If
            If adXThree >= adXTwo And adYThree > adYTwo Then 'quadrant IV
                adTheta2 = 360 - adTheta2
            End If

        End If

        ' The four later tests each exclude 0 and 180 and together cover every other pair, so llID
        ' is always assigned.
        If adTheta = 180 Or adTheta2 = 180 Or adTheta = 0 Or adTheta2 = 0 Then
            llID = 1
        Else
            If adTheta > 180 And adTheta2 > 180 Then
                llID = 2
            End If
            If adTheta < 180 And adTheta2 < 180 Then
                llID = 2
            End If
            If adTheta < 180 And adTheta2 > 180 Then
                llID = 3
            End If
            If adTheta > 180 And adTheta2 < 180 Then
                llID = 3
            End If
        End If

    End Sub

    ''' <summary>
    ''' True as soon as one layer flagged Interpolate contains adZ and its polygon level includes
    ''' the point; note that the polygon test takes Y before X.
    ''' </summary>
    Public Function CollectionOfLayersContainsPointInActivePolygon(ByRef adX As Double, ByRef adY As Double, ByRef adZ As Double, ByRef acolLayers As colLayer, ByRef aclsSADAConstants As clsSADAConstants) As Boolean


        Dim alayer As clsLayer

        CollectionOfLayersContainsPointInActivePolygon = False
        For Each alayer In acolLayers
            If alayer.Interpolate Then
                If alayer.PointIsInTheLayer(adZ) Then
                    If modPolygonalCode.IsAnIncludedPointBasedOnCurrentPolygonStructures(adY, adX, alayer.PolygonLevel) Then
                        CollectionOfLayersContainsPointInActivePolygon = True
                        Exit For
                    End If
                End If
            End If
        Next alayer

    End Function

    ''' <summary>
    ''' Given segment alLineId and its endpoint Two, sets One to that segment's other end and Three
    ''' to the far end of the first other segment, in index order, that shares the vertex at Two,
    ''' giving the three points AngleSummary takes. If Two is not an end of the segment nothing
    ''' changes, and if no other segment shares the vertex, Three keeps its incoming value.
    ''' </summary>
    Public Sub DetermineOrientationOfIntersectingSegments(ByRef alLineId As Integer, ByRef adXOne As Double, ByRef adYOne As Double, ByRef adXTwo As Double, ByRef adYTwo As Double, ByRef adXThree As Double, ByRef adYThree As Double, ByRef aclsPolygonStructure As clsPolygonStructure)

        Dim i As Integer
        Dim startX As Double
        Dim startY As Double
        Dim endX As Double
        Dim endY As Double
        Dim lNumberOfLines As Integer

        startX = aclsPolygonStructure.FirstX(alLineId)
        endX = aclsPolygonStructure.SecondX(alLineId)
        startY = aclsPolygonStructure.FirstY(alLineId)
        endY = aclsPolygonStructure.SecondY(alLineId)
        ' Two is the segment's start.
        If adXTwo = startX And adYTwo = startY Then
            adXOne = endX
            adYOne = endY
            lNumberOfLines = aclsPolygonStructure.NumberOfLines
            For i = 1 To lNumberOfLines
                If alLineId <> i Then
                    ' The neighbour may touch the vertex with either end, so both ends are checked
                    ' and Three takes the opposite one.
                    If startX = aclsPolygonStructure.FirstX(i) And startY = aclsPolygonStructure.FirstY(i) Then
                        adXThree = aclsPolygonStructure.SecondX(i)
                        adYThree = aclsPolygonStructure.SecondY(i)
                        Exit For
                    ElseIf startX = aclsPolygonStructure.SecondX(i) And startY = aclsPolygonStructure.SecondY(i) Then
                        adXThree = aclsPolygonStructure.FirstX(i)
                        adYThree = aclsPolygonStructure.FirstY(i)
                        Exit For
                    End If
                End If
            Next i
        End If
        ' Two is the segment's end; this test runs even after the first, so for a segment whose
        ' ends coincide the second result wins.
        If adXTwo = endX And adYTwo = endY Then
            adXOne = startX
            adYOne = startY
            lNumberOfLines = aclsPolygonStructure.NumberOfLines
            For i = 1 To lNumberOfLines
                If alLineId <> i Then
                    If endX = aclsPolygonStructure.FirstX(i) And endY = aclsPolygonStructure.FirstY(i) Then
                        adXThree = aclsPolygonStructure.SecondX(i)
                        adYThree = aclsPolygonStructure.SecondY(i)
                        Exit For
                    ElseIf endX = aclsPolygonStructure.SecondX(i) And endY = aclsPolygonStructure.SecondY(i) Then
                        adXThree = aclsPolygonStructure.FirstX(i)
                        adYThree = aclsPolygonStructure.FirstY(i)
                        Exit For
                    End If
                End If
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Decides inclusion against one polygon level. A missing level, or one with no polygon whose
    ''' Exclude is unset, includes every point. Otherwise a point must lie in at least one inclusive
    ''' polygon, and any point passes when there are none; lying in any exclusionary polygon then
    ''' overrides that. Polygons with Exclude set are ignored throughout. Example: a point inside
    ''' both an inclusive and an exclusionary polygon returns False.
    ''' </summary>
    Public Function IsAnIncludedPointBasedOnCurrentPolygonStructures(ByRef adYCoordinate As Double, ByRef adXCoordinate As Double, ByRef aclsPolygonLevel As clsPolygonLevel) As Boolean

        Dim aclsPolygon As clsPolygonStructure
        Dim lNumberOfPolygons As Integer
        Dim lProperPolygonCount As Integer

        If Not aclsPolygonLevel Is Nothing Then
            IsAnIncludedPointBasedOnCurrentPolygonStructures = False
            For Each aclsPolygon In aclsPolygonLevel.CollectionOfPolygonsAtThisLevel
                If Not aclsPolygon.Exclude Then
                    lNumberOfPolygons = lNumberOfPolygons + 1
                End If
            Next aclsPolygon

            If lNumberOfPolygons = 0 Then
                IsAnIncludedPointBasedOnCurrentPolygonStructures = True
            Else
                lProperPolygonCount = 0
                For Each aclsPolygon In aclsPolygonLevel.CollectionOfPolygonsAtThisLevel
                    If Not aclsPolygon.Exclude Then
                        If aclsPolygon.Exclusionary = False Then
                            lProperPolygonCount = lProperPolygonCount + 1
                            ' Keeps the latest test result and stops at the first inclusive
                            ' polygon that contains the point.
                            IsAnIncludedPointBasedOnCurrentPolygonStructures = aclsPolygon.InThisPolygon(adYCoordinate, adXCoordinate)
                            If IsAnIncludedPointBasedOnCurrentPolygonStructures Then Exit For
                        End If
                    End If
                Next aclsPolygon

                If lProperPolygonCount = 0 Then
                    IsAnIncludedPointBasedOnCurrentPolygonStructures = True
                End If

                ' Exclusionary polygons are checked last so they can override any inclusion found
                ' above.
                For Each aclsPolygon In aclsPolygonLevel.CollectionOfPolygonsAtThisLevel
                    If Not aclsPolygon.Exclude Then
                        If aclsPolygon.Exclusionary Then
                            If aclsPolygon.InThisPolygon(adYCoordinate, adXCoordinate) Then
                                IsAnIncludedPointBasedOnCurrentPolygonStructures = False
                                Exit For
                            End If
                        End If
                    End If
                Next aclsPolygon

            End If
        Else
            IsAnIncludedPointBasedOnCurrentPolygonStructures = True
        End If

    End Function

    ''' <summary>
    ''' Returns True when each segment's first vertex lies inside the second polygon by
    ''' InThisPolygon; only vertices are tested, not the edges between them. A first polygon with no
    ''' segments returns True.
    ''' </summary>
    Public Function FirstPolygonIsInsideSecondPolygon_NotForEllipses(ByRef aclsFirstPolygon As clsPolygonStructure, ByRef aclsSecondPolygon As clsPolygonStructure) As Boolean

        Dim i As Integer

        FirstPolygonIsInsideSecondPolygon_NotForEllipses = True

        For i = 1 To aclsFirstPolygon.NumberOfLines

            If Not aclsSecondPolygon.InThisPolygon(aclsFirstPolygon.FirstY(i), aclsFirstPolygon.FirstX(i)) Then
                FirstPolygonIsInsideSecondPolygon_NotForEllipses = False
                Exit Function

            End If
        Next i

    End Function


End Module
