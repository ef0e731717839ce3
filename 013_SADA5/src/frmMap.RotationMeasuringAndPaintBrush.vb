Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Math
Partial Friend Class frmMap
    Inherits System.Windows.Forms.Form
    Implements ThreeD.IHasDBForSavingViews
    '**************************************************************************
    '** GraphicalRotationAndExpansion
    '** Purpose: GraphicalRotationAndExpansion should take the coordinates of FirstPoint
    '** and SecondPoint & calculate the rotation & expansion that make this line drawn
    '** from these points.  e.g.  It could be used to rotate and expand an image file
    '** with a grid already imposed such that the holes in the grid are placed over
    '** monitoring wells in the ground. (Construction of the image grid would have to
    '** be done manually.  Autodesk Viewer has some of that ability.)
    '**
    '** FirstGeocodePoint is always below SecondGeocodePoint in the well field.
    '**
    '** Known points:
    '** PointMoving()=These points are moving points to rotate about FirstGeocodePoint
    '** FirstGeocodePoint= This point is treated as the origin point.
    '** SecondGeocodePoint =This point is used to calculate the length of PointMoving()
    '** to FirstGeocodePoint if it were to sit on FirstGeocodePoint and be horizontal
    '** to FirstGeocodePoint.  This is the defined length which is used to calculate
    '** RotandExpand.XSize
    '** SecondGeocodePoint = This second point is treated as a second key point because
    '** to get an idea where point two will end up it is paced on the line perpendicular
    '** to FirstGeocodePoint and on the line that has the correct length.
    '** aclsCurrentlySelectedGISLayer.PinDownLocation =This point is always considered as the
    '** origin point for the purposes of expanding and rotating.  The rotated and
    '** expanded points are then displaced or moved so that what was PinDownLocation
    '** is moved to overlay FirstGeocodePoint.
    '**
    '** Variables:
    '** TwoPointAngularDistanceFromOrigin() The angle between far
    '** right origin left of PinDownLocation and an end point of leader line from PinDownLocation.
    '** OriginalSRE() dimension is (# of Pts Recorded) x ?
    '** GISCurrentlySelectedGISLayer() or aclsCurrentlySelectedGISLayer() dimension is total # of boundary pts.
    '**
    '** Important variables:
    '** DoubleRotation  This is the angle required to rotate the selected layer
    '** relative to the center of the GIS Layer.
    '** ExpanseRatioPR This is the Expanse ratio of the Ratio of grid box size
    '** between base GIS point and rotated points.
    '** This is the distance from left most point to the last rotated point
    '** divided by the distance from first point to the last point.
    '** This is the ratio of (World)PinLeftToRight/WorldPinFirstToLast
    '**
    '** The form under development contains the works for rotating and expanding
    '** the rotation of grid blocks.
    '** Public sub appears to be implimented on frmWellGrid.frm in (3)
    '**      Public Sub DefineGraphicalGrid ()
    '**************************************************************************
    Public Sub GraphicalRotationAndExpansion(ByRef aclsCanvasEvents As clsCanvasEvents, ByRef aclsCurrentlySelectedGISLayer As clsGISInternal)

        Dim VirtualNode As New clsPoint ' This point is always considered as the origin point for the purposes of expanding and rotating.  The rotated and expanded points are then displaced or moved so that what was PinDownLocation is moved to overlay FirstGeocodePoint.
        Dim FirstGeocodePoint As New clsPoint 'key point to watch
        Dim rotatedFirstGeocodePoint As New clsPoint
        Dim SecondGeocodePoint As New clsPoint ' This second point is treated as a second pivot point because to find where point one is rotated move a point on the line perpendicular to FirstGeocodePoint.
        Dim mRotatedSecondGeocodePoint As New clsPoint ' is used to calculate the length of PointMoving() to FirstGeocodePoint if it were to sit on FirstGeocodePoint and be horizontal to FirstGeocodePoint.  This is the defined length which is used to calculating RotandExpand.XSize
        Dim DoubleRotation As Double 'angle required to rotate the selected layer relative to the center of the GIS Layer
        Dim TwoPointAngularDistanceFromOrigin As Double 'Angle between origin and an end point(of leader line) far right of PinDownLocation and closest to 3pm.
        Dim ExpanseRatio As Double 'Ratio(Expanse Ratio of the Ratio of the grid box size) between base GIS point and rotated point.
        Dim LeftToRight As Double 'length of one grid block from left most point to the last rotated point
        Dim FirstToLast As Double 'length of one grid block from first point to the last point
        Dim XSizeInMapCoordinates, changeInYSize As Double
        Dim trialAngle As Double 'Angle between three points and it does not depend on rotation.
        Dim rotatedFirstX, rotatedFirstY, rotatedSecondX, rotatedSecondY As Double
        '**************************************************************************
        ' ** Rotation

        'Find location of Firstgeocode point # 1 if it had not been modified.
        FirstGeocodePoint.X = aclsCanvasEvents.FirstGeocodePointInMapCoordinates.X
        FirstGeocodePoint.Y = aclsCanvasEvents.FirstGeocodePointInMapCoordinates.Y

        SecondGeocodePoint.X = aclsCanvasEvents.SecondGeocodePointInMapCoordinates.X
        SecondGeocodePoint.Y = aclsCanvasEvents.SecondGeocodePointInMapCoordinates.Y

        'Find angle between three points
        TwoPointAngularDistanceFromOrigin = AngleBetweenThreePoints(aclsCurrentlySelectedGISLayer.OrthoQuadData.PinDownLocation, FirstGeocodePoint, SecondGeocodePoint)

        '**************************************************************************
        '**Location
        VirtualNode.X = aclsCurrentlySelectedGISLayer.OrthoQuadData.PinDownLocation.X
        ' Abs turns a negative SecondGeocodePoint.Y positive, so VirtualNode sits at the pin's X
        ' but at the magnitude of the second point's Y.
        VirtualNode.Y = Abs(SecondGeocodePoint.Y)

        'Rotate VirtualNode to rotatedFirstGeocodePoint
        modGraphicFunctionsLibrary.RotatePointsAboutACenterLocation(aclsCurrentlySelectedGISLayer.OrthoQuadData.PinDownLocation.X, aclsCurrentlySelectedGISLayer.OrthoQuadData.PinDownLocation.Y, VirtualNode.X, VirtualNode.Y, aclsCurrentlySelectedGISLayer.OrthoQuadData.Rotation, rotatedFirstX, rotatedFirstY)
        ' VirtualNode was rotated by the layer's Rotation as it stood before this sub changes it,
        ' so DoubleRotation is measured against the old orientation.
        rotatedFirstGeocodePoint.X = rotatedFirstX
        rotatedFirstGeocodePoint.Y = rotatedFirstY

        'Angle between PinDownLocation, rotatedFirstGeocodePoint and SecondGeocodePoint
        DoubleRotation = AngleBetweenThreePoints(aclsCurrentlySelectedGISLayer.OrthoQuadData.PinDownLocation, rotatedFirstGeocodePoint, SecondGeocodePoint)

        'Precise Rotation Calculation so we can accurately measure rotation
        'Rotate FirstGeocodePoint to rotatedSecondGeocodePoint
        modGraphicFunctionsLibrary.RotatePointsAboutACenterLocation(aclsCurrentlySelectedGISLayer.OrthoQuadData.PinDownLocation.X, aclsCurrentlySelectedGISLayer.OrthoQuadData.PinDownLocation.Y, FirstGeocodePoint.X, FirstGeocodePoint.Y, -TwoPointAngularDistanceFromOrigin, rotatedSecondX, rotatedSecondY)
        mRotatedSecondGeocodePoint.X = rotatedSecondX
        mRotatedSecondGeocodePoint.Y = rotatedSecondY

        'Calculate angle between RotatedSecondGeocodePoint to PinDownLocation to rotatedFirstGeocodePoint
        trialAngle = AngleBetweenThreePoints(aclsCurrentlySelectedGISLayer.OrthoQuadData.PinDownLocation, rotatedFirstGeocodePoint, mRotatedSecondGeocodePoint)

        ' The -TwoPointAngularDistanceFromOrigin rotation (counter-clockwise) is tested first. When
        ' it reproduces DoubleRotation within 0.001, the layer rotation shrinks by that angle (a
        ' positive layer rotation turns the photo clockwise, as the spin buttons do).
        If Abs(trialAngle - DoubleRotation) < 0.001 Then
            '*****Angle = +DoubleRotation
            aclsCurrentlySelectedGISLayer.OrthoQuadData.Rotation = aclsCurrentlySelectedGISLayer.OrthoQuadData.Rotation - TwoPointAngularDistanceFromOrigin
        Else
            'Test for angle = -DoubleRotation
            modGraphicFunctionsLibrary.RotatePointsAboutACenterLocation(aclsCurrentlySelectedGISLayer.OrthoQuadData.PinDownLocation.X, aclsCurrentlySelectedGISLayer.OrthoQuadData.PinDownLocation.Y, FirstGeocodePoint.X, FirstGeocodePoint.Y, TwoPointAngularDistanceFromOrigin, rotatedSecondX, rotatedSecondY)
            ' Second test rotates by +TwoPointAngularDistanceFromOrigin instead; a match here
            ' makes the layer rotation grow by that angle.
            mRotatedSecondGeocodePoint.X = rotatedSecondX
            mRotatedSecondGeocodePoint.Y = rotatedSecondY
            trialAngle = AngleBetweenThreePoints(aclsCurrentlySelectedGISLayer.OrthoQuadData.PinDownLocation, rotatedFirstGeocodePoint, mRotatedSecondGeocodePoint)
            If Abs(trialAngle - DoubleRotation) < 0.001 Then
                '*****Angle = -DoubleRotation
                aclsCurrentlySelectedGISLayer.OrthoQuadData.Rotation = aclsCurrentlySelectedGISLayer.OrthoQuadData.Rotation + TwoPointAngularDistanceFromOrigin
            Else
                ' Neither direction matched, so Rotation, Dimension and
                ' CoordinateOfPictureUpperLeft are all left unchanged and no expansion is done.
                Exit Sub
            End If
        End If

        ' ** Expansion

        'XSizeInMapCoordinates is proportional to LeftToRight distance
        'Side note the rotated point that is the furthest to the right around 3pm
        LeftToRight = DistanceBetweenTwoPoints(aclsCurrentlySelectedGISLayer.OrthoQuadData.PinDownLocation.X, aclsCurrentlySelectedGISLayer.OrthoQuadData.PinDownLocation.Y, FirstGeocodePoint.X, FirstGeocodePoint.Y)

        'This XSize is proportional to the Perpendicular Line to LeftToRight Distance
        'This is the distance from aclsCurrentlySelectedGISLayer.PinDownLocation
        FirstToLast = DistanceBetweenTwoPoints(aclsCurrentlySelectedGISLayer.OrthoQuadData.PinDownLocation.X, aclsCurrentlySelectedGISLayer.OrthoQuadData.PinDownLocation.Y, SecondGeocodePoint.X, SecondGeocodePoint.Y)

        'Ratio of sides is proportional to the XSizeInMapCoordinates of grid blocks
        'one grid block's ratio of sides should be equal to the ratio of XSizeInMapCoordinates/YSize of the grid
        ExpanseRatio = (FirstToLast / LeftToRight) * aclsCurrentlySelectedGISLayer.OrthoQuadData.Dimension.X
        ' After the subtraction ExpanseRatio is the change in width, not a ratio. For example,
        ' with FirstToLast 150, LeftToRight 100 and Dimension.X 200, the new width is 300, so
        ' ExpanseRatio is 100. If FirstGeocodePoint lies on PinDownLocation, LeftToRight is 0 and
        ' the Double division gives infinity or NaN rather than raising an error.
        ExpanseRatio = ExpanseRatio - aclsCurrentlySelectedGISLayer.OrthoQuadData.Dimension.X
        ' Height changes in proportion to width so the aspect ratio is kept. With Dimension.Y 100
        ' the change is 100*100/200 = 50, and both sides grow by 50 percent.
        changeInYSize = (ExpanseRatio * aclsCurrentlySelectedGISLayer.OrthoQuadData.Dimension.Y) / aclsCurrentlySelectedGISLayer.OrthoQuadData.Dimension.X
        ' Only reached after one rotation test matched. The scale uses distances from the pin to
        ' the unrotated geocode points.
        ShrinkOrExpand(aclsCurrentlySelectedGISLayer, ExpanseRatio, changeInYSize) 'This procedure actually does the expansion

    End Sub
    '**************************************************************************
    '** ShrinkOrExpand
    '** Purpose: This procedure actually does the expansion with the data
    '** passed by sub GraphicalRotationAndExpansion.
    '** PinDownLocation.x moves relative to the amount that XSizeInMapCoordinates changes
    '**************************************************************************
    Public Sub ShrinkOrExpand(ByRef aclsGISInternal As clsGISInternal, ByRef adXSizeChange As Double, ByRef adYSizeChange As Double)
        ' Fraction of the image width between the upper-left corner and the pin, taken from the
        ' old Dimension before it is changed below.
        Dim XDistanceAdjustmentFactor As Double 'If the adjustment from Pin Down is not the 'same percent of the change in size then
        Dim YDistanceAdjustmentFactor As Double

        ' A layer of Nothing makes this a no-op.
        If (aclsGISInternal Is Nothing = False) Then 'If an object exists
            'adjusted the world coordinates before changing RotandExpand, but it is
            'done after RotandExpand has been changed now.   This may or may not be
            'As Single hence may need to be revised.
            XDistanceAdjustmentFactor = Abs(aclsGISInternal.OrthoQuadData.CoordinateOfPictureUpperLeft.X - aclsGISInternal.OrthoQuadData.PinDownLocation.X) / aclsGISInternal.OrthoQuadData.Dimension.X
            ' Moving the corner by factor times the change keeps the pin fixed when it lies right
            ' of and below the corner. For example, corner X 1000, pin X 1050 and width 200 give a
            ' factor of 0.25. A change of +100 moves the corner to 975 with width 300, and 975 +
            ' 0.25*300 = 1050. A zero Dimension gives an infinite or NaN factor.
            YDistanceAdjustmentFactor = Abs(aclsGISInternal.OrthoQuadData.CoordinateOfPictureUpperLeft.Y - aclsGISInternal.OrthoQuadData.PinDownLocation.Y) / aclsGISInternal.OrthoQuadData.Dimension.Y
            'else the SE corner will not stay in the same place because it is treated as
            'aclsCurrentlySelectedGISLayer.PinDownLocation and XSizeInMapCoordinates changes in percent at both corners.
            aclsGISInternal.OrthoQuadData.CoordinateOfPictureUpperLeft.X = aclsGISInternal.OrthoQuadData.CoordinateOfPictureUpperLeft.X - (XDistanceAdjustmentFactor * adXSizeChange) 'Vary left side
            ' Y is added rather than subtracted, so the upper edge moves up while the pin below it
            ' keeps its place.
            aclsGISInternal.OrthoQuadData.CoordinateOfPictureUpperLeft.Y = aclsGISInternal.OrthoQuadData.CoordinateOfPictureUpperLeft.Y + (YDistanceAdjustmentFactor * adYSizeChange) 'Vary YSize/or Left side to account for XSizeInMapCoordinates
            ' Dimension must be updated after both factors are computed; updating it first would
            ' skew the corner shift.
            aclsGISInternal.OrthoQuadData.Dimension.X = aclsGISInternal.OrthoQuadData.Dimension.X + adXSizeChange
            aclsGISInternal.OrthoQuadData.Dimension.Y = aclsGISInternal.OrthoQuadData.Dimension.Y + adYSizeChange
        End If
    End Sub
    '**************************************************************************
    '** ControlMeasuringTool
    '** Purpose: This handles the user's event of selecting a point to measure from on
    '**          the graphic, and the second point to measure to.  When the second
    '**          point is selected, the distance is displayed in a message box.
    '**************************************************************************
    Public Sub ControlMeasuringTool()

        ' Second click of the pair: it completes the measurement and clears both flags so the next
        ' click starts over.
        If gclsCanvasEvents.ActualMeasuringInProgress Then

            gclsCanvasEvents.SecondPointInScreenCoordinates = MousePosition

            gclsCanvasEvents.SecondZ = gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.VerticalInterpolationPoint
            gclsCanvasEvents.ActualMeasuringInProgress = False
            gclsCanvasEvents.MeasuringDistance = False

            'remove the reversible line from the screen
            ControlPaint.DrawReversibleLine(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.SecondPointInScreenCoordinates, Color.Black)
            TheMap.PictureBox.Image = TheMap.PictureBoxBitmap

            gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
            'convert the point from screen points to map points
            On Error Resume Next

            ' Under On Error Resume Next, a failure in either conversion or in the distance
            ' formula does not stop the sub; Err.Number is checked afterwards to pick the message.
            ' This setting stays in force for the rest of the sub.
            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.SecondPointInScreenCoordinates, gclsCanvasEvents.SecondPointInMapCoordinates)
            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)

            Dim DistanceMeasured As Double
            With gclsCanvasEvents
                ' This is a three-dimensional distance that includes the
                ' VerticalInterpolationPoint recorded at each click. For example, dx 3, dy 4 and
                ' dz 12 give 13.
                DistanceMeasured = ((.SecondPointInMapCoordinates.X - .FirstPointInMapCoordinates.X) ^ 2 + (.SecondPointInMapCoordinates.Y - .FirstPointInMapCoordinates.Y) ^ 2 + (gclsCanvasEvents.SecondZ - gclsCanvasEvents.FirstZ) ^ 2) ^ 0.5 'distance formula
            End With

            If Err.Number > 0 Then
                MsgBox("Error calculating distance.")
            Else
                MsgBox("Distance = " & DistanceMeasured)
            End If


        Else 'waiting for the first point

            ' Both points and both Z values start equal, so the line drawn before the second click
            ' begins with zero length.
            gclsCanvasEvents.FirstPointInScreenCoordinates = MousePosition
            gclsCanvasEvents.FirstZ = gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.VerticalInterpolationPoint
            gclsCanvasEvents.SecondPointInScreenCoordinates = MousePosition
            gclsCanvasEvents.SecondZ = gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.VerticalInterpolationPoint

            ' The next call takes the measuring branch.
            gclsCanvasEvents.ActualMeasuringInProgress = True
        End If

    End Sub
    '**************************************************************************
    '**    ControlPaintBrushWindow
    '**
    '**************************************************************************
    Public Sub ControlPaintBrushWindow(ByRef aMouseLocationInMapCoordinates As PointF, ByRef alBrushSize As Integer, ByRef aclsGridDefinition As clsGridDefinition, ByRef aReversibleRectangle As Rectangle, ByRef aclsCanvasEvents As clsCanvasEvents)
        'Purpose: Controls the display of the Paint Brush selection window
        '*************************************
        Dim BoundingRectangleOfPaintBrushWindow As RectangleF
        Dim TRC, BLC As Point
        Dim TopRightPointInMapCoordinates, BottomLeftCornerInMapCoordinates As PointF
        Dim TopRightPointInGraphicsBoxCoordinates, BottomLeftCornerInGraphicBoxCoordinates As Point
        Dim MouseRow, MouseColumn As Integer

        ' The old frame is erased before mReversibleRectangle is overwritten; after that, its
        ' screen position would be lost.
        If aclsCanvasEvents.ReversibleRectangleExists Then
            ControlPaint.DrawReversibleFrame(mReversibleRectangle, Color.Black, FrameStyle.Thick)
            aclsCanvasEvents.ReversibleRectangleExists = False
        End If

        ' Leaves after the erase, so no brush frame is shown while this flag is set.
        If (aclsCanvasEvents.EditingUserModelInProgress) Then 'remove the paint brush indicator if we move the mouse
            'to a parameter type that you cannot brush in
            Exit Sub
        End If
        With aclsGridDefinition
            .BlockRowAndColumnGivenXAndY(aMouseLocationInMapCoordinates.X, aMouseLocationInMapCoordinates.Y, MouseRow, MouseColumn, False)
        End With

        ' The mouse lies outside the grid, so the frame starts at the raw mouse position instead
        ' of a block corner.
        If (MouseRow < 1) Or _
            (MouseRow > aclsGridDefinition.NumberOfY) Or _
            (MouseColumn < 1) Or _
            (MouseColumn > aclsGridDefinition.NumberOfX) Then
            ' not a valid point...use the actual mouse coordinates to derrive
            ' the upperleft corner
            BoundingRectangleOfPaintBrushWindow.X = aMouseLocationInMapCoordinates.X
            BoundingRectangleOfPaintBrushWindow.Y = aMouseLocationInMapCoordinates.Y
        Else
            'the rectand struct that is returned is in map coordinates
            BoundingRectangleOfPaintBrushWindow = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(MouseRow, MouseColumn)
        End If

        'add to rectangle struct depending on brush size
        'the rectand struct is in map coordinates
        Select Case alBrushSize
            ' Brush size n reaches n-1 blocks each way for sizes 1 to 3, giving 1, 3 and 5 blocks
            ' across. Size 4 reaches 4 blocks each way, giving 9. Any other size keeps the
            ' previous rectangle values.
            Case 1
                ' CInt rounds map coordinates to whole numbers with banker's rounding, so
                ' fractional block positions are lost before conversion to the screen.
                mReversibleRectangle.X = CInt(BoundingRectangleOfPaintBrushWindow.X)
                mReversibleRectangle.Y = CInt(BoundingRectangleOfPaintBrushWindow.Y)
                mReversibleRectangle.Width = CInt(aclsGridDefinition.XSize)
                mReversibleRectangle.Height = CInt(aclsGridDefinition.YSize)

            Case 2
                mReversibleRectangle.X = CInt(BoundingRectangleOfPaintBrushWindow.X - aclsGridDefinition.XSize)
                mReversibleRectangle.Y = CInt(BoundingRectangleOfPaintBrushWindow.Y - aclsGridDefinition.YSize)
                mReversibleRectangle.Width = CInt(3 * aclsGridDefinition.XSize)
                mReversibleRectangle.Height = CInt(3 * aclsGridDefinition.YSize)

            Case 3
                mReversibleRectangle.X = CInt(BoundingRectangleOfPaintBrushWindow.X - 2 * aclsGridDefinition.XSize)
                mReversibleRectangle.Y = CInt(BoundingRectangleOfPaintBrushWindow.Y - 2 * aclsGridDefinition.YSize)
                mReversibleRectangle.Width = CInt(5 * aclsGridDefinition.XSize)
                mReversibleRectangle.Height = CInt(5 * aclsGridDefinition.YSize)

            Case 4
                mReversibleRectangle.X = CInt(BoundingRectangleOfPaintBrushWindow.X - (4 * aclsGridDefinition.XSize))
                mReversibleRectangle.Y = CInt(BoundingRectangleOfPaintBrushWindow.Y - (4 * aclsGridDefinition.YSize))
                mReversibleRectangle.Width = CInt(aclsGridDefinition.XSize * 9)
                mReversibleRectangle.Height = CInt(aclsGridDefinition.YSize * 9)
        End Select

        'initialize the different TRC/BLC used for conversion
        TRC = New Point
        BLC = New Point
        TopRightPointInMapCoordinates = New PointF
        BottomLeftCornerInMapCoordinates = New PointF
        TopRightPointInGraphicsBoxCoordinates = New Point
        BottomLeftCornerInGraphicBoxCoordinates = New Point

        ' The rectangle's Left/Top and Right/Bottom corners go through graphics-box coordinates to
        ' reach screen coordinates, which DrawReversibleFrame expects.
        TopRightPointInMapCoordinates.X = mReversibleRectangle.Left
        TopRightPointInMapCoordinates.Y = mReversibleRectangle.Top

        BottomLeftCornerInMapCoordinates.X = mReversibleRectangle.Right
        BottomLeftCornerInMapCoordinates.Y = mReversibleRectangle.Bottom

        TheMap.ConvertMapXYCoordinatesToGraphicsBoxCoordinatesA(TopRightPointInMapCoordinates, TopRightPointInGraphicsBoxCoordinates)
        TheMap.ConvertMapXYCoordinatesToGraphicsBoxCoordinatesA( _
            BottomLeftCornerInMapCoordinates, BottomLeftCornerInGraphicBoxCoordinates)

        TheMap.ConvertGraphicsBoxCoordinatesToScreenXYCoordinates(TopRightPointInGraphicsBoxCoordinates, TRC)
        TheMap.ConvertGraphicsBoxCoordinatesToScreenXYCoordinates(BottomLeftCornerInGraphicBoxCoordinates, BLC)

        ' Width and height come from the difference of the converted corners, so they follow
        ' whatever axis direction the conversions produce.
        mReversibleRectangle.X = TRC.X
        mReversibleRectangle.Width = BLC.X - TRC.X

        mReversibleRectangle.Y = TRC.Y
        mReversibleRectangle.Height = BLC.Y - TRC.Y

        ' Setting this flag makes the next call erase this frame first.
        aclsCanvasEvents.ReversibleRectangleExists = True
        ControlPaint.DrawReversibleFrame(mReversibleRectangle, Color.Black, FrameStyle.Thick)

    End Sub
End Class
