' Provides the command and list handlers of the empty-file extents step form: switching polygon
' drawing on and off, snapping the user site boundaries to data or model extents, switching to the
' elevation map, and double-clicks on the lists that open layer editing or show polygon metadata.
' The form's own state is small; the work runs through globals such as gcolLayerDesigns,
' gclsCanvasEvents, gcolResultDocuments, glPictureContent and gclsUserDefinedSiteBoundaries. When
' polygons change, ConfigureSpatialInclusions rebuilds the block and point inclusion flags, but
' only if a chemical is selected (ChemicalID > 0). MasterGraphControl then redraws the 2D viewer.
' Several handlers first return when mbThisFormIsPermittedToRespondToEvents is False, so
' programmatic control updates do not trigger them.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmStepEmptyFileExtents
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The button works as a toggle: the first click starts polygon drawing and sets the caption to
    ''' "Done", and the next click ends drawing, rebuilds inclusions and redraws, setting the
    ''' caption back to "Draw".
    ''' </summary>
    Private Sub cmdEditSpaceDefinitions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditSpaceDefinitions.Click
        Dim lsExpected, mlNewPolygonLevelID As Integer
        Dim lsOldLayerDesignName, lsNewLayerDesignName As String
        Dim lbPolygonIsLocked As Boolean
        If Not mbThisFormIsPermittedToRespondToEvents Then
            Exit Sub
        End If
        ' Drawing needs the 2D viewer, so the handler stops here and editing stays in its current
        ' state.
        If gbViewThreeDimensional = True Then
            MsgBox("You can only draw polygons in the 2d viewer. First turn off the 3d view and then try again.")
            Exit Sub
        End If


        If Not gclsActivePolygonStructure Is Nothing Then
            gclsActivePolygonStructure = Nothing
        End If
        ' A locked polygon level cannot be edited, so the handler offers to copy it and then
        ' returns whatever the answer is; PolygonEditingIsOn is never toggled on this path.
        If gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel IsNot Nothing Then
            If (gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.Locked) Then
                lsExpected = MsgBox("The current polygonlevel is used in at least one locked MARSSIM analysis and cannot be edited or deleted. SADA can create an exact copy of this polygon scheme for you that you can edit. Would you like to create a useable copy?", MsgBoxStyle.YesNo)
                If lsExpected = vbYes Then
                    lsNewLayerDesignName = gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.Name
                    Call AddANewPolygon(gcolPolygonLevels, lsOldLayerDesignName, lsNewLayerDesignName, lbPolygonIsLocked)
                End If
                Exit Sub
            End If
        End If

        ' The new value of PolygonEditingIsOn chooses the branch below, so one click either enters
        ' or leaves drawing mode.
        gclsCanvasEvents.PolygonEditingIsOn = Not gclsCanvasEvents.PolygonEditingIsOn
        If gclsCanvasEvents.PolygonEditingIsOn Then
            ' Radio buttons map to glPolygonForm codes: polygon 1, ellipse 2, rectangle 3. If none
            ' is checked, the previous code stays in place.
            If optDrawingTools_Ellipse.Checked = True Then
                glPolygonForm = 2
            End If
            If optDrawingTools_Polygon.Checked = True Then
                glPolygonForm = 1
            End If
            If optDrawingTools_Rectangle.Checked = True Then
                glPolygonForm = 3
            End If
            cmdEditSpaceDefinitions.Text = "Done"
            ' A clone of the current layers is stored in the result document for the current
            ' picture when drawing starts, so the document keeps its own copy of the layer state.
            gcolResultDocuments(glPictureContent).Layers = gcolLayerDesigns.CurrentLayerDesign.Layers.Clone()
        Else
            cmdEditSpaceDefinitions.Text = "Draw"
            Dim lclsErrorWasTrapped As New clsErrorReport
            ' ChemicalID indexes gcolGeospatialParameters for the grid definition, so inclusions
            ' are rebuilt only when a chemical is selected; the redraw below happens either way.
            If ChemicalID > 0 Then
                ' A smoothed data plot takes its coordinates and include flags from the smoothed
                ' data set; every other picture type uses the primary information set.
                Select Case glPictureContent
                    Case clsPictureTypes.SmoothedDataPlot
                        Call ConfigureSpatialInclusions(glPictureContent, gclsSmoothedDataSet.StandardSampledData.Easting, gclsSmoothedDataSet.StandardSampledData.Northing, gclsSmoothedDataSet.StandardSampledData.Depth, gcolLayerDesigns.CurrentLayerDesign.Layers, gcolGeospatialParameters(ChemicalID).GridDefinition, gcolResultDocuments(glPictureContent).MapResult.IncludeBlock, gclsSmoothedDataSet.StandardSampledData.Include, gcolResultDocuments(glPictureContent).MapResult.IncludePoint, lclsErrorWasTrapped, gclsDataQueryTools.MediaData, gclsNewSampleDesignParameters.NewSampleDesignID, True)
                    Case Else
                        Call ConfigureSpatialInclusions(glPictureContent, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gcolLayerDesigns.CurrentLayerDesign.Layers, gcolGeospatialParameters(ChemicalID).GridDefinition, gcolResultDocuments(glPictureContent).MapResult.IncludeBlock, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, gcolResultDocuments(glPictureContent).MapResult.IncludePoint, lclsErrorWasTrapped, gclsDataQueryTools.MediaData, gclsNewSampleDesignParameters.NewSampleDesignID, True)
                End Select
            End If
            Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        End If
        ' Runs after both branches so the main form's menus and toolbar match the new drawing
        ' state.
        Call gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

    End Sub
    ''' <summary>
    ''' Switches the main picture to the elevation map, passing the previous picture content along.
    ''' It then updates which document-format controls are enabled for the resulting
    ''' glPictureContent and null-picture state.
    ''' </summary>
    Public Sub cmdShowGrid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim mclsErrorWasTrapped As clsErrorReport

        Dim mclsSADAConstants As New clsSADAConstants

        If Not mbThisFormIsPermittedToRespondToEvents Then
            Exit Sub
        End If

        mclsErrorWasTrapped = New clsErrorReport

        Call gfrmTheMainForm.InitiateMajorMappingFunctions(clsPictureTypes.ElevationMap, mclsErrorWasTrapped, gcolResultDocuments.TemporaryLogFile, glPreviousPictureContent)
        gfrmStepsWindow.SetDocumentFormatEnabledProperties(glPictureContent, gbANullPictureIsPresent)

        mclsSADAConstants = Nothing

    End Sub

    Private Sub SnapSiteboundaries(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSnap.Click
        If Not mbThisFormIsPermittedToRespondToEvents Then
            Exit Sub
        End If
        ' A DataType of -1 on the primary information set means nothing is loaded to snap to, so
        ' the user gets a message instead.
        If gcolInformationSets.PrimaryInformationSet.DataType <> -1 Then
            Call AdjustSiteBoundaries(gcolInformationSets, mclsSADAConstants, gclsUserDefinedSiteBoundaries, gclsDataQueryTools, gclsStoredModelResults)
        Else
            MsgBox("You have no data or model selected at the moment to snap too.")
        End If

    End Sub

    ''' <summary>
    ''' Asks the user how to snap. Choice 0 fits the user boundaries to the primary information set
    ''' only, and then corrects any extent that could come out as zero. Choice 1 snaps to all data
    ''' sets and stored model results. If the dialog returns without a selection, nothing changes.
    ''' </summary>
    Public Sub AdjustSiteBoundaries(ByRef acolInformationSets As SADA5.colInformationSets, ByRef aclsSADAConstants As SADA5.clsSADAConstants, ByRef aclsUserDefinedSiteBoundaries As SADA5.clsDataSpatialExtent, ByRef aclsDataQueryTools As SADA5.clsDataQueryTools, ByRef aclsStoredModelResults As SADA5.clsStoredModelResults)
        Dim lbSelectedItem As Boolean
        Dim liChoice As Integer
        Dim lbContinueExecution As Boolean
        Dim lfrmSnapQuestion As New frmSnapQuestion
        ' The dialog puts the chosen option in liChoice and whether a choice was made in
        ' lbSelectedItem.
        lfrmSnapQuestion.ShowTheForm(liChoice, lbSelectedItem, aclsSADAConstants)
        If lbSelectedItem Then
            If liChoice = 0 Then 'snap user sitebis to the single set only
                Call AdjustSiteBoundariesSoftOrHard(acolInformationSets.PrimaryInformationSet, True, aclsSADAConstants, aclsUserDefinedSiteBoundaries)
                ' This runs only for the single-set snap: a set whose points share one coordinate,
                ' for example all eastings equal to 100, gives minimum equal to maximum on that
                ' axis.
                Call CheckAndCorrectUserSiteBoundariesForWhenOneOrMoreExtentCouldBeZero(aclsUserDefinedSiteBoundaries)
            End If
            If liChoice = 1 Then 'all data sets
                Call SnapBoundaryForAllDataSets(aclsUserDefinedSiteBoundaries, aclsDataQueryTools, aclsStoredModelResults, aclsSADAConstants)
            End If
            ' The fill and re-apply steps read the global gclsUserDefinedSiteBoundaries rather
            ' than the parameter, so the result shown matches the snap only when the caller passed
            ' that global, as the snap button does.
            Call FillInUserDefinedExtents(gclsUserDefinedSiteBoundaries)
            Call ReApplyNewUserDefinedSiteBoundaryExtents()
        End If
    End Sub
    ''' <summary>
    ''' Builds a new boundary object from the primary set's DataSubtype. Subtypes 1, 2, 3, 9, 10 and
    ''' 11 take the grid definition and layer vertical range of the current chemical; subtypes 4 and
    ''' 6 take the global data extent. The fields are then filled in and the apply handler is called
    ''' directly.
    ''' </summary>
    Public Sub AdjustSiteBoundaries_OLD(ByRef acolInformationSets As SADA5.colInformationSets)
        Dim lclsDataSubTypes As New clsDataSubTypes
        Dim mclsUserDefinedSiteBoundaries As New clsDataSpatialExtent
        With lclsDataSubTypes
            Select Case gcolInformationSets.PrimaryInformationSet.DataSubtype
                Case 1, 2, 3, 9, 10, 11
                    With mclsUserDefinedSiteBoundaries
                        .EastingMaximum = gcolGeospatialParameters(ChemicalID).GridDefinition.XEnd
                        .EastingMinimum = gcolGeospatialParameters(ChemicalID).GridDefinition.Xbegin
                        .NorthingMaximum = gcolGeospatialParameters(ChemicalID).GridDefinition.YEnd
                        .NorthingMinimum = gcolGeospatialParameters(ChemicalID).GridDefinition.Ybegin
                        .VerticalMaximum = gcolGeospatialParameters(ChemicalID).Layers.VerticalMaximum
                        .VerticalMinimum = gcolGeospatialParameters(ChemicalID).Layers.VerticalMinimum
                    End With
                Case 4, 6
                    With mclsUserDefinedSiteBoundaries
                        .EastingMaximum = gclsDataExtent.EastingMaximum
                        .EastingMinimum = gclsDataExtent.EastingMinimum
                        .NorthingMaximum = gclsDataExtent.NorthingMaximum
                        .NorthingMinimum = gclsDataExtent.NorthingMinimum
                        .VerticalMaximum = gclsDataExtent.VerticalMaximum
                        .VerticalMinimum = gclsDataExtent.VerticalMinimum
                    End With
            End Select
            ' The assignment runs for every subtype, so an unlisted subtype replaces the global
            ' boundaries with a fresh clsDataSpatialExtent that has none of the values above set.
            gclsUserDefinedSiteBoundaries = mclsUserDefinedSiteBoundaries
        End With


        Call FillInUserDefinedExtents(gclsUserDefinedSiteBoundaries)
        ' Calls the apply handler directly with its own button as sender, applying the extents as
        ' if the user had clicked it.
        Call cmdApplyExtents_Click(cmdApplyExtents, New System.EventArgs())
    End Sub


    Private Sub Command1_Click()
    End Sub

    Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click
        ' The help topic comes from the button's Tag property.
        Call ShowHelpFile(Me, cmdStepHelp.Tag)
    End Sub
    Private Sub frmStepEmptyFileExtents_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub frmStepEmptyFileExtents_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed

    End Sub
    Private Sub Label1_Click()

    End Sub
    Private Sub IntervaList_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IntervaList.DoubleClick
        ' Only editable layer designs open the level editor; after editing, the steps window
        ' returns to its base picture.
        If gcolLayerDesigns.CurrentLayerDesign.Editable Then
            Call UserWantsToEditCurrentLayer()
            gfrmStepsWindow.ReturnToBasePicture()
        End If
    End Sub
    ''' <summary>
    ''' The editability check uses CurrentLayerDesign, but the editor and the list and combo
    ''' refreshes use the design named in cmbLayerDesigns.Text.
    ''' </summary>
    Public Sub UserWantsToEditCurrentLayer()
        If gcolLayerDesigns.CurrentLayerDesign.Editable Then
            Call ShowDataLevelEditing(gcolLayerDesigns, cmbLayerDesigns.Text, gcolPolygonLevels, gclsDataQueryTools.MediaData)
            Call PopulateAppropriateDataIntervalListBox(gcolLayerDesigns(cmbLayerDesigns.Text))
            Call PopulateLayerComboBox(gcolLayerDesigns(cmbLayerDesigns.Text).Layers, gfrmTheMainForm.cmbLayers)
        End If
    End Sub

    Private Sub lstPolygonsOnThisLayer_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstPolygonsOnThisLayer.DoubleClick
        Dim lclsErrorWasTrapped As clsErrorReport
        If Not mbThisFormIsPermittedToRespondToEvents Then
            Exit Sub
        End If
        lclsErrorWasTrapped = New clsErrorReport
        Dim mclsPolygonLevel As clsPolygonLevel
        Dim mclsLayer As clsLayer
        ' Metadata display and inclusion rebuilding happen only outside drawing mode, so a
        ' double-click cannot change polygons while they are being drawn.
        If Not gclsCanvasEvents.PolygonEditingIsOn Then
            With lstPolygonsOnThisLayer
                If .SelectedIndex < 0 Then
                    Exit Sub
                End If
                Call ShowPolygonMetaData(gcolLayerDesigns.CurrentLayerDesign.Layers, .SelectedItem)
                ' The polygon level is fetched again after ShowPolygonMetaData, the list is
                ' refilled from it, and it is assigned back to the current layer.
                mclsLayer = gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer
                mclsPolygonLevel = mclsLayer.PolygonLevel
                Call FillPolygonsOnThisLayerBox(mclsPolygonLevel, lstPolygonsOnThisLayer)
                mclsLayer.PolygonLevel = mclsPolygonLevel
            End With
            ' Unlike the draw button, this always uses the primary information set's coordinates,
            ' even when the current picture is a smoothed data plot.
            If ChemicalID > 0 Then
                Call ConfigureSpatialInclusions(glPictureContent, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gcolLayerDesigns.CurrentLayerDesign.Layers, gcolGeospatialParameters(ChemicalID).GridDefinition, gcolResultDocuments(glPictureContent).MapResult.IncludeBlock, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, gcolResultDocuments(glPictureContent).MapResult.IncludePoint, lclsErrorWasTrapped, gclsDataQueryTools.MediaData, gclsNewSampleDesignParameters.NewSampleDesignID, True)
            End If
            ' The flag for redrawing the true 3D view is set before the 2D redraw, so a 3D view
            ' also picks up the polygon change.
            gbReDrawTrueThreeD = True
            Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        End If

    End Sub
    ''' <summary>
    ''' Follows the same metadata, refill and write-back steps as the polygons list but fills
    ''' lstPolygonSummary. It skips the inclusion rebuild and goes straight to the redraw.
    ''' </summary>
    Private Sub lstPolygonSummary_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim lclsErrorWasTrapped As clsErrorReport
        lclsErrorWasTrapped = New clsErrorReport
        If gclsCanvasEvents.PolygonEditingIsOn Then
            Exit Sub
        End If
        Dim mclsPolygonLevel As clsPolygonLevel
        Dim mclsLayer As clsLayer
        With lstPolygonsOnThisLayer
            If .SelectedIndex < 0 Then
                Exit Sub
            End If
            Call ShowPolygonMetaData(gcolLayerDesigns.CurrentLayerDesign.Layers, lstPolygonSummary.SelectedValue)
            mclsLayer = gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer
            mclsPolygonLevel = mclsLayer.PolygonLevel
            Call FillPolygonsOnThisLayerBox(mclsPolygonLevel, lstPolygonSummary)
            mclsLayer.PolygonLevel = mclsPolygonLevel
        End With

        gbReDrawTrueThreeD = True
        Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub
    ''' <summary>
    ''' Opens level editing for the current layer design, refreshes the interval list and the main
    ''' form's layer combo, and then asks the steps window to go back to the step recorded in the
    ''' selection state.
    ''' </summary>
    Private Sub lstVerticalLayerSummary_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstVerticalLayerSummary.DoubleClick
        Call ShowDataLevelEditing(gcolLayerDesigns, gcolLayerDesigns.CurrentLayerDesignName, gcolPolygonLevels, gclsDataQueryTools.MediaData)
        Call PopulateAppropriateDataIntervalListBox(gcolLayerDesigns.CurrentLayerDesign)
        Call PopulateLayerComboBox(gcolLayerDesigns.CurrentLayerDesign.Layers, gfrmTheMainForm.cmbLayers)
        Call gfrmStepsWindow.AttemptToReturnToStep(gclsSelectionState, gclsInterview, gclsEventSupression)
    End Sub


    Private Sub DrawingToolWasSelected(ByVal alToolId As Integer)
        ' Outside a controlled interface load, choosing a tool just records its form code. During
        ' a controlled load, glPolygonForm is left alone and the polygon controls are disabled
        ' instead.
        If Not gclsEventSupression.ControlledLoadOfSADAInterface Then
            glPolygonForm = alToolId
            Exit Sub
        End If

        lstPolygonsOnThisLayer.Enabled = False
        cmdEditSpaceDefinitions.Enabled = False
        cmbLayerDesigns.Enabled = False
        chkShowOnlyActivePolygons.Enabled = False
        SpaceDefinitionsFrame.Enabled = False

        On Error Resume Next

    End Sub

    Private Sub frmStepEmptyFileExtents_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Every close request is cancelled, so closing the window never disposes this form
        ' instance.
        e.Cancel = True
    End Sub

End Class
