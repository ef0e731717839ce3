Option Strict Off
Option Explicit On
Imports System.Diagnostics
Imports System.Windows.Forms
''' <summary>
''' The risk analyses: Setup, Ecological Risk registers a workspace's soil contaminants.
''' </summary>
Public Class RiskTests
    Private ReadOnly msFolder As String = Path.Combine(Path.GetTempPath(), "sada5risk-" & Guid.NewGuid().ToString("N"))

    ''' <summary>A workspace holding soil data of lead and zinc, imported from the command line (dfe).</summary>
    Private Function SoilWorkspace() As String
        Directory.CreateDirectory(msFolder)
        Dim lsData As String = Path.Combine(msFolder, "soil.csv")
        File.WriteAllLines(lsData, New String() {"Name,Easting,Northing,Value,Media", "Lead,137,582,339.13,SO", "Lead,782,64,102.77,SO", "Lead,420,300,55,SO", "Zinc,137,582,12,SO", "Zinc,782,64,40,SO", "Zinc,420,300,7.5,SO"})
        Dim lsFile As String = Path.Combine(msFolder, "soil.sda")
        Dim lsDescriptor As String = Path.Combine(msFolder, "import.sdx")
        File.WriteAllLines(lsDescriptor, New String() {lsFile, lsData, "na", "0", "6", "Soil", "0", "New", "Name,1", "Easting,2", "Northing,3", "Value,4", "Media,5"})
        Dim lStart As New ProcessStartInfo("mono", """" & GetType(SADA5.frmTheMainForm).Assembly.Location & """ """ & lsDescriptor & " dfe""")
        lStart.UseShellExecute = False
        Using lProcess As Process = Process.Start(lStart)
            Assert.True(lProcess.WaitForExit(240000), "the program did not end after dfe")
        End Using
        Return lsFile
    End Function

    <Fact>
    Public Sub EcologicalSetupRegistersTheSoilContaminants()
        Dim lsFile As String = SoilWorkspace()
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        ' A refusal comes as a message box: it is closed and its text kept, so the test fails, not waits.
        Dim lsMessage As String = ""
        Dim lTimer As New Timer With {.Interval = 200}
        AddHandler lTimer.Tick, Sub()
                                    For Each lForm As Form In Application.OpenForms
                                        If lForm.GetType().Name.Contains("MessageBox") Then
                                            lsMessage &= "a message box: " & lForm.Text
                                            lForm.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        lTimer.Start()
        lMain.mnuEcologicalRiskSetup_Click(Nothing, EventArgs.Empty)
        lTimer.Stop()
        Assert.Equal("", lsMessage)
        Assert.True(SADA5.modGlobalVariables.gclsAnalysisTypes.Setup(3))
        Assert.Contains("Ecological", lMain.cmbAnalysisType.Items.Cast(Of String)())
        Dim lrs As DAO.Recordset = SADA5.modGlobalVariables.gclsDataQueryTools.SADAFile.OpenRecordset("Select * from [Ecological Indexes] where [Officially Assigned] <> 0")
        lrs.MoveLast()
        Assert.Equal(2, lrs.RecordCount)
        lrs.Close()
    End Sub
End Class
