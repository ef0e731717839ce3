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
            lGrid.Array.Value(0, 0) = "Lead"
            lGrid.Array.Value(0, 1) = 10.5
            lGrid.Array.Value(0, 2) = 3
            lGrid.Array.Value(1, 0) = "Zinc, total"
            lGrid.Array.Value(1, 1) = 11
            lGrid.Array.Value(1, 2) = 4
            Try
                Environment.CurrentDirectory = lsFolder
                SADA5.modMiscellaneousCode.ExportSGGridToExcel(lGrid, 0, 1, 1, 2)
            Finally
                Environment.CurrentDirectory = lsOldFolder
            End Try
        End Using
        Dim lsBooks() As String = Directory.GetFiles(lsFolder, "Book*.csv")
        Assert.Single(lsBooks)
        Assert.Equal(New String() {"Easting,Value", "10.5,3", "11,4"}, File.ReadAllLines(lsBooks(0)))
    End Sub
End Class
