' Shows a modal report of area and volume per layer in a six-column grid, with a final
' total-volume row. ShowTheform takes the layers and an accuracy value, keeps a clone of the
' layers, fills the grid from the passed layers and waits in ShowDialog until OK hides the form.
' It then hands the possibly edited accuracy back through its ByRef argument. The Recalculate
' button checks the accuracy typed in the text box and refills the grid from the clone, while the
' toolbar saves, copies or exports the grid.
Option Strict Off
Option Explicit On

Imports BeeGrid10
Imports System.Web
Public Class frmAreaOfPolygonReport
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Passed to WriteGridResultsToFile when the grid is saved.
    ''' </summary>
    Private mclsSADAConstants As New clsSADAConstants
    ''' <summary>
    ''' Default only: ShowTheform overwrites it with the caller's value, and cmdRecalculate_Click
    ''' replaces it with a validated entry from the text box.
    ''' </summary>
    Private mdNumericalAccuracy As Double = 0.000001
    ''' <summary>
    ''' Clone made in ShowTheform; Recalculate reads this copy rather than the caller's collection.
    ''' </summary>
    Private mcolLayers As colLayer
    Public Sub ShowTheform(ByRef acolLayers As colLayer, ByRef adAreaAccuracy As Double)
        mdNumericalAccuracy = adAreaAccuracy
        mcolLayers = acolLayers.Clone()
        txtAreaAccuracy.Text = CStr(mdNumericalAccuracy)
        ShowAreaAndVolumeEstimatesForAllPolygonsAndLayers(acolLayers, mdNumericalAccuracy)
        ' Waits until cmdOK hides the form, so the next line returns any accuracy accepted by
        ' Recalculate in the meantime.
        Me.ShowDialog()
        adAreaAccuracy = mdNumericalAccuracy
    End Sub

    Public Sub ShowAreaAndVolumeEstimatesForAllPolygonsAndLayers(ByRef acolLayers As colLayer, ByRef adNumericalAccuracy As Double)
        Dim lLayerCounter As Integer
        Dim lColCounter As Integer
        Dim clsLayer As clsLayer
        Dim dIncludedArea As Double
        Dim dOverlappingArea As Double
        Dim dExcludedArea As Double
        Dim dTotalVolume As Double

        dTotalVolume = 0
        ' One row per layer plus a last row for the total volume: layer n goes in array row n-1
        ' and the total in row Count.
        grdReportGrid.DataRowCount = acolLayers.Count + 1
        grdReportGrid.DataColCount = 6
        'clean up values from the grid
        For lLayerCounter = 1 To grdReportGrid.DataRowCount - 1
            For lColCounter = 1 To grdReportGrid.DataColCount - 1
                grdReportGrid.Array.Value(lLayerCounter, lColCounter) = ""
            Next lColCounter
        Next lLayerCounter

        ' Caption indexes start at 1 while Array.Value columns start at 0, so caption 1 names
        ' array column 0.
        grdReportGrid.Columns(1).Caption = "Layer"
        grdReportGrid.Columns(2).Caption = "Thickness"
        grdReportGrid.Columns(3).Caption = "Active"
        grdReportGrid.Columns(4).Caption = "Polygon Name"
        grdReportGrid.Columns(5).Caption = "Included Area"
        grdReportGrid.Columns(6).Caption = "Included Volume"

        For lLayerCounter = 1 To acolLayers.Count
            ' Layers are looked up by the string key of their 1-based position.
            clsLayer = acolLayers.Item(CStr(lLayerCounter))
            'General layer information  ------------------------------------------------------------------------
            grdReportGrid.Array.Value(lLayerCounter - 1, 0) = lLayerCounter
            grdReportGrid.Array.Value(lLayerCounter - 1, 1) = clsLayer.ZThickness
            If clsLayer.Interpolate Then
                grdReportGrid.Array.Value(lLayerCounter - 1, 2) = "Yes"
                If clsLayer.PolygonLevel Is Nothing Then
                    grdReportGrid.Array.Value(lLayerCounter - 1, 3) = "None"
                    ' With no polygon level, the area is the full site boundary rectangle. For
                    ' example, EastingRange 100 by NorthingRange 50 gives 5000, and a thickness of
                    ' 2 gives a volume of 10000.
                    grdReportGrid.Array.Value(lLayerCounter - 1, 4) = acolLayers.SiteBoundary.EastingRange * acolLayers.SiteBoundary.NorthingRange
                    If clsLayer.ZThickness = 0 Then
                        grdReportGrid.Array.Value(lLayerCounter - 1, 5) = "0"
                    Else
                        grdReportGrid.Array.Value(lLayerCounter - 1, 5) = acolLayers.SiteBoundary.EastingRange * acolLayers.SiteBoundary.NorthingRange * clsLayer.ZThickness
                    End If
                Else
                    If clsLayer.PolygonLevel.CollectionOfPolygonsAtThisLevel.Count = 0 Then
                        grdReportGrid.Array.Value(lLayerCounter - 1, 3) = clsLayer.PolygonLevel.Name
                        grdReportGrid.Array.Value(lLayerCounter - 1, 4) = acolLayers.SiteBoundary.EastingRange * acolLayers.SiteBoundary.NorthingRange
                        If clsLayer.ZThickness = 0 Then
                            grdReportGrid.Array.Value(lLayerCounter - 1, 5) = "0"
                        Else
                            grdReportGrid.Array.Value(lLayerCounter - 1, 5) = acolLayers.SiteBoundary.EastingRange * acolLayers.SiteBoundary.NorthingRange * clsLayer.ZThickness
                        End If

                    Else
                        grdReportGrid.Array.Value(lLayerCounter - 1, 3) = clsLayer.PolygonLevel.Name
                        ' PolygonAreaTotals fills the three areas through ByRef arguments; only
                        ' dExcludedArea is put in the grid and used for the volume.
                        clsLayer.PolygonLevel.CollectionOfPolygonsAtThisLevel.PolygonAreaTotals(dExcludedArea, dOverlappingArea, dIncludedArea, adNumericalAccuracy)
                        grdReportGrid.Array.Value(lLayerCounter - 1, 4) = dExcludedArea
                        If clsLayer.ZThickness = 0 Then
                            grdReportGrid.Array.Value(lLayerCounter - 1, 5) = "0"
                        Else
                            grdReportGrid.Array.Value(lLayerCounter - 1, 5) = dExcludedArea * clsLayer.ZThickness
                        End If
                    End If
                End If
            Else
                ' Layers that are not interpolated still show their polygon level name, but their
                ' area and volume are the text "0".
                grdReportGrid.Array.Value(lLayerCounter - 1, 2) = "No"
                If clsLayer.PolygonLevel Is Nothing Then
                    grdReportGrid.Array.Value(lLayerCounter - 1, 3) = "None"
                Else
                    grdReportGrid.Array.Value(lLayerCounter - 1, 3) = clsLayer.PolygonLevel.Name
                End If
                grdReportGrid.Array.Value(lLayerCounter - 1, 4) = "0"
                grdReportGrid.Array.Value(lLayerCounter - 1, 5) = "0"
            End If
        Next lLayerCounter
        For lLayerCounter = 1 To acolLayers.Count
            ' Column 5 holds numbers or the text "0", which IsNumeric accepts, so each layer row
            ' adds to the total. For example, volumes 10000, "0" and 3000 sum to 13000.
            If IsNumeric(grdReportGrid.Array.Value(lLayerCounter - 1, 5)) Then
                dTotalVolume = dTotalVolume + CDbl(grdReportGrid.Array.Value(lLayerCounter - 1, 5))
            End If
        Next lLayerCounter
        grdReportGrid.Array.Value(acolLayers.Count, 4) = "Total Volume"
        grdReportGrid.Array.Value(acolLayers.Count, 5) = dTotalVolume
        grdReportGrid.RefreshGroups()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Hiding ends ShowDialog, so ShowTheform can go on to return the accuracy.
        Me.Hide()
    End Sub


    Private Sub Toolbar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles Toolbar.ButtonClick
        ' The button is identified by its Tag string; a tag that matches no case does nothing.
        Select Case CStr(e.Button.Tag)
            Case "SaveToFileTool"
                WriteGridResultsToFile(grdReportGrid, mclsSADAConstants)
            Case "CopyTool"
                CopyTotalGridToClipboard(grdReportGrid)
            Case "ExportToExcel"
                ' Exports every grid row and column, including the total row.
                ExportSGGridToExcel(grdReportGrid, 0, grdReportGrid.DataRowCount - 1, 0, grdReportGrid.DataColCount - 1)
        End Select
    End Sub

    Private Sub cmdRecalculate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRecalculate.Click
        'check validity of user input in the area accuracy edit box
        Const csMessage As String = "You must specify a valid numerical value greater than zero and less than .01 for the area accuracy parameter."
        If txtAreaAccuracy.Text = "" Then
            MsgBox(csMessage)
            Exit Sub
        End If
        If Not (IsNumeric(txtAreaAccuracy.Text)) Then
            MsgBox(csMessage)
            Exit Sub
        End If
        If CDbl(txtAreaAccuracy.Text) <= 0 Then
            MsgBox(csMessage)
            Exit Sub
        End If
        ' These checks accept 0.01 itself but reject zero and negatives; CDbl is only reached
        ' after IsNumeric has passed.
        If CDbl(txtAreaAccuracy.Text) > 0.01 Then
            MsgBox(csMessage)
            Exit Sub
        End If
        mdNumericalAccuracy = CDbl(txtAreaAccuracy.Text)
        ' Refills the grid from the cloned layers using the newly accepted accuracy.
        ShowAreaAndVolumeEstimatesForAllPolygonsAndLayers(mcolLayers, mdNumericalAccuracy)

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' The help topic is taken from the button's Tag.
        ShowHelpFile(Me, cmdHelp.Tag)
    End Sub

End Class
