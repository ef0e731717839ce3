Option Strict Off
Option Explicit On
''' <summary>
''' The data sets a workspace offers: opening it fills the step forms for the opening contaminant,
''' and that must leave the workspace's inclusion flags (which a save writes back) as they were. A
''' gridded set configured under another layer design keeps its own layers' polygon levels.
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
    Public Sub AGriddedSetWhoseLayersShareALevelIsConfiguredUnderAnotherDesign()
        ' The set's two layers share the level "Pond" (one choice applied to all layers); the current design has one layer.
        Dim lPond As New SADA5.clsPolygonLevel
        lPond.Name = "Pond"
        Dim lSet As New SADA5.clsInformationSet
        lSet.DataType = SADA5.clsDataTypes.GriddedData : lSet.DataSubtype = SADA5.clsDataSubTypes.SimpleSpatialModel
        With lSet.SimpleSpatialModelResult.BasicParameters
            .Layers.Create(New Double() {0, 0, 10}, New Double() {0, 10, 20}, New SADA5.clsPolygonLevel() {Nothing, lPond, lPond}, New Boolean() {False, True, True}, 1)
            .GridDefinition.NumberOfX = 2 : .GridDefinition.NumberOfY = 2 : .GridDefinition.XSize = 5 : .GridDefinition.YSize = 5
        End With
        Dim lDesign As New SADA5.colLayer
        lDesign.Create(New Double() {0, 0}, New Double() {0, 20}, New SADA5.clsPolygonLevel(1) {}, New Boolean() {False, True}, 1)
        Dim lErrorReport As New SADA5.clsErrorReport
        SADA5.modGeneralModeling.ConfigureSpatialInclusionsForAnyInformationSet(lSet, lDesign, lErrorReport, New SADA5.clsSADAConstants)
        Assert.Equal(0, lErrorReport.ErrorID)
        Assert.Same(lPond, lSet.SimpleSpatialModelResult.BasicParameters.Layers.Item("1").PolygonLevel)
        Assert.Same(lPond, lSet.SimpleSpatialModelResult.BasicParameters.Layers.Item("2").PolygonLevel)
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
