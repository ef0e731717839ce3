Option Strict Off
Option Explicit On
''' <summary>
''' Which pictures hold point values: the program's gate for Export>Points To Shape, the point query
''' on a map click and the profile tool. The user model editor's region fill reaches a whole region.
''' </summary>
Public Class GriddedModelTests
    <Fact>
    Public Sub TheDataPlotAndTheScreensHoldPointValuesAndTheEmptyMapNone()
        Assert.True(SADA5.modGraphicFunctionsLibrary.ContainsDataValues(SADA5.clsPictureTypes.DataPlot, True, 0, 1), "the data plot holds no point values")
        Assert.True(SADA5.modGraphicFunctionsLibrary.ContainsDataValues(SADA5.clsPictureTypes.ScreenByConcentration, True, 0, 1))
        Assert.False(SADA5.modGraphicFunctionsLibrary.ContainsDataValues(SADA5.clsPictureTypes.EmptyPlotMap, True, 0, 1))
    End Sub

    <Fact>
    Public Sub AGridTheConverterRefusesIsNotReadFromAnEarlierConversion()
        ' The converter's output file still holds an earlier grid; a .txt file that is no grid must fail.
        Dim lsFolder As String = Path.Combine(Path.GetTempPath(), "sada5grid-" & Guid.NewGuid().ToString("N"))
        Dim lsFile As String = ImportedWorkspace(lsFolder, "site.sda", New String() {"Name,Easting,Northing,Value", "Lead,100,500,10", "Lead,700,60,20"}, "Lead")
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        File.WriteAllLines(Path.Combine(SADA5.modMiscellaneousCode.SADADirectoryLocation(), "sdatmpformat.tmp"), New String() {"0,2,1", "0,2,1", "1", "0,0", "-9999", "1", "2", "3", "4"})
        File.WriteAllText(Path.Combine(lsFolder, "bad.txt"), "no grid")
        Dim lReport As New SADA5.clsErrorReport
        With SADA5.modGlobalVariables.gclsDataQueryTools
            SADA5.modImportData.ReadInExternalModel(.SADAFile, SADA5.modGlobalVariables.gclsStoredModelResults, .NumberOfContaminants + 1, SADA5.modGlobalVariables.gcolLayerDesigns, 1, New SADA5.clsSADAConstants, .ContaminantNames, .ContaminantIsDeleted, "Grid", Path.Combine(lsFolder, "bad.txt"), lReport, 10, True, 1)
        End With
        Assert.NotEqual(0, lReport.ErrorID)
    End Sub

    <Fact>
    Public Sub TheRegionFillPaintsEveryCellOfALargeRegion()
        ' A 400 by 400 grid of one value, filled from its middle: every cell takes the new value.
        Dim lGrid As New SADA5.clsGridDefinition With {.NumberOfX = 400, .NumberOfY = 400, .Xbegin = 0, .Ybegin = 0, .XSize = 1, .YSize = 1}
        Dim lLayers As New SADA5.colLayer
        lLayers.AddExistingLayer(New SADA5.clsLayer With {.ZOrder = 1, .ZMaximum = 10})
        Dim liValues(400 * 400) As Integer
        Dim lBitmap As New Bitmap(400, 400)
        Call New SADA5.clsPaintBucketFills().PaintBucketFill(lGrid, 200, 200, liValues, lLayers, 1, New SADA5.clsSpatialMapper, lBitmap, Graphics.FromImage(lBitmap), New PictureBox, Color.Red, False)
        Assert.Equal(400 * 400, liValues.Count(Function(v) v = 1))
    End Sub
End Class
