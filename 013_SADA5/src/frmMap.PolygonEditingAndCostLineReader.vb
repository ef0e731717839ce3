Option Strict Off
Option Explicit On

Imports SADA5.modGlobalVariables
Imports SADA5.modStatusBarFunctions
Imports SADA5.modWindowsFunctions
Imports SADA5.modGraphicFunctionsLibrary
Imports SADA5.modGeneralModeling
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmMap
    Inherits System.Windows.Forms.Form
    Implements ThreeD.IHasDBForSavingViews

#Region " Methods "

    ''' <summary>
    ''' Handles a mouse click on the map while polygons are edited: it selects a polygon or vertex,
    ''' starts or extends a new polygon, splits an edge, or deselects and refreshes the displays.
    ''' Every path ends by focusing the form.
    ''' </summary>
    Public Sub ControlPolygonEditingMouseDownEvent(ByVal EventArgs As System.Windows.Forms.MouseEventArgs, ByRef asCallStack As String)

        Dim lbOtherLog As Boolean, lbTrue As Boolean

        Dim TheCaption As String

        Dim lfScreenDistanceToEdge As Double

        Dim lPolygon As clsPolygonStructure

        Dim lclsSADAConstants As New clsSADAConstants

        Dim liResponse As Short

        Dim lvMinDist As Double, lLineID As Integer
        Dim lNumPolys As Short
        Dim NumberOfLines As Integer

        Dim lsTempMap As String

        Dim lColor As System.Drawing.Color
        Dim lLogFileNumber As Integer, asError As String
        Dim lbTestForTraversal As Boolean
        lColor = Nothing

        Dim lclsLog As New clsErrorReport
        ' A right click highlights in red. Every other button, including middle, highlights in
        ' blue.
        If EventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            lColor = System.Drawing.Color.Red
        Else
            lColor = System.Drawing.Color.Blue
        End If

        ' For media 10 the result decides whether a line graph is shown; otherwise the picture
        ' content decides. When a line graph is shown, none of the polygon handling runs, only the
        ' final Focus.
        If gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia Then
            lbTestForTraversal = Not gclsResult.IsALineGraph
        Else
            lbTestForTraversal = Not IsALineGraph(glPictureContent)
        End If

        Dim lInformationSetInt As Integer
        ' With no primary information set, 0 is passed as the subtype when control states are
        ' refreshed.
        If gcolInformationSets.PrimaryInformationSet Is Nothing Then
            lInformationSetInt = 0
        Else
            lInformationSetInt = gcolInformationSets.PrimaryInformationSet.DataSubtype
        End If

        ' Inside this branch a click counts as hitting a polygon when it lies within 1% of the map
        ' width of it. For example, Left 0 and Right 5000 give a tolerance of 50 map units.
        If lbTestForTraversal Then
            'The mouse click is inside a plotted area, for either MARSSIM designs or transect walk designs.  Decide if the user is
            'trying to toggle a polygon inclusion or exclusion, and if so do it:
            lfScreenDistanceToEdge = 0.01 * System.Math.Abs(TheMap.Right - TheMap.Left)

            'Check that the current layer has a polygon level, exit if it doesn't.  Also
            'note that even if there is no polygon level the shapefile buttons are enabled
            'with potential to create a polygon level.
            If gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel Is Nothing Then
                Me.Focus()
                Exit Sub
            End If

            If Not (gclsCanvasEvents.IAmDrawingAPolygon Or gclsCanvasEvents.IAmEditingAPolygon) Then
                gclsCanvasEvents.FirstPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
                'convert screen to map coordinates
                TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)
                gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.PolygonStructureClosestToAPoint((gclsCanvasEvents.FirstPointInMapCoordinates.X), (gclsCanvasEvents.FirstPointInMapCoordinates.Y), lPolygon, lvMinDist, lLineID)

                ' Selection flags are cleared and controls refreshed before the hit test, so a
                ' click that misses every polygon leaves nothing selected.
                gclsCanvasEvents.IAmEditingAPolygon = False
                gclsCanvasEvents.AnEntirePolygonIsSelected = False
                gclsCanvasEvents.APolygonVertexIsSelected = False
                gclsStepForms.SetEmptyFileExtents.SetEnabledPropertyForControls(gclsCanvasEvents, glPictureContent, gclsInterview, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gclsSelectionState, lInformationSetInt)

                If lvMinDist <= lfScreenDistanceToEdge Then
                    VertexId = 0
                    ' A polygon flagged Exclude is never opened for editing; the click falls
                    ' through to the block below and starts a new polygon instead.
                    gclsCanvasEvents.IAmEditingAPolygon = Not lPolygon.Exclude

                    ' A right click selects the whole polygon; a left click selects a vertex.
                    If EventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
                        gclsCanvasEvents.AnEntirePolygonIsSelected = True
                        gclsCanvasEvents.APolygonVertexIsSelected = False
                    Else
                        gclsCanvasEvents.APolygonVertexIsSelected = True
                        gclsCanvasEvents.AnEntirePolygonIsSelected = False
                    End If
                    gclsStepForms.SetEmptyFileExtents.SetEnabledPropertyForControls(gclsCanvasEvents, glPictureContent, gclsInterview, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gclsSelectionState, lInformationSetInt)

                    gclsActivePolygonStructure = lPolygon

                    ' Leaving here keeps the editing block below from also handling this first
                    ' selecting click.
                    If gclsCanvasEvents.IAmEditingAPolygon Then
                        'It can now be highlighted over the map
                        TheMap.DrawAPolygonStructureOverTheMap(gclsActivePolygonStructure, lColor, True, VertexId, asCallStack & "/controlpolygoneditingmousedownevent")

                        Me.Focus()
                        Exit Sub
                    End If
                End If

                If Not gclsCanvasEvents.IAmEditingAPolygon Then
                    'if not editing an old polygon, and the mouse down is a new polygon face, the user is starting another map
                    'polygon:
                    gclsCanvasEvents.IAmDrawingAPolygon = True
                    gclsActivePolygonStructure = New clsPolygonStructure
                    gclsActivePolygonStructure.Style = glPolygonForm
                End If
            End If

            If gclsCanvasEvents.IAmDrawingAPolygon Then
                'I.e. this sub was not entered with an edit operation, but from:

                'Me.CreateNewMapPolygonMenu_Click

                'So, I think there is junk inthe active polygon structure, maybe the last
                'active polygon, or some in-progress polygon, but it seems from the debugging
                'that is it the last definition of an active polygon structure.
                gclsCanvasEvents.FirstPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
                ' Both points are the same mouse position, so every segment added on this click
                ' starts with zero length.
                gclsCanvasEvents.SecondPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
                TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInPictureboxCoordinates)
                TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates(gclsCanvasEvents.SecondPointInScreenCoordinates, gclsCanvasEvents.SecondPointInPictureboxCoordinates)
                TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)
                TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.SecondPointInScreenCoordinates, gclsCanvasEvents.SecondPointInMapCoordinates)
                NumberOfLines = gclsActivePolygonStructure.NumberOfLines
                'Form is a Polygon, which is not a freehand:
                If gclsActivePolygonStructure.Style = 1 Then
                    ' On the first click of a straight-edged polygon two segments are created, 1
                    ' and 2; each later click adds one segment.
                    If NumberOfLines = 0 Then
                        NumberOfLines = 1  'This is the second time that the mouse has been pressed. we are creating the 1st polygon line defined by the shapes two vertices
                        gclsActivePolygonStructure.AddLineSegmentWithSimpleCoordinates((1), (gclsCanvasEvents.FirstPointInMapCoordinates.X), (gclsCanvasEvents.FirstPointInMapCoordinates.Y), (gclsCanvasEvents.SecondPointInMapCoordinates.X), (gclsCanvasEvents.SecondPointInMapCoordinates.Y))
                    End If

                    NumberOfLines = NumberOfLines + 1 'This is the third time the mouse has been pressed, we are creating the second polygon line defined by the shapes two vertices

                    gclsActivePolygonStructure.AddLineSegmentWithSimpleCoordinates(NumberOfLines, (gclsCanvasEvents.FirstPointInMapCoordinates.X), (gclsCanvasEvents.FirstPointInMapCoordinates.Y), (gclsCanvasEvents.SecondPointInMapCoordinates.X), (gclsCanvasEvents.SecondPointInMapCoordinates.Y))

                    ' Each click also moves the end of the previous segment and the start of
                    ' segment 1 to the click. For example, entering with 3 lines adds segment 4,
                    ' then moves the end of segment 3 and the start of segment 1 to the clicked
                    ' point.
                    gclsActivePolygonStructure.SecondX(NumberOfLines - 1) = gclsCanvasEvents.FirstPointInMapCoordinates.X
                    gclsActivePolygonStructure.SecondY(NumberOfLines - 1) = gclsCanvasEvents.FirstPointInMapCoordinates.Y
                    gclsActivePolygonStructure.FirstX(1) = gclsCanvasEvents.SecondPointInMapCoordinates.X
                    gclsActivePolygonStructure.FirstY(1) = gclsCanvasEvents.SecondPointInMapCoordinates.Y
                    Me.Focus()
                    ' Leaving here keeps the style 2/3 block and the editing block from acting on
                    ' the same click.
                    Exit Sub
                End If

                ' Styles 2 and 3 add segments only on the first click: two zero-length segments,
                ' with VertexId set to 3. Later clicks add nothing here.
                If gclsActivePolygonStructure.Style = 3 Or gclsActivePolygonStructure.Style = 2 Then
                    If NumberOfLines = 0 Then
                        NumberOfLines = 2
                        gclsActivePolygonStructure.AddLineSegmentWithSimpleCoordinates((1), (gclsCanvasEvents.FirstPointInMapCoordinates.X), (gclsCanvasEvents.FirstPointInMapCoordinates.Y), (gclsCanvasEvents.SecondPointInMapCoordinates.X), (gclsCanvasEvents.SecondPointInMapCoordinates.Y))
                        gclsActivePolygonStructure.AddLineSegmentWithSimpleCoordinates((2), (gclsCanvasEvents.FirstPointInMapCoordinates.X), (gclsCanvasEvents.FirstPointInMapCoordinates.Y), (gclsCanvasEvents.SecondPointInMapCoordinates.X), (gclsCanvasEvents.SecondPointInMapCoordinates.Y))

                        VertexId = 3
                        gclsStepForms.SetEmptyFileExtents.SetEnabledPropertyForControls(gclsCanvasEvents, glPictureContent, gclsInterview, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gclsSelectionState, lInformationSetInt)
                    End If
                End If
            End If

            If gclsCanvasEvents.IAmEditingAPolygon Then
                gclsCanvasEvents.FirstPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
                'convert screen to map coordinates
                TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)

                ' VertexId comes back 0 when the click is not on a vertex of the active polygon.
                TheMap.DetermineIfUserClickedInsideAVertex(gclsActivePolygonStructure, gclsCanvasEvents.FirstPointInScreenCoordinates, VertexId)

                If VertexId = 0 Then
                    If EventArgs.Button = System.Windows.Forms.MouseButtons.Left Then

                        gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.PolygonStructureClosestToAPoint((gclsCanvasEvents.FirstPointInMapCoordinates.X), (gclsCanvasEvents.FirstPointInMapCoordinates.Y), lPolygon, lvMinDist, lLineID)

                        'see if that newly selected poly is already active
                        If Not (lPolygon Is Nothing) And lvMinDist <= lfScreenDistanceToEdge Then
                            'If the polygon that is closest to the mouseclick is not the active polygon, make the clicked polygon
                            'the active polygon:
                            If Not lPolygon Is gclsActivePolygonStructure Then
                                gclsActivePolygonStructure = lPolygon

                                ' The 2D picture is redrawn before the new highlight is drawn, so
                                ' the highlight ends up on top.
                                RedrawTwoDPictureBox()


                                TheMap.DrawAPolygonStructureOverTheMap(gclsActivePolygonStructure, lColor, True, VertexId, asCallStack & "/controlpolygoneditingmousedownevent2")


                                'Kludge to get mouse movements again. P.S. I don't know why this works. The freehand polygon, if the
                                'cursor starts inside the polygon to be edited, will still be attached to the cursor after the first
                                'mouse click.
                                Me.Focus()

                                Exit Sub
                            Else
                                If gclsActivePolygonStructure.Style = 1 Then
                                    If lvMinDist <= lfScreenDistanceToEdge Then
                                        ' A line ID of -1 means no segment was matched, so nothing
                                        ' is split.
                                        If lLineID <> -1 Then

                                            'The user wants to add a vertex to a straight edge polygon - OK
                                            'The existing line is replaced by 2 lines. The existing
                                            'line has the first vertex and  the new vertex. The new
                                            'line has the new vertex and the last vertex.
                                            gclsActivePolygonStructure.BreakALineSegmentIntoTwoLines(lLineID, (gclsCanvasEvents.FirstPointInMapCoordinates.X), (gclsCanvasEvents.FirstPointInMapCoordinates.Y))

                                            'Kludge to get mouse movements again. P.S. I don't know why this works. The freehand polygon, if the
                                            'cursor starts inside the polygon to be edited, will still be attached to the cursor after the first
                                            'mouse click.
                                            Me.Focus()

                                            Exit Sub
                                        End If
                                    End If
                                Else

                                    gclsActivePolygonStructure = lPolygon

                                End If
                            End If
                        Else
                            'the user has clicked outside the polygon. Deselect it.
                            If EventArgs.Button = System.Windows.Forms.MouseButtons.Left Then
                                ' From here to the end of the method, any runtime error is skipped
                                ' and the next statement runs.
                                On Error Resume Next

                                gclsCanvasEvents.IAmEditingAPolygon = False
                                gclsCanvasEvents.AnEntirePolygonIsSelected = False
                                gclsCanvasEvents.APolygonVertexIsSelected = False
                                gclsStepForms.SetEmptyFileExtents.SetEnabledPropertyForControls(gclsCanvasEvents, glPictureContent, gclsInterview, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gclsSelectionState, lInformationSetInt)
                                gclsActivePolygonStructure = Nothing

                                ' Inclusions and the full redraw happen only when the polygon
                                ' level holds at least one line segment.
                                If gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.NumberOfLineSegmentsOnThisLevel > 0 Then
                                    If gclsPictureProperties.UpdateMapWhenDrawingShapes Then
                                        ' Inclusions are recomputed only when map updates during
                                        ' shape drawing are on and a chemical is chosen.
                                        If ChemicalID > 0 Then
                                            'Note ConfigureSpatialInclusions does only the information set analyte
                                            Select Case glPictureContent
                                                ' Picture content 52 takes its coordinates and
                                                ' include flags from the smoothed data set; all
                                                ' other content uses the primary information set.
                                                Case 52
                                                    ConfigureSpatialInclusions(glPictureContent, gclsSmoothedDataSet.StandardSampledData.Easting, gclsSmoothedDataSet.StandardSampledData.Northing, gclsSmoothedDataSet.StandardSampledData.Depth, (gcolLayerDesigns.CurrentLayerDesign.Layers), gcolGeospatialParameters.Item(CStr(ChemicalID)).GridDefinition, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludeBlock, gclsSmoothedDataSet.StandardSampledData.Include, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludePoint, lclsLog, gclsDataQueryTools.MediaData, gclsNewSampleDesignParameters.NewSampleDesignID, True)
                                                Case Else
                                                    ConfigureSpatialInclusions(glPictureContent, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, (gcolLayerDesigns.CurrentLayerDesign.Layers), gcolGeospatialParameters.Item(CStr(ChemicalID)).GridDefinition, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludeBlock, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludePoint, lclsLog, gclsDataQueryTools.MediaData, gclsNewSampleDesignParameters.NewSampleDesignID, True)

                                            End Select
                                        End If
                                    End If


                                    'The deepest face won't delete unless a 3D redraw is forced:
                                    gbReDrawTrueThreeD = True

                                    ' The drawing flag is cleared before the full redraw.
                                    gclsCanvasEvents.IAmDrawingAPolygon = False

                                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                                End If
                                ' Menus and toolbar are refreshed even when the level has no
                                ' segments.
                                gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

                                Me.Focus()
                                Exit Sub

                            End If
                        End If
                        Me.Focus()
                        Exit Sub
                    End If

                    ' A left click never reaches this point; a right click off a vertex opens the
                    ' polygon menu. Copy is enabled only with an active polygon, Paste only with a
                    ' stored copy.
                    If EventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
                        gfrmTheMainForm.CopyPolygonMenu.Enabled = Not (gclsActivePolygonStructure Is Nothing)
                        gfrmTheMainForm.PastePolygonMenu.Enabled = Not (gclsCopyOfPolygonStructure Is Nothing)
                        gfrmTheMainForm.PolygonMenu.Enabled = True
                        Me.Focus()
                        Exit Sub
                    End If
                Else
                    'If we got here the user needs to finish the shape editing

                    If EventArgs.Button = System.Windows.Forms.MouseButtons.Left Then
                        ' A left click on a vertex selects that vertex; any other button selects
                        ' the whole polygon.
                        gclsCanvasEvents.AnEntirePolygonIsSelected = False
                        gclsCanvasEvents.APolygonVertexIsSelected = True
                    Else
                        gclsCanvasEvents.AnEntirePolygonIsSelected = True
                        gclsCanvasEvents.APolygonVertexIsSelected = False
                    End If
                    gclsStepForms.SetEmptyFileExtents.SetEnabledPropertyForControls(gclsCanvasEvents, glPictureContent, gclsInterview, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gclsSelectionState, lInformationSetInt)

                End If

                ' The highlight is redrawn with the current VertexId so the selected vertex shows.
                If Not gclsActivePolygonStructure Is Nothing Then
                    TheMap.DrawAPolygonStructureOverTheMap(gclsActivePolygonStructure, lColor, True, VertexId, asCallStack & "/controlpolygoneditingmousedownevent3")
                End If
            Else
                ' When nothing is being drawn or edited, a right click opens the polygon menu only
                ' if a polygon has been copied.
                If gclsCanvasEvents.PolygonEditingIsOn And EventArgs.Button = System.Windows.Forms.MouseButtons.Right And Not (gclsCanvasEvents.IAmEditingAPolygon Or gclsCanvasEvents.IAmDrawingAPolygon) Then

                    If Not gclsCopyOfPolygonStructure Is Nothing Then
                        gfrmTheMainForm.CopyPolygonMenu.Enabled = Not (gclsActivePolygonStructure Is Nothing)
                        gfrmTheMainForm.PastePolygonMenu.Enabled = Not (gclsCopyOfPolygonStructure Is Nothing)
                        gfrmTheMainForm.PolygonMenu.Enabled = True
                        Me.Focus()
                        Exit Sub
                    End If
                End If
            End If
        End If

        Me.Focus()
        'clean up
        lclsSADAConstants = Nothing

    End Sub

    ''' <summary>
    ''' Runs as the pointer moves over a cost chart. It draws a blue reader line at the pointer and
    ''' lists each curve's value at that X in the line reader grid, each value shown in its curve's
    ''' color.
    ''' </summary>
    Public Sub ControlCostLineReaderLocations(ByRef abClearLastLine As Boolean, ByRef afrmLineReader As frmLineReader, ByRef aGraph As clsGraphStructure, ByRef aclsCanvasEvents As clsCanvasEvents)


        '   Controls all of the line & cost function
        '   readings in real time as the mouse is moved
        '   around the graphics screen.

        Dim liLineNumber As Integer, lRow As Integer, lx As Double, lcol As Integer
        Dim lbClearCostReaderLine As Boolean
        Dim lbProceedWithCostReaderLine As Boolean
        Dim lbMouseMoved As Boolean

        Dim lColor As System.Drawing.Color
        Dim lclsColorConversion As New clsColorConversion

        '   This determines whether mouse was moved
        lbMouseMoved = (aclsCanvasEvents.FirstPointInScreenCoordinates.X = System.Windows.Forms.Control.MousePosition.X And aclsCanvasEvents.FirstPointInScreenCoordinates.Y = System.Windows.Forms.Control.MousePosition.Y)
        ' lbMouseMoved is True when the pointer is where it was on the last call, so the stored
        ' bitmap is put back into the picture box only when the pointer has moved and
        ' abClearLastLine is set.
        If Not lbMouseMoved Then If abClearLastLine Then aGraph.PictureBox.Image = aGraph.PictureBoxBitmap
        aclsCanvasEvents.FirstPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition

        ' The X read off every curve below is the pointer's position in chart coordinates.
        aGraph.TranslateScreenCoordinatesIntoRealWorldCoordinates(aclsCanvasEvents.FirstPointInScreenCoordinates, aclsCanvasEvents.FirstPointInMapCoordinates)

        '   This draws the cost-line over the chart
        aGraph.DrawACostReaderLineOverTheMap((aclsCanvasEvents.FirstPointInMapCoordinates.X), (aclsCanvasEvents.FirstPointInMapCoordinates.Y), System.Drawing.Color.Blue)

        '   This fills the grid with the cost values
        afrmLineReader.grdPointInformation.Clear()

        'UPGRADE_WARNING: Couldn't resolve default property of object afrmLineReader.grdPointInformation.Rows. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        afrmLineReader.grdPointInformation.Rows = aGraph.NumberOfLines + 1
        'UPGRADE_WARNING: Couldn't resolve default property of object afrmLineReader.grdPointInformation.Cols. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        afrmLineReader.grdPointInformation.Cols = 2
        'UPGRADE_WARNING: Couldn't resolve default property of object afrmLineReader.grdPointInformation.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        afrmLineReader.grdPointInformation.Col = 1
        'UPGRADE_WARNING: Couldn't resolve default property of object afrmLineReader.grdPointInformation.TextMatrix. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        afrmLineReader.grdPointInformation.set_TextMatrix(0, 0, aGraph.XAxisTitle)
        'UPGRADE_WARNING: Couldn't resolve default property of object afrmLineReader.grdPointInformation.TextMatrix. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        afrmLineReader.grdPointInformation.set_TextMatrix(0, 1, CStr(aclsCanvasEvents.FirstPointInMapCoordinates.X))

        ' With no curves the loop does not run and only the header row is filled.
        For liLineNumber = 1 To aGraph.NumberOfLines

            '      Get the value from the Cost Function Results Box
            lx = ValueFromEmpiricalOneToOneGraph(aGraph, liLineNumber, (aclsCanvasEvents.FirstPointInMapCoordinates.X))
            '      Put it into the Grid's next row

            'UPGRADE_WARNING: Couldn't resolve default property of object afrmLineReader.grdPointInformation.Row. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            afrmLineReader.grdPointInformation.Row = liLineNumber
            'UPGRADE_WARNING: Couldn't resolve default property of object afrmLineReader.grdPointInformation.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            afrmLineReader.grdPointInformation.Col = 1
            ' The curve's red, green and blue parts are packed into one color value, which is then
            ' turned into the grid's text color.
            lcol = RGB(aGraph(liLineNumber), aGraph.LineGreenValue(liLineNumber), aGraph.LineBlueValue(liLineNumber))
            'UPGRADE_WARNING: Couldn't resolve default property of object afrmLineReader.grdPointInformation.CellForeColor. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            afrmLineReader.grdPointInformation.CellForeColor = System.Drawing.Color.FromArgb(lclsColorConversion.ConvertRGBValuesToARGBValues(lcol, 255))
            'UPGRADE_WARNING: Couldn't resolve default property of object afrmLineReader.grdPointInformation.TextMatrix. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            afrmLineReader.grdPointInformation.set_TextMatrix(liLineNumber, 0, aGraph.LegendName(liLineNumber))
            'UPGRADE_WARNING: Couldn't resolve default property of object afrmLineReader.grdPointInformation.TextMatrix. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            afrmLineReader.grdPointInformation.set_TextMatrix(liLineNumber, 1, CStr(lx))
        Next liLineNumber


    End Sub

#End Region

End Class
