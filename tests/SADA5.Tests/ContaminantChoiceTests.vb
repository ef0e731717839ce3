Option Strict Off
Option Explicit On
Imports System.Diagnostics
''' <summary>
''' The data sets a workspace offers: opening it fills the step forms for the opening contaminant,
''' and that must leave the workspace's inclusion flags (which a save writes back) as they were.
''' </summary>
Public Class ContaminantChoiceTests
    <Fact>
    Public Sub OpeningAWorkspaceKeepsItsDataSetsIncluded()
        Dim lsFolder As String = Path.Combine(Path.GetTempPath(), "sada5choice-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(lsFolder)
        Dim lsData As String = Path.Combine(lsFolder, "data.csv")
        File.WriteAllLines(lsData, New String() {"Name,Easting,Northing,Value", "Lead,137,582,339.13", "Lead,782,64,102.77", "Zinc,420,300,55", "Zinc,600,900,71"})
        Dim lsFile As String = Path.Combine(lsFolder, "choice.sda")
        Dim lsDescriptor As String = Path.Combine(lsFolder, "import.sdx")
        File.WriteAllLines(lsDescriptor, New String() {lsFile, lsData, "na", "0", "6", "Lead", "0", "New", "Name,1", "Easting,2", "Northing,3", "Value,4"})
        Dim lStart As New ProcessStartInfo("mono", """" & GetType(SADA5.frmTheMainForm).Assembly.Location & """ """ & lsDescriptor & " dfe""")
        lStart.UseShellExecute = False
        Using lProcess As Process = Process.Start(lStart)
            Assert.True(lProcess.WaitForExit(240000), "the program did not end after dfe")
        End Using

        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        With SADA5.modGlobalVariables.gclsDataQueryTools
            Assert.Equal(2, .NumberOfContaminants)
            Assert.True(.ContaminantMayBeIncluded(1) And .ContaminantMayBeIncluded(2), "opening the workspace marked its data sets as excluded")
        End With
    End Sub
End Class
