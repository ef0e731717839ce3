Option Strict Off
Option Explicit On
''' <summary>
''' Which pictures hold point values: the program's gate for Export>Points To Shape, the point query
''' on a map click and the profile tool.
''' </summary>
Public Class GriddedModelTests
    <Fact>
    Public Sub TheDataPlotAndTheScreensHoldPointValuesAndTheEmptyMapNone()
        Assert.True(SADA5.modGraphicFunctionsLibrary.ContainsDataValues(SADA5.clsPictureTypes.DataPlot, True, 0, 1), "the data plot holds no point values")
        Assert.True(SADA5.modGraphicFunctionsLibrary.ContainsDataValues(SADA5.clsPictureTypes.ScreenByConcentration, True, 0, 1))
        Assert.False(SADA5.modGraphicFunctionsLibrary.ContainsDataValues(SADA5.clsPictureTypes.EmptyPlotMap, True, 0, 1))
    End Sub
End Class
