' Checks three outputs: a hand-filled AxSGGrid exported to a CSV workbook for a chosen block of
' cells, the information window listing estimated blocks of a map result, and a raster header
' written from a grid definition. The first and third write temp files and read them back; the
' second sets globals (geospatial parameters under key "1", the picture content and ChemicalID)
' before the window reads them.
Option Strict Off
Option Explicit On
''' <summary>
''' Export To Excel (the information window's and the polygon area report's toolbar): the grid's
''' captions and cells go to a workbook, written out as a CSV file by the Excel stand-in.
''' </summary>
Public Class ExportTests
    <Fact>
    Public Sub ExportToExcelWritesTheCaptionsAndTheChosenCells()
        Dim lsFolder As String = Path.Combine(Path.GetTempPath(), "sada5export-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(lsFolder)
        Dim lsOldFolder As String = Environment.CurrentDirectory
        ' The grid sits on a form between BeginInit and EndInit so its ActiveX control exists
        ' before columns and cells are set.
        Using lForm As New Form
            Dim lGrid As New AxBeeGrid10.AxSGGrid
            CType(lGrid, ISupportInitialize).BeginInit()
            lForm.Controls.Add(lGrid)
            CType(lGrid, ISupportInitialize).EndInit()
            lGrid.DataColCount = 3
            lGrid.DataRowCount = 2
            lGrid.Columns(1).Caption = "Name"
            lGrid.Columns(2).Caption = "Easting"
            lGrid.Columns(3).Caption = "Value"
            ' Columns is numbered from 1 but Array.Value from 0, so Columns(2) "Easting" heads
            ' Array column 1.
            lGrid.Array.Value(0, 0) = "Lead"
            lGrid.Array.Value(0, 1) = 10.5
            lGrid.Array.Value(0, 2) = 3
            ' The comma in "Zinc, total" would need quoting in CSV, but column 0 lies outside the
            ' exported range.
            lGrid.Array.Value(1, 0) = "Zinc, total"
            lGrid.Array.Value(1, 1) = 11
            lGrid.Array.Value(1, 2) = 4
            Try
                ' The workbook is expected in the current directory, so that is switched to the
                ' temp folder and restored in Finally even if the export throws.
                Environment.CurrentDirectory = lsFolder
                ' The expected lines show this range covers both rows and Array columns 1 and 2:
                ' captions Easting and Value, then 10.5,3 and 11,4.
                SADA5.modMiscellaneousCode.ExportSGGridToExcel(lGrid, 0, 1, 1, 2)
            Finally
                Environment.CurrentDirectory = lsOldFolder
            End Try
        End Using
        Dim lsBooks() As String = Directory.GetFiles(lsFolder, "Book*.csv")
        Assert.Single(lsBooks)
        Assert.Equal(New String() {"Easting,Value", "10.5,3", "11,4"}, File.ReadAllLines(lsBooks(0)))
    End Sub

    <Fact>
    Public Sub TheInformationWindowListsOneRowPerIncludedEstimatedBlock()
        Dim lsFolder As String = Path.Combine(Path.GetTempPath(), "sada5info-" & Guid.NewGuid().ToString("N"))
        Dim lsFile As String = ImportedWorkspace(lsFolder, "soil.sda", New String() {"Name,Easting,Northing,Value,Media", "Lead,5,5,10,SO", "Lead,25,5,20,SO", "Lead,5,25,30,SO"})
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        ' An estimated map (picture 8) of 3 x 1 blocks in one layer: blocks 1 and 3 estimated, block 2 left out.
        Dim lParameters As New SADA5.clsGeospatialParameters
        With lParameters.GridDefinition
            .NumberOfX = 3 : .NumberOfY = 1 : .Xbegin = 0 : .Ybegin = 0 : .XSize = 10 : .YSize = 10
        End With
        Dim lLayer As New SADA5.clsLayer
        lLayer.ZOrder = 1
        lParameters.Layers.AddExistingLayer(lLayer)
        With SADA5.modGlobalVariables.gcolGeospatialParameters
            Try
                ' Removing a missing key throws, so the error is swallowed and the new parameters
                ' are added either way.
                .Remove("1")
            Catch
            End Try
            .Add("1", lParameters)
        End With
        Dim lResult As SADA5.clsResultDocumentation = SADA5.modGlobalVariables.gcolResultDocuments.Item("8")
        ' Slot 0 is unused; blocks 1 and 3 are included, so two rows are expected, holding 12 and
        ' 18 in grid column 6.
        lResult.MapResult.IncludeBlock = New Boolean() {False, True, False, True}
        lResult.MapResult.FinalMapValues = New Double() {0, 12, 0, 18}
        SADA5.modGlobalVariables.ChemicalID = 1
        SADA5.modGlobalVariables.glPictureContent = SADA5.clsPictureTypes.EstimationMap
        Using lInfo As New SADA5.frmInfoGrid
            Dim lbOk As Boolean
            lInfo.InformationRetrieval(lbOk)
            Assert.True(lbOk)
            Assert.Equal(2, lInfo.Grid.DataRowCount)
            Assert.Equal("12", CStr(lInfo.Grid.Array.Value(0, 6)))
            Assert.Equal("18", CStr(lInfo.Grid.Array.Value(1, 6)))
        End Using
    End Sub

    <Fact>
    Public Sub ARasterExportWritesTheGridsOwnYCellSize()
        Dim lsFile As String = Path.Combine(Path.GetTempPath(), "sada5raster-" & Guid.NewGuid().ToString("N") & ".txt")
        Dim lGrid As New SADA5.clsGridDefinition
        With lGrid
            .NumberOfX = 2 : .NumberOfY = 1 : .Xbegin = 0 : .Ybegin = 100 : .XSize = 10 : .YSize = 5
        End With
        Using lPanel As New SADA5.frmControlPanel
            ' The first two expected lines pair Xbegin 0, NumberOfX 2 and XSize 10, then Ybegin
            ' 100, NumberOfY 1 and YSize 5, so the second line must carry 5 and not the x size 10.
            lPanel.ExportToRaster(lGrid, 1, New Double() {0, 7, 8}, -999, "", lsFile, New SADA5.clsErrorReport)
        End Using
        Assert.Equal(New String() {"0,2,10", "100,1,5"}, File.ReadAllLines(lsFile).Take(2).ToArray())
    End Sub
End Class
