Option Strict Off
Option Explicit On

Partial Public Class frmStepEmptyFileExtents
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draw (site boundary): the next rectangle dragged on the map becomes the site extents.
    ''' </summary>
    Private Sub cmdDrawExtent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDrawExtent.Click
        Dim lbOk As Boolean

        If Not mbThisFormIsPermittedToRespondToEvents Then Exit Sub
        Call Check2dCompatibilityWithCurrentViewer(lbOk, gbViewThreeDimensional)
        If Not lbOk Then Exit Sub

        gclsCanvasEvents.DrawingSiteExtents = True
        Call gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
    End Sub

    ''' <summary>
    ''' A layer design chosen in the list becomes the current one, with its layers, polygons and
    ''' picture.
    ''' </summary>
    Private Sub cmbLayerDesigns_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbLayerDesigns.SelectedIndexChanged
        Dim lclsGeospatialParameters As clsGeospatialParameters

        If Not mbThisFormIsPermittedToRespondToEvents Then Exit Sub
        If cmbLayerDesigns.Text = msLastLayerDesignChosen Then Exit Sub

        If ChemicalID > 0 Then
            lclsGeospatialParameters = gcolGeospatialParameters.Item(CStr(ChemicalID))
        Else
            lclsGeospatialParameters = New clsGeospatialParameters
        End If

        mbThisFormIsPermittedToRespondToEvents = False
        Call DetermineIfTheSelectedLayerDesignIsTheRightOneAndChangeItIfNot(gcolLayerDesigns, gsLayerDesignComboBoxToClassArray, gclsAnalysisTypes, gclsSelectionState, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, _
                gclsStoredModelResults, lclsGeospatialParameters, gclsResult, ChemicalID, gclsCanvasEvents, mclsSADAConstants, gclsDataQueryTools.DataSubTypes(ChemicalID))
        Call PopulateVerticalLayeringInformation(gcolLayerDesigns.CurrentLayerDesign, gclsSiteBoundaries, gclsDataExtent, gbShowOnlyIncludedPolygons, gclsSelectionState.interview, False)
        mbThisFormIsPermittedToRespondToEvents = True
    End Sub

    ''' <summary>
    ''' Add (layers): a new layer design, blank or based on another, which becomes the current one.
    ''' </summary>
    Private Sub cmdAddLayer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddLayer.Click
        Dim lbAdded As Boolean
        Dim lsAddedName As String
        Dim llVerticalInterpolationPoint As Integer

        If Not mbThisFormIsPermittedToRespondToEvents Then Exit Sub
        If optInterpolateLayerInTheMiddle.Checked Then llVerticalInterpolationPoint = 1

        Call ShowAddNewLayerDesign(gcolLayerDesigns, gcolPolygonLevels, gclsSiteBoundaries, llVerticalInterpolationPoint, glVerticalChoice, lbAdded, lsAddedName)
        If lbAdded Then Call ListTheLayerDesignsAndChoose(lsAddedName)
    End Sub

    ''' <summary>
    ''' Delete (layers): the current layer design, if editable, is deleted after the user agrees, and
    ''' the first one left is chosen.
    ''' </summary>
    Private Sub cmdDeleteLayer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDeleteLayer.Click
        Dim lbDeleted As Boolean

        If Not mbThisFormIsPermittedToRespondToEvents Then Exit Sub
        If Not gcolLayerDesigns.CurrentLayerDesign.Editable Then Exit Sub

        Call ShowDataLevelDeleting(gcolLayerDesigns, (gcolLayerDesigns.CurrentLayerDesignName), lbDeleted)
        If lbDeleted Then
            ' The deleted design must not be chosen again as the last one viewed.
            gcolLayerDesigns.LastViewableLayerDesignName = ""
            Call ListTheLayerDesignsAndChoose("")
            ' The first design may be the one chosen before the deleted one: its layers go to the main form all the same.
            Call PopulateLayerComboBox(gcolLayerDesigns.CurrentLayerDesign.Layers, gfrmTheMainForm.cmbLayers)
        End If
    End Sub

    ''' <summary>
    ''' Fills the list of layer designs quietly, selects asName (or the first design), and makes the
    ''' selection the current design.
    ''' </summary>
    Private Sub ListTheLayerDesignsAndChoose(ByVal asName As String)
        mbThisFormIsPermittedToRespondToEvents = False
        Call PopulateLayerDesignComboBox(gcolLayerDesigns, cmbLayerDesigns, True, asName, gsLayerDesignComboBoxToClassArray)
        mbThisFormIsPermittedToRespondToEvents = True
        Call cmbLayerDesigns_SelectedIndexChanged(cmbLayerDesigns, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' A polygon level chosen in the list is used on the current layer, or on every layer of the
    ''' design when the user says so; "(None)" takes the polygons off.
    ''' </summary>
    Private Sub cmbPolygonLevels_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPolygonLevels.SelectedIndexChanged
        Dim lbAllLayers As Boolean
        Dim lclsLayer As clsLayer
        Dim lclsPolygonLevel As clsPolygonLevel

        If Not mbThisFormIsPermittedToRespondToEvents Then Exit Sub
        ' The main form changed only the layer; the list shows that layer's own level.
        If gclsEventSupression.SwitchingLayersOnlySoNoPolygonEvent Then Exit Sub

        If cmbPolygonLevels.SelectedIndex > 0 Then lclsPolygonLevel = gcolPolygonLevels.Item(cmbPolygonLevels.Text)
        If Not gbSuppressApplyToAllLayersQuestion And gcolLayerDesigns.CurrentLayerDesign.Layers.Count > 1 Then
            lbAllLayers = (MsgBox("Would you like to apply this choice to all layers of the layer design?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes)
        End If
        For Each lclsLayer In gcolLayerDesigns.CurrentLayerDesign.Layers
            If lbAllLayers Or lclsLayer Is gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer Then lclsLayer.PolygonLevel = lclsPolygonLevel
        Next lclsLayer

        Call FillPolygonsOnThisLayerBox(lclsPolygonLevel, lstPolygonsOnThisLayer)
        Call PopulateAppropriateDataIntervalListBox(gcolLayerDesigns.CurrentLayerDesign)
        gfrmStepsWindow.ReturnToBasePicture()
        gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
    End Sub

    ''' <summary>
    ''' Add (polygons): a new polygon level, blank or a copy of the one chosen, which is then chosen.
    ''' </summary>
    Private Sub cmdAddPolygonLevel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddPolygonLevel.Click
        Dim lbOk As Boolean
        Dim lsNewName As String
        Dim lsPolygonToBaseOn As String = cmbPolygonLevels.Text

        If Not mbThisFormIsPermittedToRespondToEvents Then Exit Sub
        Call AddANewPolygon(gcolPolygonLevels, lsNewName, lsPolygonToBaseOn, lbOk)
    End Sub

    ''' <summary>
    ''' Delete (polygons): the chosen polygon level is deleted after the user agrees, from the
    ''' current layer too, and "(None)" is chosen.
    ''' </summary>
    Private Sub cmdDeletePolygonLevel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDeletePolygonLevel.Click
        Dim lbCanceled As Boolean
        Dim lsNameOfLevelToDelete As String = cmbPolygonLevels.Text

        If Not mbThisFormIsPermittedToRespondToEvents Then Exit Sub
        If cmbPolygonLevels.SelectedIndex < 1 Then Exit Sub

        Call DeleteAPolygonLevel(gcolPolygonLevels, lsNameOfLevelToDelete, gcolLayerDesigns, gcolLayerDesigns.CurrentLayerDesign.Layers, lbCanceled)
        If lbCanceled Then Exit Sub

        gbSuppressApplyToAllLayersQuestion = True
        Call PopulatePolygonLevelsComboBox(gcolPolygonLevels, cmbPolygonLevels, "")
        gbSuppressApplyToAllLayersQuestion = False
    End Sub

End Class
