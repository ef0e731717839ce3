Option Strict Off
Option Explicit On

Imports ThreeD

Partial Friend Class frmMap
    Inherits System.Windows.Forms.Form
    Implements IHasDBForSavingViews

    Public Sub SetPictureClassNewSamplesForUserDefinedSamples(ByRef acolUserSamples As colUserSamples, _
        ByRef aclsThePicture As clsMapStructure, _
        ByRef acolLayers As colLayer, _
        ByRef aclsPictureProperties As clsPictureProperties, _
        ByRef abPrintlayerWithNewSampleLocation As Boolean, _
        ByRef abShowGhostSamples As Boolean, ByRef aclsSADAConstants As clsSADAConstants, ByRef alKeyIDForSelectedSample As Integer, _
        ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef alCoreID() As Integer)

        Dim lNewSampleIDLoopCounte As Integer
        Dim lNewSamplesIDCorrespondingToSelected As Integer
        Dim dSelectedSampleOriginalX As Double
        Dim dSelectedSampleOriginalY As Double
        'creates objects needed by this function
        Dim aclsSpatialMapper As clsSpatialMapper
        aclsSpatialMapper = New clsSpatialMapper

        'Sets the variables
        Call acolUserSamples.ReturnAllNewSamplesAsArrays(adNewX, adNewY, adNewZ, alCoreID)

        'gets the items needed by the graphics canvas
        'says what sample is selected if one has been selected by the varialbe name lNewSamplesIDCorrespondingToSelected
        If Not adNewX Is Nothing Then
            ' A key of 0 means no sample is selected.
            If Not alKeyIDForSelectedSample = 0 Then
                'if there is a selected sample then finds out what spatial sample it refers to
                dSelectedSampleOriginalX = acolUserSamples.Item(CStr(alKeyIDForSelectedSample)).Easting 'this was changed from X to original X in spring of 2004 becuase that is what it needs to be
                dSelectedSampleOriginalY = acolUserSamples.Item(CStr(alKeyIDForSelectedSample)).Northing

                ' Index 0 is never compared, so the arrays are treated as 1-based. If no
                ' coordinates match, the index keeps its default of 0, which means no selection.
                For lNewSampleIDLoopCounte = 1 To adNewX.GetUpperBound(0)
                    ' The match uses exact Double equality on the Easting and Northing, and Exit
                    ' For keeps the first index when two samples share coordinates.
                    If adNewX(lNewSampleIDLoopCounte) = dSelectedSampleOriginalX And _
                      adNewY(lNewSampleIDLoopCounte) = dSelectedSampleOriginalY Then
                        lNewSamplesIDCorrespondingToSelected = lNewSampleIDLoopCounte
                        Exit For
                    End If

                Next lNewSampleIDLoopCounte
            Else
                lNewSamplesIDCorrespondingToSelected = 0
            End If
        Else
            lNewSamplesIDCorrespondingToSelected = 0
        End If

        'then copies the map structure into the picture with all the information it needs
        'This is acutally a misuse of this fucntion as only newly entered user defined sample locations are being drawn not newly created spatial sample locations.
        'The data on newly entered user sample locations is handled the same as newly entered spatial sample locations since they both need to be contoured in the original or restored original structure
        Call SetTheNewDataStructure(aclsThePicture, _
        acolUserSamples.Count, True, _
                 aclsPictureProperties, adNewX, adNewY, adNewZ, _
         lNewSamplesIDCorrespondingToSelected, abPrintlayerWithNewSampleLocation, abShowGhostSamples, clsSampleDesigns.JudgementalDesign)

        ' The base bitmap is cloned so that each call redraws the new samples on a clean copy and
        ' never marks the static base.
        Dim oOldBitmap As Drawing.Image = aclsThePicture.PictureBoxBitmap
        If Not aclsThePicture.GraphicsCanvas Is Nothing AndAlso Not aclsThePicture.GraphicsCanvas Is mTwoDViewerGraphics Then aclsThePicture.GraphicsCanvas.Dispose()
        aclsThePicture.PictureBoxBitmap = CType(aclsThePicture.StaticCopyOfBaseBitmap.Clone, Drawing.Bitmap)
        aclsThePicture.GraphicsCanvas = Drawing.Graphics.FromImage(aclsThePicture.PictureBoxBitmap)
        ' New samples are drawn with the relative-drawing matrix, then the flip-and-scale matrix
        ' is put back for later drawing on this canvas.
        aclsThePicture.GraphicsCanvas.Transform = aclsThePicture.mMatrixUsedForRelativeDrawing
        Call aclsSpatialMapper.DrawJustNewSamples(aclsThePicture)
        aclsThePicture.GraphicsCanvas.Transform = aclsThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas


        GraphicsPicturebox.Image = aclsThePicture.PictureBoxBitmap
        If Not oOldBitmap Is Nothing AndAlso Not oOldBitmap Is mTwoDViewerBitmap Then oOldBitmap.Dispose()
        GraphicsPicturebox.Refresh()

    End Sub

    Public Sub ResetPinPointData(ByRef aclsGISInternal As clsGISInternal, ByRef aclsNewPinPointLocation As PointF)
        Dim aclsTransaltionVector As clsPoint
        Dim aclsRotationPoint As clsPoint
        aclsRotationPoint = New clsPoint
        aclsTransaltionVector = New clsPoint
        With aclsGISInternal.OrthoQuadData
            ' This reads the old pin-down location, so it must run before the pin is overwritten
            ' below.
            Call RotatePointsAboutACenterLocation_Talrovo(.PinDownLocation.X, .PinDownLocation.Y, _
            aclsNewPinPointLocation.X, aclsNewPinPointLocation.Y, _
                .Rotation, aclsRotationPoint.X, aclsRotationPoint.Y)
            ' For example, if the rotated point is (10,5) and the new pin is (12,8), the
            ' upper-left corner moves by (2,3).
            aclsTransaltionVector.X = aclsNewPinPointLocation.X - aclsRotationPoint.X
            aclsTransaltionVector.Y = aclsNewPinPointLocation.Y - aclsRotationPoint.Y
            .CoordinateOfPictureUpperLeft.X = .CoordinateOfPictureUpperLeft.X + aclsTransaltionVector.X
            .CoordinateOfPictureUpperLeft.Y = .CoordinateOfPictureUpperLeft.Y + aclsTransaltionVector.Y
            .PinDownLocation.X = aclsNewPinPointLocation.X
            .PinDownLocation.Y = aclsNewPinPointLocation.Y
        End With

    End Sub

End Class
