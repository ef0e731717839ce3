' Lets the user register an ortho quad picture layer against map coordinates by clicking on the
' map and confirming or typing target coordinates in frmGetTwoPointCoordinateFromUser. Each
' Control routine runs once per click and moves a small state machine forward, with its flags kept
' on the canvas-events object, so the same routine both starts and finishes a step. Three-point
' geocoding stores three original/target pairs in ThreePointTranslationData, and
' PerformThreePointGeocode then moves, rotates and resizes the picture. The pin-point, two-point
' and rotate-and-stretch routines record the two ends of a dragged line and pass them to
' GraphicalPinPointTranslation or GraphicalRotationAndExpansion, and a completed step redraws the
' view through MasterGraphControl.
Option Strict Off
Option Explicit On

Imports AxThreeD
Imports VB = Microsoft.VisualBasic
Imports stdole
Imports ThreeD
Imports VB6 = Microsoft.VisualBasic.Compatibility

Partial Friend Class frmMap
	Inherits System.Windows.Forms.Form

	'=========================================================================================
	'   points that allow a reversible line to be drawn
	'   when the user is graphically digitizing a line feature


    Public Sub ControlThreePointGeocoding(ByRef aTheMap As clsMapStructure, ByRef aclsCanvasEvents As clsCanvasEvents, ByRef aclsCurrentGISLayer As clsGISInternal, ByRef aclsErrorReport As clsErrorReport)

        ' Handles one click of three-point geocoding: the clicked point plus the coordinate the
        ' user enters form one original/target pair. ThreePointGeocodeFirstPartFinished and
        ' ThreePointGeocodeSecondPartFinished choose which pair the click fills. Cancelling a
        ' stage keeps the earlier pairs, so the next click repeats only that stage.
        Dim lSecondActionOK As Boolean
        ' Local report used while this routine runs; the handler clones it into the caller's
        ' report.
        Dim lclsErrorReport As New clsErrorReport


        With lclsErrorReport
            .PrepareMeAsLocalErrorReport(aclsErrorReport, "ControlThreePointGeocoding")

            ' Any runtime error below jumps to ErrorHandler, which copies the local report back to
            ' the caller and shows it.
            On Error GoTo ErrorHandler

            '============================================================================================
            ' only process this code if the current layer is an ortho quad
            If aclsCurrentGISLayer.GISLayerType <> aclsCurrentGISLayer.OrthoQuad Then
                ' Clicks on any other layer type are ignored without a message.
                Exit Sub
            End If
            ' When three-point mode is off the routine falls through to Exit Sub and does nothing.
            If aclsCanvasEvents.ThreePointGeocoding Then

                '============================================================================================
                ' assign first sceen point to the first point's screen coordinates
                aclsCanvasEvents.FirstPointInScreenCoordinates = Control.MousePosition

                ' The clicked point is always written to FirstPointInMapCoordinates, whichever
                ' stage is running, and is read from there as the original point of the current
                ' pair.
                aTheMap.ConvertScreenXYCoordinatesToMapCoordinates(aclsCanvasEvents.FirstPointInScreenCoordinates, aclsCanvasEvents.FirstPointInMapCoordinates)

                '=============================================================================================
                '   Now We know the first point, let's ask the user for the translation coordinate
                Dim pfrmGetCoordinateFromUser As New frmGetTwoPointCoordinateFromUser
                Dim paexPostTranslatedCoordinate As PointF
                ' The dialog is shown before the stage is chosen, so every click asks for a
                ' target; lSecondActionOK is False on cancel, and paexPostTranslatedCoordinate is
                ' then read as the target coordinate.
                pfrmGetCoordinateFromUser.ShowTheForm(paexPostTranslatedCoordinate, lSecondActionOK)
                ' Stage one runs while the first-part flag is still False.
                If Not (aclsCanvasEvents.ThreePointGeocodeFirstPartFinished) Then
                    If lSecondActionOK Then
                        aclsCurrentGISLayer.OrthoQuadData.ThreePointTranslationData.FirstOriginalPoint.X = aclsCanvasEvents.FirstPointInMapCoordinates.X
                        aclsCurrentGISLayer.OrthoQuadData.ThreePointTranslationData.FirstOriginalPoint.Y = aclsCanvasEvents.FirstPointInMapCoordinates.Y
                        '==================================================================================
                        'store the post translation point
                        aclsCurrentGISLayer.OrthoQuadData.ThreePointTranslationData.FirstTranslationPoint.X = paexPostTranslatedCoordinate.X
                        aclsCurrentGISLayer.OrthoQuadData.ThreePointTranslationData.FirstTranslationPoint.Y = paexPostTranslatedCoordinate.Y
                        MsgBox("You've registered your first point. Now please choose the second point.")
                        ' Setting this flag sends the next click to stage two.
                        aclsCanvasEvents.ThreePointGeocodeFirstPartFinished = True
                    Else
                        ' The first-part flag stays False, so the next click retries stage one.
                        MsgBox("You've canceled your first point. Please reselect your first point.")
                        Exit Sub
                    End If
                    Exit Sub
                Else
                    ' Stage two runs while the second-part flag is still False.
                    If Not aclsCanvasEvents.ThreePointGeocodeSecondPartFinished Then
                        If lSecondActionOK Then
                            aclsCurrentGISLayer.OrthoQuadData.ThreePointTranslationData.SecondOriginalPoint.X = aclsCanvasEvents.FirstPointInMapCoordinates.X
                            aclsCurrentGISLayer.OrthoQuadData.ThreePointTranslationData.SecondOriginalPoint.Y = aclsCanvasEvents.FirstPointInMapCoordinates.Y
                            '==================================================================================
                            'store the post translation point
                            aclsCurrentGISLayer.OrthoQuadData.ThreePointTranslationData.SecondTranslationPoint.X = paexPostTranslatedCoordinate.X
                            aclsCurrentGISLayer.OrthoQuadData.ThreePointTranslationData.SecondTranslationPoint.Y = paexPostTranslatedCoordinate.Y
                            MsgBox("You've selected your second point. Please select your third and final point.")
                            ' Setting this flag sends the next click to the final stage.
                            aclsCanvasEvents.ThreePointGeocodeSecondPartFinished = True
                        Else
                            ' The second-part flag stays False, so the next click retries stage
                            ' two and keeps the first pair.
                            MsgBox("You've canceled your second point. Your first point is still registered. Please reselect the second point.")
                            Exit Sub
                        End If
                        Exit Sub
                    Else
                        ' Always True at this point, because this Else is reached only after stage
                        ' two has finished.
                        If aclsCanvasEvents.ThreePointGeocodeSecondPartFinished Then
                            If lSecondActionOK Then
                                ' Both mode flags are cleared before the third pair is stored, so
                                ' later clicks stop at the check on ThreePointGeocoding.
                                aclsCanvasEvents.ThreePointGeocodingInProcess = False
                                aclsCanvasEvents.ThreePointGeocoding = False
                                aclsCurrentGISLayer.OrthoQuadData.ThreePointTranslationData.ThirdOriginalPoint.X = aclsCanvasEvents.FirstPointInMapCoordinates.X
                                aclsCurrentGISLayer.OrthoQuadData.ThreePointTranslationData.ThirdOriginalPoint.Y = aclsCanvasEvents.FirstPointInMapCoordinates.Y
                                '==================================================================================
                                'store the post translation point
                                aclsCurrentGISLayer.OrthoQuadData.ThreePointTranslationData.ThirdTranslationPoint.X = paexPostTranslatedCoordinate.X
                                aclsCurrentGISLayer.OrthoQuadData.ThreePointTranslationData.ThirdTranslationPoint.Y = paexPostTranslatedCoordinate.Y
                                ' All three pairs are now in ThreePointTranslationData, which
                                ' PerformThreePointGeocode reads to move the picture.
                                PerformThreePointGeocode(aclsCurrentGISLayer, lclsErrorReport)
                                ' A nonzero ErrorID counts as failure; the report is passed ByRef,
                                ' so the callee's handler can replace it with its clone.
                                If lclsErrorReport.ErrorID Then
                                    '=========================================================================================
                                    '   The code must have failed to translate the graphic
                                    lclsErrorReport.DisplayErrorMessage()
                                    Exit Sub
                                End If
                                ' Redraws the map only after the picture has been moved
                                ' successfully.
                                MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
                            Else
                                ' The mode flags were not cleared on this path, so the next click
                                ' runs the final stage again with both earlier pairs still stored.
                                MsgBox("You've canceled your third point. Your first two points are still registered. Please reselect the final point.")
                            End If
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' The normal path leaves here so that the handler below runs only on error.
            Exit Sub
ErrorHandler:
            ' Replaces the caller's ByRef report with a copy of the local one before showing it.
            aclsErrorReport = .Clone
            aclsErrorReport.DisplayErrorMessage()
        End With

    End Sub

    ''' <summary>
    ''' Builds three picture corners from the stored upper left corner and Dimension, maps each
    ''' through ThreePointTranslationData.TranslateNewPoint, and writes back the new upper left,
    ''' Rotation and Dimension. Map Y grows upward, so the lower corners have smaller Y. For
    ''' example, upper left (100,500) with Dimension (200,300) gives upper right (300,500) and lower
    ''' right (300,200).
    ''' </summary>
    Public Sub PerformThreePointGeocode(ByRef aclsCurrentGISLayer As clsGISInternal, ByRef aclsErrorReport As clsErrorReport)
        Dim lclsErrorReport As New clsErrorReport
        Dim lclsOrignalUpperLeftCoordinate As New clsPoint
        Dim lclsOrignalUpperRightCoordinate As New clsPoint
        Dim lclsOrignalLowerRightCoordinate As New clsPoint
        Dim lclsTranslatedUpperRightCoordinate As New clsPoint
        Dim lclsTranslatedLowerRightCoordinate As New clsPoint
        Dim lclsTranslatedUpperLeftCoordinate As New clsPoint
        Dim lclsTranslatedLowerLeftCoordinate As New clsPoint
        Dim lclsExactUpperLeftCoordinate As New clsPoint

        With lclsErrorReport
            .PrepareMeAsLocalErrorReport(aclsErrorReport, "PerformThreePointGeocode")

            On Error GoTo ErrorHandler
            '=============================================================================================
            ' lUpperLeftCoordinate given to this class is the upper left corner as seen on the graphics
            lclsOrignalUpperLeftCoordinate = aclsCurrentGISLayer.OrthoQuadData.CoordinateOfPictureUpperLeft
            '=============================================================================================
            ' get the upper right corner cordinate of the picture
            With lclsOrignalUpperRightCoordinate
                ' Upper right lies Dimension.X to the right on the same Y.
                .X = lclsOrignalUpperLeftCoordinate.X + aclsCurrentGISLayer.OrthoQuadData.Dimension.X
                .Y = lclsOrignalUpperLeftCoordinate.Y
            End With

            With lclsOrignalLowerRightCoordinate
                .X = lclsOrignalUpperRightCoordinate.X
                ' Lower right lies Dimension.Y below upper right, on the same X.
                .Y = lclsOrignalUpperRightCoordinate.Y - aclsCurrentGISLayer.OrthoQuadData.Dimension.Y
            End With

            '=============================================================================================
            ' translate the corner coordinates with the three point translation
            aclsCurrentGISLayer.OrthoQuadData.ThreePointTranslationData.TranslateNewPoint(lclsOrignalUpperLeftCoordinate, lclsTranslatedUpperLeftCoordinate, lclsErrorReport)
            ' All three corners go through the same translation and share lclsErrorReport.
            aclsCurrentGISLayer.OrthoQuadData.ThreePointTranslationData.TranslateNewPoint(lclsOrignalUpperRightCoordinate, lclsTranslatedUpperRightCoordinate, lclsErrorReport)
            aclsCurrentGISLayer.OrthoQuadData.ThreePointTranslationData.TranslateNewPoint(lclsOrignalLowerRightCoordinate, lclsTranslatedLowerRightCoordinate, lclsErrorReport)
            '=============================================================================================
            'find the point level with the upper left corner, under or over the upper right one:
            ' the rotation is the top edge's angle from it
            With lclsTranslatedLowerLeftCoordinate
                ' Takes X from upper right and Y from upper left, which gives a right angle at
                ' this point. For example, translated upper left (110,520) and upper right
                ' (305,540) give (305,520), so the top edge rises 20 over a run of 195.
                .X = lclsTranslatedUpperRightCoordinate.X
                .Y = lclsTranslatedUpperLeftCoordinate.Y
            End With

            '=============================================================================================
            ' store the translated upper left corner, then the rotation and dimensions of the picture
            aclsCurrentGISLayer.OrthoQuadData.CoordinateOfPictureUpperLeft = lclsTranslatedUpperLeftCoordinate
            ' The rotation comes only from the top edge; the lower right corner does not affect
            ' it.
            aclsCurrentGISLayer.OrthoQuadData.Rotation = AngleBetweenThreePoints(lclsTranslatedUpperLeftCoordinate, lclsTranslatedLowerLeftCoordinate, lclsTranslatedUpperRightCoordinate)
            With aclsCurrentGISLayer.OrthoQuadData.Dimension
                ' New width is the length of the translated top edge; with the example points
                ' above it is sqrt(195² + 20²), about 196.0.
                .X = DistanceBetweenTwoPoints(lclsTranslatedUpperLeftCoordinate.X, lclsTranslatedUpperLeftCoordinate.Y, lclsTranslatedUpperRightCoordinate.X, lclsTranslatedUpperRightCoordinate.Y)
                ' New height is measured along the right edge, from lower right to upper right,
                ' because no lower left corner is translated.
                .Y = DistanceBetweenTwoPoints(lclsTranslatedLowerRightCoordinate.X, lclsTranslatedLowerRightCoordinate.Y, lclsTranslatedUpperRightCoordinate.X, lclsTranslatedUpperRightCoordinate.Y)
            End With

            Exit Sub
ErrorHandler:
            ' Hands the error back through the ByRef argument, so the caller can test ErrorID.
            aclsErrorReport = .Clone
            '=========================================================================================
            '   The code must have failed to translate the graphic
            .DisplayErrorMessage()
        End With

    End Sub

    ''' <summary>
    ''' Runs two-point geocoding as two dragged lines, each taking two calls: a call with
    ''' PointTranslationInProcess False records the start of the line, and the next call finishes
    ''' it. The first finished line moves the picture, and the second rotates and stretches it.
    ''' </summary>
    Public Sub ControlTwoPointGeocoding()

        Dim lSecondActionOK As Boolean
        Dim aclsSADAConstants As New clsSADAConstants
        Dim lclsPoint As New clsPoint

        '============================================================================================
        ' finish the translation if its first point has already been picked
        If gclsCanvasEvents.PointTranslationInProcess Then
            '============================================================================================
            ' assign second sceen point to the second point's screen coordinates
            gclsCanvasEvents.SecondGeocodePointInScreenCoordinates = Control.MousePosition

            ' The end of the line is converted into SecondGeocodePointInMapCoordinates.
            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.SecondGeocodePointInScreenCoordinates, gclsCanvasEvents.SecondGeocodePointInMapCoordinates)

            '=============================================================================================
            '   Now we know the second point, let's ask the user for the translation coordinate
            Dim pfrmGetCoordinate As New frmGetTwoPointCoordinateFromUser
            ' The dragged end is passed to the dialog as the coordinate it fills, so the value the
            ' user confirms or types becomes the target point.
            pfrmGetCoordinate.ShowTheForm(gclsCanvasEvents.SecondGeocodePointInMapCoordinates, lSecondActionOK)

            pfrmGetCoordinate = Nothing

            ' Cancel ends the whole two-point procedure; a move already made by the first line is
            ' not undone.
            If Not (lSecondActionOK) Then
                MsgBox("Rubbersheeting canceled.")
                gclsCanvasEvents.TwoPointGeocoding = False
                gclsCanvasEvents.PointTranslationInProcess = False
                gclsCanvasEvents.TwoPointGeocodeFirstPartFinished = False
                aclsSADAConstants = Nothing
                ' Refreshes the menus and toolbar so they show that the mode has ended.
                gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
                Exit Sub
            End If

            ' The first completed line only moves the picture.
            If Not gclsCanvasEvents.TwoPointGeocodeFirstPartFinished Then
                GraphicalPinPointTranslation(gclsCanvasEvents, gcolGISInternals.CurrentlySelectedGISLayer())
                ' The next completed line goes to the rotation and expansion step.
                gclsCanvasEvents.TwoPointGeocodeFirstPartFinished = True
                MsgBox("Now pick a second point on your photo and draw a line from that location to the position this point is supposed to be found.")
            Else
                ' The second completed line rotates and stretches the picture, and the procedure
                ' ends.
                GraphicalRotationAndExpansion(gclsCanvasEvents, gcolGISInternals.CurrentlySelectedGISLayer())
                gclsCanvasEvents.TwoPointGeocoding = False
                ' Reset so that a later two-point session starts again with a move.
                gclsCanvasEvents.TwoPointGeocodeFirstPartFinished = False
            End If
            ' Cleared on both paths, so the next call starts a new line.
            gclsCanvasEvents.PointTranslationInProcess = False
            gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
            ' Redraws the map with the moved or stretched picture.
            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        Else
            ' Start of a line: both ends are set to the press point, so the rubber-band line
            ' starts with zero length.
            gclsCanvasEvents.PointTranslationInProcess = True
            gclsCanvasEvents.FirstGeocodePointInScreenCoordinates = Control.MousePosition
            gclsCanvasEvents.SecondGeocodePointInScreenCoordinates = Control.MousePosition
            mReversibleLineFirstScreenPoint = Control.MousePosition
            mReversibleLineSecondScreenPoint = Control.MousePosition
            ' Both ends are converted now, so the map coordinates are valid even if the line is
            ' finished without the mouse moving.
            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstGeocodePointInScreenCoordinates, gclsCanvasEvents.FirstGeocodePointInMapCoordinates)
            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.SecondGeocodePointInScreenCoordinates, gclsCanvasEvents.SecondGeocodePointInMapCoordinates)

        End If
        aclsSADAConstants = Nothing
    End Sub

    ''' <summary>
    ''' Runs a single dragged-line move of the picture: the first call records the start of the
    ''' line, and the second call asks for the target and shifts the picture by the line.
    ''' </summary>
    Public Sub ControlPinPointTranslation()
        Dim lSecondActionOK As Boolean
        Dim aclsSADAConstants As New clsSADAConstants
        Dim lclsPoint As New clsPoint

        '============================================================================================
        ' finish the translation if its first point has already been picked
        If gclsCanvasEvents.PointTranslationInProcess Then
            '============================================================================================
            ' assign second sceen point to the second point's screen coordinates
            gclsCanvasEvents.SecondGeocodePointInScreenCoordinates = Control.MousePosition

            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.SecondGeocodePointInScreenCoordinates, gclsCanvasEvents.SecondGeocodePointInMapCoordinates)

            '=============================================================================================
            '   Now we know the second point, let's ask the user for the translation coordinate
            Dim pfrmGetCoordinate As New frmGetTwoPointCoordinateFromUser
            ' The dialog fills the line's end point, so the confirmed value is the destination of
            ' the picked point.
            pfrmGetCoordinate.ShowTheForm(gclsCanvasEvents.SecondGeocodePointInMapCoordinates, lSecondActionOK)

            pfrmGetCoordinate = Nothing

            ' Cancel ends pin-point mode without moving anything.
            If Not (lSecondActionOK) Then
                MsgBox("Pinpoint translation canceled.")
                gclsCanvasEvents.PinPointTranslation = False
                gclsCanvasEvents.PointTranslationInProcess = False
                aclsSADAConstants = Nothing
                gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
                Exit Sub
            End If

            ' Moves the picture so that the start point lands on the confirmed end point.
            GraphicalPinPointTranslation(gclsCanvasEvents, gcolGISInternals.CurrentlySelectedGISLayer())

            ' Clearing both flags ends the mode after a single move.
            gclsCanvasEvents.PointTranslationInProcess = False
            gclsCanvasEvents.PinPointTranslation = False
            gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        Else
            ' Start of the line: both ends are set to the press point and converted to map
            ' coordinates, as in two-point geocoding.
            gclsCanvasEvents.PointTranslationInProcess = True
            gclsCanvasEvents.FirstGeocodePointInScreenCoordinates = Control.MousePosition
            gclsCanvasEvents.SecondGeocodePointInScreenCoordinates = Control.MousePosition
            mReversibleLineFirstScreenPoint = Control.MousePosition
            mReversibleLineSecondScreenPoint = Control.MousePosition
            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstGeocodePointInScreenCoordinates, gclsCanvasEvents.FirstGeocodePointInMapCoordinates)
            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.SecondGeocodePointInScreenCoordinates, gclsCanvasEvents.SecondGeocodePointInMapCoordinates)

        End If
        aclsSADAConstants = Nothing
    End Sub

    ''' <summary>
    ''' Runs only the rotation and expansion step of two-point geocoding, from one dragged line made
    ''' over two calls.
    ''' </summary>
    Public Sub ControlRotateAndStretchTranslation()
        Dim lSecondActionOK As Boolean
        Dim aclsSADAConstants As New clsSADAConstants
        Dim lclsPoint As New clsPoint

        '============================================================================================
        ' finish the translation if its first point has already been picked
        If gclsCanvasEvents.PointTranslationInProcess Then
            '============================================================================================
            ' assign second sceen point to the second point's screen coordinates
            gclsCanvasEvents.SecondGeocodePointInScreenCoordinates = Control.MousePosition

            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.SecondGeocodePointInScreenCoordinates, gclsCanvasEvents.SecondGeocodePointInMapCoordinates)

            '=============================================================================================
            '   Now we know the second point, let's ask the user for the translation coordinate
            Dim pfrmGetCoordinate As New frmGetTwoPointCoordinateFromUser
            ' The line's end point is replaced by the coordinate the user confirms in the dialog.
            pfrmGetCoordinate.ShowTheForm(gclsCanvasEvents.SecondGeocodePointInMapCoordinates, lSecondActionOK)

            pfrmGetCoordinate = Nothing

            If Not (lSecondActionOK) Then
                MsgBox("Rubbersheeting canceled.")
                gclsCanvasEvents.RotateAndStretchViaPointTranslation = False
                gclsCanvasEvents.PointTranslationInProcess = False
                ' Also clears TwoPointGeocodeFirstPartFinished, which is the flag two-point
                ' geocoding uses, so a cancel here leaves no half-finished two-point state.
                gclsCanvasEvents.TwoPointGeocodeFirstPartFinished = False
                aclsSADAConstants = Nothing
                gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
                Exit Sub
            End If

            ' Rotation and stretching use the first and second geocode points in map coordinates.
            GraphicalRotationAndExpansion(gclsCanvasEvents, gcolGISInternals.CurrentlySelectedGISLayer())

            ' The mode ends after one rotate-and-stretch step.
            gclsCanvasEvents.RotateAndStretchViaPointTranslation = False
            gclsCanvasEvents.PointTranslationInProcess = False
            gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        Else
            ' Start of the line: both ends are set to the press point so the line starts with zero
            ' length.
            gclsCanvasEvents.PointTranslationInProcess = True
            gclsCanvasEvents.FirstGeocodePointInScreenCoordinates = Control.MousePosition
            gclsCanvasEvents.SecondGeocodePointInScreenCoordinates = Control.MousePosition
            mReversibleLineFirstScreenPoint = Control.MousePosition
            mReversibleLineSecondScreenPoint = Control.MousePosition
            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstGeocodePointInScreenCoordinates, gclsCanvasEvents.FirstGeocodePointInMapCoordinates)
            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.SecondGeocodePointInScreenCoordinates, gclsCanvasEvents.SecondGeocodePointInMapCoordinates)

        End If
        aclsSADAConstants = Nothing

    End Sub

    ''' <summary>
    ''' Shifts the whole picture by the vector from the first geocode point to the second. For
    ''' example, first (10,20) and second (15,18) move an upper left corner of (100,500) to
    ''' (105,498). Only CoordinateOfPictureUpperLeft and PinDownLocation change; rotation and size
    ''' are kept.
    ''' </summary>
    Public Sub GraphicalPinPointTranslation(ByRef aclsCanvasEvents As clsCanvasEvents, ByRef aclsCurrentGISLayer As clsGISInternal)
        Dim lclsDisplacementCoordinate As New clsPoint
        '=============================================================================================
        ' let's first find the displacement volume associated with the translation
        With lclsDisplacementCoordinate
            ' Displacement is first minus second, here (-5, 2), so subtracting it below adds the
            ' vector from the first point to the second.
            .X = aclsCanvasEvents.FirstGeocodePointInMapCoordinates.X - aclsCanvasEvents.SecondGeocodePointInMapCoordinates.X
            .Y = aclsCanvasEvents.FirstGeocodePointInMapCoordinates.Y - aclsCanvasEvents.SecondGeocodePointInMapCoordinates.Y
        End With
        '=============================================================================================
        ' translate the entire QuadImage
        With aclsCurrentGISLayer.OrthoQuadData.CoordinateOfPictureUpperLeft
            ' Shifting the upper left corner moves the whole picture, because it is placed from
            ' that corner and its Dimension.
            .X = aclsCurrentGISLayer.OrthoQuadData.CoordinateOfPictureUpperLeft.X - lclsDisplacementCoordinate.X
            .Y = aclsCurrentGISLayer.OrthoQuadData.CoordinateOfPictureUpperLeft.Y - lclsDisplacementCoordinate.Y
        End With
        '=============================================================================================
        ' store the pin down location
        With aclsCurrentGISLayer.OrthoQuadData.PinDownLocation
            ' Records where the picked picture point ended up, which is the confirmed second
            ' point.
            .X = aclsCanvasEvents.SecondGeocodePointInMapCoordinates.X
            .Y = aclsCanvasEvents.SecondGeocodePointInMapCoordinates.Y
        End With
    End Sub

End Class
