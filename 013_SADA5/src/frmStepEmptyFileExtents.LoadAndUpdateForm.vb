' Moves settings between the empty-file-extent step form and the caller's layer design, polygon,
' elevation and picture state, and routes the form's own control events to shared globals. The two
' Update methods fill the controls with mbThisFormIsPermittedToRespondToEvents cleared, so guarded
' handlers do not act on values being loaded, and set it back to True at the end.
' SetEnabledPropertyForControls greys controls out while the canvas reports an event in progress.
' LoadForm copies the user's choices back into the caller's ByRef arguments, and CheckForm cleans
' the form and validates the extents into abOk. The remaining handlers write straight into
' gcolLayerDesigns, gclsPictureProperties, gclsStepForms and gfrmGraphicsViewer.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmStepEmptyFileExtents
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Two flags drive every setting here: bFrameIsEnabled is False while any canvas event is in
    ''' progress, and bNonPolygonEventIsInProgress disables only the polygon-drawing region. Several
    ''' controls are assigned more than once, and each later assignment overwrites the earlier one,
    ''' so the final statement for a control decides its state.
    ''' </summary>
    Public Sub SetEnabledPropertyForControls(ByRef aclsCanvasEvents As clsCanvasEvents, ByRef alPictureContent As Integer, ByRef aclsInterview As clsInterview, ByRef aclsCurrentMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef aclsSelectionState As clsSelectionState, ByRef alDataSubType As Integer)

        Dim lLoop As Integer
        Dim bFrameIsEnabled As Boolean
        Dim bNonPolygonEventIsInProgress As Boolean

        Dim clsSADAConstants As New clsSADAConstants

        ' Freezing these controls during a canvas event keeps extents, layers and polygons from
        ' being changed while the user is still drawing.
        bFrameIsEnabled = Not aclsCanvasEvents.CanvasEventInProgress
        bNonPolygonEventIsInProgress = aclsCanvasEvents.NonPolygonEventIsInProgress

        With Me
            'first set up the embedded frames in this step form
            .chkUseOnlySelectedData.Enabled = bFrameIsEnabled
            .chkReconfigureAsYouDraw.Enabled = bFrameIsEnabled

            .EmptyPlotExtentFrame.Enabled = bFrameIsEnabled
            .lblEastingExtent.Enabled = bFrameIsEnabled
            .lblNorthingExtent.Enabled = bFrameIsEnabled
            .lblMinExtent.Enabled = bFrameIsEnabled
            .lblMaxExtent.Enabled = bFrameIsEnabled
            .txtMaxEastingExtent.Enabled = bFrameIsEnabled
            .txtMinEastingExtent.Enabled = bFrameIsEnabled
            .txtMaxNorthingExtent.Enabled = bFrameIsEnabled
            .txtMinNorthingExtent.Enabled = bFrameIsEnabled

            .pbxSiteboundarySummary.Enabled = bFrameIsEnabled


            .lblLockedEastingMinimum.Enabled = bFrameIsEnabled
            .lblLockedNorthingMinimum.Enabled = bFrameIsEnabled
            .lblLockedEastingMaximum.Enabled = bFrameIsEnabled
            .lblLockedNorthingMaximum.Enabled = bFrameIsEnabled
            .lblLockedNorthernBoundary.Enabled = bFrameIsEnabled
            .lblLockedEasternBoundaries.Enabled = bFrameIsEnabled
            .lblLockedMinimum.Enabled = bFrameIsEnabled
            .lblLockedMaximum.Enabled = bFrameIsEnabled


            .pbxVerticalSummary.Enabled = bFrameIsEnabled

            ._lblVerticalLayerSummaries_0.Enabled = bFrameIsEnabled
            ._lblVerticalLayerSummaries_1.Enabled = bFrameIsEnabled

            .cmdEditLayerDesignCaption.Enabled = bFrameIsEnabled

            ' Drawing an extent is not offered when IsALineGraph is true for the passed picture
            ' content.
            .cmdDrawExtent.Enabled = bFrameIsEnabled And Not (IsALineGraph(alPictureContent))
            .cmdApplyExtents.Enabled = bFrameIsEnabled
            ' Snap ignores bFrameIsEnabled and is off only for a MARSSIM data combo plot whose
            ' current design exists and was locked; AndAlso short-circuits, so
            ' MARSSIMDesignWasLocked is never read on a Nothing design.
            .cmdSnap.Enabled = Not ((alPictureContent = clsPictureTypes.MARSSIMDataComboPlot) AndAlso Not (aclsCurrentMARSSIMSampleDesign Is Nothing) AndAlso (aclsCurrentMARSSIMSampleDesign.MARSSIMDesignWasLocked))

            ' This sets Visible, not Enabled: the button appears only while polygon editing is on,
            ' a polygon is being edited and VertexId is positive; plain And evaluates all three
            ' terms.
            .cmdDeleteSelection.Visible = (aclsCanvasEvents.PolygonEditingIsOn And aclsCanvasEvents.IAmEditingAPolygon And (VertexId > 0))

            .frameElevation.Enabled = bFrameIsEnabled
            ' Copies the frame's state that was just set, so the combo and its frame always agree.
            .cmbElevationSelection.Enabled = .frameElevation.Enabled

            .frameLayeringBox.Enabled = bFrameIsEnabled
            ' The combo's current Enabled value is passed in and the result is written back; the
            ' enabling rule itself is in DetermineIfLayerDesignComboBoxShouldBeEnabledOrNot.
            .cmbLayerDesigns.Enabled = .DetermineIfLayerDesignComboBoxShouldBeEnabledOrNot(.cmbLayerDesigns.Enabled, aclsSelectionState, aclsCanvasEvents, aclsCurrentMARSSIMSampleDesign, alDataSubType)

            ' Besides the canvas state, this reads the global gcolLayerDesigns rather than an
            ' argument and also needs the current design to be PartiallyEditable.
            .lstVerticalLayerSummary.Enabled = (bFrameIsEnabled And gcolLayerDesigns.CurrentLayerDesign.PartiallyEditable)
            .IntervaList.Enabled = bFrameIsEnabled


            ._lblClickToEdit_3.Enabled = bFrameIsEnabled

            ' Deleting a layer needs a fully Editable design, while adding one needs only the
            ' canvas to be idle.
            .cmdDeleteLayer.Enabled = bFrameIsEnabled And gcolLayerDesigns.CurrentLayerDesign.Editable
            .cmdAddLayer.Enabled = bFrameIsEnabled

            .optInterpolateLayerAtTheTop.Enabled = bFrameIsEnabled
            .optInterpolateLayerInTheMiddle.Enabled = bFrameIsEnabled
            .lblInterpolateCaption.Enabled = bFrameIsEnabled

            'Define the enable property for the polygon region
            .SpaceDefinitionsFrame.Enabled = Not (bNonPolygonEventIsInProgress)
            ' The polygon region stays usable during polygon events and is disabled only by a
            ' non-polygon event.
            .pbxPolygonSummary.Enabled = Not (bNonPolygonEventIsInProgress)
            ._lblClickToEdit_0.Enabled = Not (bNonPolygonEventIsInProgress)
            ._lblClickToEdit_1.Enabled = Not (bNonPolygonEventIsInProgress)
            ._lblClickToEdit_3.Enabled = Not (bNonPolygonEventIsInProgress)

            .cmdAddPolygonLevel.Enabled = (bFrameIsEnabled And Not (IsALineGraph(alPictureContent)))
            ' The line-graph test here reads the global glPictureContent, not alPictureContent; it
            ' also needs no polygon being edited or drawn and a polygon level selected beyond the
            ' first entry, since SelectedIndex 0 and -1 both fail the test.
            .cmdEditSpaceDefinitions.Enabled = (Not (IsALineGraph(glPictureContent))) And (Not bNonPolygonEventIsInProgress) And (Not aclsCanvasEvents.IAmEditingAPolygon) And (Not aclsCanvasEvents.IAmDrawingAPolygon) And (.cmbPolygonLevels.SelectedIndex > 0)
            ' Same SelectedIndex rule as above: with the first entry selected or nothing selected,
            ' the delete button is disabled.
            .cmdDeletePolygonLevel.Enabled = (bFrameIsEnabled And Not (IsALineGraph(alPictureContent))) And (.cmbPolygonLevels.SelectedIndex > 0)

            .lstPolygonsOnThisLayer.Enabled = bFrameIsEnabled
            .chkShowOnlyActivePolygons.Enabled = bFrameIsEnabled


            .lblSubregionCaption.Enabled = bFrameIsEnabled
            .cmbPolygonLevels.Enabled = bFrameIsEnabled

            .framePolygonDrawingTools.Enabled = Not (bNonPolygonEventIsInProgress)

            .optDrawingTools_Ellipse.Enabled = Not (bNonPolygonEventIsInProgress)
            .optDrawingTools_Polygon.Enabled = Not (bNonPolygonEventIsInProgress)
            .optDrawingTools_Rectangle.Enabled = Not (bNonPolygonEventIsInProgress)

            .cmdEditPolygonCaption.Enabled = bFrameIsEnabled
            ._lblClickToEdit_2.Enabled = bFrameIsEnabled

            ' These override the polygon-region assignments above, so _lblClickToEdit_0 and
            ' _lblClickToEdit_3 end up following bFrameIsEnabled rather than the non-polygon flag.
            ._lblClickToEdit_0.Enabled = bFrameIsEnabled
            ._lblClickToEdit_3.Enabled = bFrameIsEnabled
            .cmdEditLayerDesignCaption.Enabled = bFrameIsEnabled


            ._lblVerticalLayerSummaries_0.Enabled = bFrameIsEnabled
            ._lblVerticalLayerSummaries_1.Enabled = bFrameIsEnabled
            .cmdEditLayerDesignCaption.Enabled = bFrameIsEnabled

            .pbxVerticalSummary.Enabled = bFrameIsEnabled

            .lblLockedPolygonCaption.Enabled = bFrameIsEnabled
            ._lblPolygonSummary_2.Enabled = bFrameIsEnabled

            ' Only for a new-sample interview with the MARSSIM grid design chosen: a locked design
            ' disables the polygon list and an unlocked one follows bFrameIsEnabled. If the design
            ' is Nothing in this case, the list's Enabled state is left as it was.
            If (aclsInterview.InterviewType = clsInterviewTypes.NewSampleInterview) And (aclsSelectionState.GUISelectedSampleChoice = clsSampleDesigns.MarssimGridSampleDesign) Then
                If Not (aclsCurrentMARSSIMSampleDesign Is Nothing) Then
                    'Assign this study area plot, for the first step in specifying
                    'it's features, do not let the user modify any of the traits
                    'of the polygon which determine its location in the site or
                    'shape and size in surface area.

                    If (aclsCurrentMARSSIMSampleDesign.MARSSIMDesignWasLocked) Then
                        'We fill in the listbox with the same label as the above
                        'however, since the object is disabled, it appears at a lighter color
                        Me.lstPolygonSummary.Enabled = False
                    Else
                        Me.lstPolygonSummary.Enabled = bFrameIsEnabled
                    End If
                End If
            Else
                'We fill in the listbox with the same label as the above
                'however, since the object is disabled, it appears at a lighter color
                Me.lstPolygonSummary.Enabled = bFrameIsEnabled
            End If
            .cmdEditPolygonCaption.Enabled = bFrameIsEnabled
            ' Being last, this replaces the earlier non-polygon-based value, so the polygon
            ' summary box follows bFrameIsEnabled.
            .pbxPolygonSummary.Enabled = bFrameIsEnabled
        End With
    End Sub
    ''' <summary>
    ''' The interpolation option is written only for an editable design: 0 when the top option is
    ''' checked, 1 for middle, and unchanged if neither is checked. The two checkbox values are
    ''' returned whether or not the design is editable; aclsSiteBoundaries and abOk are not touched.
    ''' </summary>
    Public Sub LoadForm(ByRef acolLayerDesigns As colLayerDesigns, ByRef abShowOnlyIncludedPolygons As Boolean, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef abOk As Boolean)

        Dim clsSADAConstants As New clsSADAConstants

        With Me
            If (acolLayerDesigns.CurrentLayerDesign.Editable = True) Then
                'We only change these values if we can (the layer design is editable)
                'if not, then we are using one of the old or imported layer designs
                If (.optInterpolateLayerAtTheTop.Checked = True) Then acolLayerDesigns.CurrentLayerDesign.VerticalInterpolationOptionForAllLayers = 0
                If (.optInterpolateLayerInTheMiddle.Checked = True) Then acolLayerDesigns.CurrentLayerDesign.VerticalInterpolationOptionForAllLayers = 1
            End If
            abShowOnlyIncludedPolygons = .chkShowOnlyActivePolygons.Checked
            abUseOnlySelectedDataForInterpolation = .chkUseOnlySelectedData.Checked
        End With

        clsSADAConstants = Nothing
    End Sub
    ''' <summary>
    ''' CleanUpForm runs first so FullCheckOfEmptyExtentValues validates the form after cleanup, and
    ''' the result goes back to the caller through abOk.
    ''' </summary>
    Public Sub CheckForm(ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef abOk As Boolean)
        'Delete any lines that specify points on the empty file extent boundary

        CleanUpForm()

        'Error trap the empty file extent boundaries
        FullCheckOfEmptyExtentValues(abOk)


        If Not (abOk) Then Exit Sub


    End Sub

    ''' <summary>
    ''' Reports drawing tool code 1 for the polygon; ellipse uses 2 and rectangle 3. CheckedChanged
    ''' fires on both the button being cleared and the one being set, so switching tools runs two
    ''' handlers. The guard keeps the Update methods from triggering a tool selection while they set
    ''' these buttons.
    ''' </summary>
    Private Sub optDrawingTools_Polygon_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optDrawingTools_Polygon.CheckedChanged
        'UPGRADE_WARNING: Event optDrawingTools.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'

        'UPGRADE_WARNING: Form event optDrawingTools.OptionChanged has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0AE3F3D4-410B-479E-AF56-6133C9DDD8FB"'

        If (mbThisFormIsPermittedToRespondToEvents = True) Then
            Dim clsGraphicalConstants As New clsGraphicalConstants
            DrawingToolWasSelected(1)
            clsGraphicalConstants = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Same as the polygon handler, reporting tool code 2.
    ''' </summary>
    Private Sub optDrawingTools_Ellipse_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optDrawingTools_Ellipse.CheckedChanged
        'UPGRADE_WARNING: Event optDrawingTools.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'

        'UPGRADE_WARNING: Form event optDrawingTools.OptionChanged has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0AE3F3D4-410B-479E-AF56-6133C9DDD8FB"'

        If (mbThisFormIsPermittedToRespondToEvents = True) Then
            Dim clsGraphicalConstants As New clsGraphicalConstants
            DrawingToolWasSelected(2)
            clsGraphicalConstants = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Same as the polygon handler, reporting tool code 3.
    ''' </summary>
    Private Sub optDrawingTools_Rectangle_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optDrawingTools_Rectangle.CheckedChanged
        'UPGRADE_WARNING: Event optDrawingTools.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'

        'UPGRADE_WARNING: Form event optDrawingTools.OptionChanged has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0AE3F3D4-410B-479E-AF56-6133C9DDD8FB"'

        If (mbThisFormIsPermittedToRespondToEvents = True) Then
            Dim clsGraphicalConstants As New clsGraphicalConstants
            DrawingToolWasSelected(3)
            clsGraphicalConstants = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Events are suppressed while the combos, lists and radio buttons are filled, then re-enabled
    ''' as the last step, so handlers only see values the user changes afterwards.
    ''' </summary>
    Public Sub UpdateFormWithSelectionSpecificParameters(ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByVal acolLayerDesigns As colLayerDesigns, ByRef acolPolygonLevels As colPolygonLevels, ByRef abShowOnlyIncludedPolygons As Boolean, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByVal alInterviewType As Integer, ByRef alNewSampleChoice As Integer, ByRef aclsMediaData As clsMediaData, ByRef aclsCurrentMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef asLayerDesignComboBoxToClassArray() As String)
        mbThisFormIsPermittedToRespondToEvents = False

        'We set the polygon extents from the parameters set from the specific
        'interview type user selection.
        Dim clsSADAConstants As New clsSADAConstants

        FillInSiteBoundaryExtentSummaryLabels(aclsSiteBoundaries)

        'Set dialog parameters to mirror current state of dialog
        Dim sLayeringName As String
        ' A design flagged HideFromList does not appear in the combo, so the last viewable
        ' design's name is used as the selection instead.
        If (acolLayerDesigns.CurrentLayerDesign.HideFromList = True) Then
            sLayeringName = acolLayerDesigns.LastViewableLayerDesignName
        Else
            sLayeringName = acolLayerDesigns.CurrentLayerDesign.Name
        End If

        PopulateLayerDesignComboBox(acolLayerDesigns, cmbLayerDesigns, True, sLayeringName, asLayerDesignComboBoxToClassArray)
        PopulateAppropriateDataIntervalListBox(acolLayerDesigns.CurrentLayerDesign)
        PopulatePolygonLevelsComboBox(acolPolygonLevels, cmbPolygonLevels, "")

        SetPolygonFrameValues(acolLayerDesigns.CurrentLayerDesign, abShowOnlyIncludedPolygons, abUseOnlySelectedDataForInterpolation, aclsAnalysisTypes.SelectedAnalysis, alInterviewType, aclsMediaData.MediaId, aclsCurrentMARSSIMSampleDesign, alNewSampleChoice)
        lblLayeringName.Text = acolLayerDesigns.CurrentLayerDesign.Caption

        'Set the manner in which SADA interpolates data  when no data layer is selected
        If (acolLayerDesigns.CurrentLayerDesign.VerticalInterpolationOptionForAllLayers = 0) Then optInterpolateLayerAtTheTop.Checked = True
        If (acolLayerDesigns.CurrentLayerDesign.VerticalInterpolationOptionForAllLayers = 1) Then optInterpolateLayerInTheMiddle.Checked = True

        clsSADAConstants = Nothing

        mbThisFormIsPermittedToRespondToEvents = True
    End Sub

    ''' <summary>
    ''' Index 0 of the combo is always "None". Each model whose ChemicalId is flagged in
    ''' abContaminantIsIncluded adds one entry, and alComboIndexToElevationModelID maps the combo
    ''' index to that ChemicalId. Example: models for chemicals 4, 7 and 9 with 7 excluded give
    ''' None, model 4, model 9, with the map holding 0, 4, 9. abContaminantIsIncluded must have a
    ''' slot for every ChemicalId, or indexing it throws.
    ''' </summary>
    Public Sub PopulateElevationModelBox(ByRef acolElevationModels As colElevationModels, ByRef abContaminantIsIncluded() As Boolean, ByRef alComboIndexToElevationModelID() As Integer)
        Dim clsModelResults As clsSimpleSpatialModelResult
        Dim lComboBoxIndex As Integer
        Dim lNumResults As Integer
        Dim lSelectedIndex As Integer

        ' Resets the map to a single slot for "None", dropping any mapping from an earlier fill.
        ReDim alComboIndexToElevationModelID(0)
        With cmbElevationSelection
            .Items.Clear()
            .Items.Add("None")
            If acolElevationModels.NumberOfModels > 0 Then
                For Each clsModelResults In acolElevationModels
                    If abContaminantIsIncluded(clsModelResults.BasicParameters.ChemicalId) = True Then
                        lComboBoxIndex = lComboBoxIndex + 1
                        ReDim Preserve alComboIndexToElevationModelID(lComboBoxIndex)
                        alComboIndexToElevationModelID(lComboBoxIndex) = clsModelResults.BasicParameters.ChemicalId
                        .Items.Add(clsModelResults.BasicParameters.ModelResultsName)
                    End If
                Next clsModelResults
            End If
        End With

        ' The second pass applies the same inclusion filter and counter, so its indices match the
        ' combo entries built above.
        lSelectedIndex = 0
        lComboBoxIndex = 0
        For Each clsModelResults In acolElevationModels
            If abContaminantIsIncluded(clsModelResults.BasicParameters.ChemicalId) = True Then
                lComboBoxIndex = lComboBoxIndex + 1

                If clsModelResults.BasicParameters.CurrentElevationChoice = True Then
                    lSelectedIndex = lComboBoxIndex
                    ' The first included model marked CurrentElevationChoice is selected; if none
                    ' is marked, lSelectedIndex stays 0 and "None" is selected.
                    Exit For
                End If
            End If
        Next clsModelResults
        cmbElevationSelection.SelectedIndex = lSelectedIndex
    End Sub

    ''' <summary>
    ''' Events are suppressed while the persistent settings are loaded. chkReconfigureAsYouDraw's
    ''' handler does not check the guard, so setting it here still writes
    ''' UpdateMapWhenDrawingShapes; the hide-boundary and drawing-tool handlers are guarded and do
    ''' nothing.
    ''' </summary>
    Public Sub UpdateFormWithSelectionPersistentParameters(ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef abShowOnlyIncludedPolygons As Boolean, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef abContaminantIsIncluded() As Boolean, ByRef acolElevationModels As colElevationModels, ByRef abUpdateShapesAsYouDraw As Boolean, ByRef aclsPictureProperties As clsPictureProperties)
        mbThisFormIsPermittedToRespondToEvents = False

        FillInUserDefinedExtents(aclsSiteBoundaries)

        chkHideSiteBoundary.Checked = aclsPictureProperties.HideSiteBoundaries

        ' If no drawing tool is selected, the polygon tool becomes the default.
        If (optDrawingTools_Ellipse.Checked = False And optDrawingTools_Rectangle.Checked = False And optDrawingTools_Polygon.Checked = False) Then
            optDrawingTools_Polygon.Checked = True
        End If

        chkReconfigureAsYouDraw.Checked = abUpdateShapesAsYouDraw
        chkShowOnlyActivePolygons.Checked = abShowOnlyIncludedPolygons
        chkUseOnlySelectedData.Checked = abUseOnlySelectedDataForInterpolation
        ' Fills the elevation combo and the form-level mlComboIndexToElevationModelID map
        ' together, so the two stay in step.
        PopulateElevationModelBox(acolElevationModels, abContaminantIsIncluded, mlComboIndexToElevationModelID)

        mbThisFormIsPermittedToRespondToEvents = True
    End Sub


    Private Sub lstPolygonsOnThisLayer_SelectedIndexChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles lstPolygonsOnThisLayer.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' sName and bCancel are handed to ShowTheForm and read afterwards; only an uncancelled dialog
    ''' changes the global current design's caption and the label.
    ''' </summary>
    Private Sub cmdEditLayerDesignCaption_Click1(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEditLayerDesignCaption.Click
        Dim bCancel As Boolean
        Dim frmNewName As New frmNewName
        Dim sName As String

        frmNewName.ShowTheForm(sName, bCancel)

        If (bCancel = False) Then
            gcolLayerDesigns.CurrentLayerDesign.Caption = sName
            lblLayeringName.Text = sName
        End If

    End Sub

    Private Sub cmdEditPolygonCaption_Click1(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEditPolygonCaption.Click
        'If the polygonLevel is Nothing, then we can not change its caption!

        Dim bCancel As Boolean
        Dim frmNewName As frmNewName
        Dim sName As String

        ' Returns before opening the dialog when the current layer has no polygon level.
        If gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel Is Nothing Then Return

        frmNewName = New frmNewName
        frmNewName.ShowTheForm(sName, bCancel)

        If (bCancel = False) Then
            gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.Name = sName
            lblLockedPolygonCaption.Text = sName
        End If
    End Sub

    Private Sub cmdDeleteSelection_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDeleteSelection.Click
        ' Deletion is handled entirely by the graphics viewer.
        gfrmGraphicsViewer.ControlPolygonDeletion()
    End Sub

    Private Sub frmStepEmptyFileExtents_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        ' Copies this window's size and position to every step window so they stay aligned; the
        ' Nothing check covers events raised before gclsStepForms is set.
        If Not (gclsStepForms Is Nothing) Then
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub

    Private Sub ThisFormJustGotMovede(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.LocationChanged
        ' A move is handled exactly like a resize, so step windows share both location and size.
        If Not (gclsStepForms Is Nothing) Then
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub

    Private Sub chkReconfigureAsYouDraw_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkReconfigureAsYouDraw.CheckedChanged
        ' No guard check, so this also runs when UpdateFormWithSelectionPersistentParameters sets
        ' the box.
        gclsPictureProperties.UpdateMapWhenDrawingShapes = chkReconfigureAsYouDraw.Checked
    End Sub

    Private Sub chkHideSiteBoundary_CheckStateChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles chkHideSiteBoundary.CheckStateChanged
        ' The guard stops a full redraw while the form is being loaded; a user change stores the
        ' flag and redraws the map and legend through MasterGraphControl.
        If mbThisFormIsPermittedToRespondToEvents Then
            gclsPictureProperties.HideSiteBoundaries = chkHideSiteBoundary.Checked
            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        End If
    End Sub
End Class
