Option Strict Off
Option Explicit On

Partial Public Class frmStepEmptyFileExtents
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes the four extent boxes the user-defined site boundaries, typed, drawn on the map or
    ''' snapped, and redraws the base picture with them. Boxes that fail the check get the stored
    ''' boundaries back and nothing else changes.
    ''' </summary>
    Public Sub ReApplyNewUserDefinedSiteBoundaryExtents()
        Dim lbOk As Boolean

        Call CleanUpForm()
        Call FullCheckOfEmptyExtentValues(lbOk)
        If Not lbOk Then
            Call FillInUserDefinedExtents(gclsUserDefinedSiteBoundaries)
            Exit Sub
        End If

        gclsUserDefinedSiteBoundaries.EastingMinimum = CDbl(txtMinEastingExtent.Text)
        gclsUserDefinedSiteBoundaries.EastingMaximum = CDbl(txtMaxEastingExtent.Text)
        gclsUserDefinedSiteBoundaries.NorthingMinimum = CDbl(txtMinNorthingExtent.Text)
        gclsUserDefinedSiteBoundaries.NorthingMaximum = CDbl(txtMaxNorthingExtent.Text)

        ' The boundaries in force may still be a locked design's or a stored result's.
        Call DetermineCurrentSiteBoundaries(gclsSelectionState, gclsDataQueryTools.MediaData, gclsAnalysisTypes, gclsUserDefinedSiteBoundaries, _
                                            gclsResult, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gclsSiteBoundaries, _
                                            gbUserDefinedSiteBoundariesAreInEffect)
        gcolLayerDesigns.CurrentLayerDesign.Layers.SiteBoundary = gclsSiteBoundaries
        Call FillInSiteBoundaryExtentSummaryLabels(gclsSiteBoundaries)

        gfrmStepsWindow.ReturnToBasePicture()
        gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
    End Sub

    ''' <summary>
    ''' The Apply button of the site extents: the typed extents take effect.
    ''' </summary>
    Private Sub cmdApplyExtents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApplyExtents.Click
        If Not mbThisFormIsPermittedToRespondToEvents Then
            Exit Sub
        End If
        Call ReApplyNewUserDefinedSiteBoundaryExtents()
    End Sub

End Class
