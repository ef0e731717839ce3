Option Strict Off
Option Explicit On

Partial Friend Class frmMap
  Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

#End Region

  'declare a bitmap image
  'declare a graphics object to draw rectangles/circles on the picture object

  'For the legend view variables


''' <summary>
''' Deletes either the whole active polygon or its selected vertex, depending on the canvas
''' selection flags, then redraws the map.
''' </summary>
Public Sub ControlPolygonDeletion()
  Dim lclsErrorReport As New clsErrorReport
  Dim NumberOfGridInformation As Integer

  'Delete a vertex out of the polygon
  'IDEA to make this work is to tell cls Canvas not to
  'control any mouse events, just the keyboard like before,
  'but in this case when we press the delete key with two
  'lines selected we will delete the middle one of that
  'read on
  'clear the existing
  If gclsCanvasEvents.IAmEditingAPolygon = True Then
    If Not gclsActivePolygonStructure Is Nothing Then
      If gclsCanvasEvents.AnEntirePolygonIsSelected = True Then
        ' Style 4 asks Yes/No and 6 is the Yes result; any other answer leaves the polygon
        ' untouched.
        If MsgBox("Are you sure you want to delete this polygon?", 4) = 6 Then
          ' The polygon is removed by its Name, so that name must be its key in the current
          ' layer's polygon collection.
          gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.CollectionOfPolygonsAtThisLevel.Remove(gclsActivePolygonStructure.Name)
          gclsActivePolygonStructure = Nothing
          gclsCanvasEvents.IAmEditingAPolygon = False
          gclsCanvasEvents.AnEntirePolygonIsSelected = False
          gclsCanvasEvents.APolygonVertexIsSelected = False
          ' Reset so a later vertex deletion cannot reuse an index from the removed polygon.
          VertexId = 0
          ' With no primary information set, the controls are enabled as for zero grid
          ' information.
          If gcolInformationSets.PrimaryInformationSet Is Nothing Then
            NumberOfGridInformation = 0
          Else
            NumberOfGridInformation = gcolInformationSets.PrimaryInformationSet.DataSubtype
          End If
          gclsStepForms.SetEmptyFileExtents.SetEnabledPropertyForControls(gclsCanvasEvents, glPictureContent, gclsInterview, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gclsSelectionState, NumberOfGridInformation)

          'Need to redraw the picture object minus the deleted polygon.
          If gclsPictureProperties.UpdateMapWhenDrawingShapes = True Then
            ' ChemicalID is the key into the geospatial parameters, so zero or less skips
            ' rebuilding the spatial inclusions.
            If ChemicalID > 0 AndAlso Not gcolInformationSets.PrimaryInformationSet Is Nothing Then
              Call ConfigureSpatialInclusions(glPictureContent, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gcolLayerDesigns.CurrentLayerDesign.Layers, gcolGeospatialParameters.Item(CStr(ChemicalID)).GridDefinition, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludeBlock, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludePoint, lclsErrorReport, gclsDataQueryTools.MediaData, gclsNewSampleDesignParameters.NewSampleDesignID, True)
            End If
          End If

          ' The map is redrawn after every confirmed deletion, even when
          ' UpdateMapWhenDrawingShapes is off.
          Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        End If
      End If
    End If
  End If

  ' A whole-polygon deletion has already cleared these flags and the active polygon, so this
  ' vertex branch does not run in the same call.
  If gclsCanvasEvents.IAmEditingAPolygon = True Then
    If Not gclsActivePolygonStructure Is Nothing Then
      If gclsCanvasEvents.APolygonVertexIsSelected = True Then
        'A vertex is current
        If gclsActivePolygonStructure.Style = ePolygonStyle.enumPolygonStyle Then
          ' A vertex is removed only while the polygon has more than three lines; otherwise the
          ' user is told and nothing changes.
          If gclsActivePolygonStructure.NumberOfLines > 3 Then
            ' VertexId 0 means no vertex is selected; it is set to 0 when a polygon is deleted.
            If VertexId > 0 Then
              If gclsActivePolygonStructure.Style = ePolygonStyle.enumPolygonStyle Then
                gclsActivePolygonStructure.RemoveALineSegment(VertexId)
                ' The base picture is redrawn first so the edited polygon can then be drawn in
                ' blue over it.
                RedrawTwoDPictureBox()
                'Need to redraw the picture object missing the deleted line segment
                TheMap.DrawAPolygonStructureOverTheMap(gclsActivePolygonStructure, System.Drawing.Color.Blue, True, VertexId, "controlpolygonaldeletion")
              End If
            End If
          Else
            MsgBox("You must have at least three lines to form a polygon.")
            Exit Sub
          End If
        End If
      End If
    End If
  End If

End Sub

Private Sub GraphicsPicturebox_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles GraphicsPicturebox.MouseHover
  'I made it do the line reader erradicate stuff so we don't have to
  'do we need it?????
  If gclsCanvasEvents.DrawingCostReaderLines = True Then
    ' This acts only while cost reader lines are being drawn, and each call passes False.
    Call ControlCostLineReaderLocations(False, gfrmLineReader, TheGraph, gclsCanvasEvents)
    Call ControlCostLineReaderLocations(False, gfrmLineReader, TheGraph, gclsCanvasEvents)
    Call ControlCostLineReaderLocations(False, gfrmLineReader, TheGraph, gclsCanvasEvents)
    Call ControlCostLineReaderLocations(False, gfrmLineReader, TheGraph, gclsCanvasEvents)
  End If
End Sub

'UPGRADE_WARNING: Event pbxLowerRightCorner.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
Private Sub pbxLowerRightCorner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxLowerRightCorner.Click
  'let the pic box act as a button
  gfrmTheMainForm.ShowAnnotationsForm()
End Sub

Private Sub lblMemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
  'let the label act as a button
  gfrmTheMainForm.ShowAnnotationsForm()
End Sub

'UPGRADE_WARNING: Event pbxAnnotationBottom.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
Private Sub pbxAnnotationBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxAnnotationBottom.Click
  'let the pic box act as a button
  gfrmTheMainForm.ShowAnnotationsForm()
End Sub

'UPGRADE_WARNING: Event pbxAnnotationRightLower.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
Private Sub pbxAnnotationRightLower_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxAnnotationRightLower.Click
  'let the pic box act as a button
  gfrmTheMainForm.ShowLegendManager()
End Sub

'UPGRADE_WARNING: Event pbxAnnotationRightUpper.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
Private Sub pbxAnnotationRightUpper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxAnnotationRightUpper.Click
  'let the pic box act as a button
  gfrmTheMainForm.ShowAnnotationsForm()
End Sub

Private Sub pbxMemoDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
  'let the pic box act as a button
  gfrmTheMainForm.ShowAnnotationsForm()
End Sub

'UPGRADE_WARNING: Event pbxDefaultViewLegendBox.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
Private Sub pbxDefaultViewLegendBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxDefaultViewLegendBox.Click
  'let the pic box act as a button
  gfrmTheMainForm.ShowLegendManager()
End Sub

''' <summary>
''' Every close request is cancelled, so the user can never close the map window.
''' </summary>
Private Sub frmMap_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
  'We are going to place this close button in code
  '  because we want to prevent the user from closing the form.
  '   in order to close one must utilize code which will not be under the control of the ide.
  e.Cancel = True
End Sub
End Class
