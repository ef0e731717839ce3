Option Strict Off
Option Explicit On
''' <summary>
''' The data sets a workspace offers: opening it fills the step forms for the opening contaminant,
''' and that must leave the workspace's inclusion flags (which a save writes back) as they were.
''' </summary>
Public Class ContaminantChoiceTests
    <Fact>
    Public Sub OpeningAWorkspaceKeepsItsDataSetsIncluded()
        Dim lsFolder As String = Path.Combine(Path.GetTempPath(), "sada5choice-" & Guid.NewGuid().ToString("N"))
        Dim lsFile As String = ImportedWorkspace(lsFolder, "choice.sda", New String() {"Name,Easting,Northing,Value", "Lead,137,582,339.13", "Lead,782,64,102.77", "Zinc,420,300,55", "Zinc,600,900,71"}, "Lead")

        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        With SADA5.modGlobalVariables.gclsDataQueryTools
            Assert.Equal(2, .NumberOfContaminants)
            Assert.True(.ContaminantMayBeIncluded(1) And .ContaminantMayBeIncluded(2), "opening the workspace marked its data sets as excluded")
        End With
    End Sub

    <Fact>
    Public Sub TheOnlyMediaIsPickedWhenTheSavedMediaIsNotAvailable()
        Dim lMedia As New SADA5.clsMediaData
        lMedia.MediaIsAvailable(SADA5.clsMediaTypes.SurfaceWater) = True
        Dim lState As New SADA5.clsSelectionState
        lState.MediaType = SADA5.clsMediaTypes.Soil
        Using lCombo As New ComboBox
            SADA5.modMiscellaneousCode.FillMediaComboBox(lCombo, lMedia, True, lState)
            Assert.Equal(1, lCombo.SelectedIndex)
        End Using
    End Sub
End Class
