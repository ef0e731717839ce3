Option Strict Off
Option Explicit On
Partial Public Class frmStepEmptyFileExtents
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Whether the user may choose the layer design: not during a canvas event, and not when the
    ''' design is imposed, as DetermineTheCurrentLayerDesign imposes it: by a stored result, a
    ''' locked MARSSIM design (new MARSSIM grid sample design or MARSSIM analysis), or a gridded,
    ''' stored or elevation model's own design.
    ''' </summary>
    Public Function DetermineIfLayerDesignComboBoxShouldBeEnabledOrNot(ByVal abCurrentlyEnabled As Boolean, ByRef aclsSelectionState As clsSelectionState, ByRef aclsCanvasEvents As clsCanvasEvents, ByRef aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef alDataSubType As Integer) As Boolean

        DetermineIfLayerDesignComboBoxShouldBeEnabledOrNot = False
        If aclsCanvasEvents.CanvasEventInProgress Then Exit Function
        If IsBasedOnAStoredSimulationResult(aclsSelectionState, aclsSelectionState.GUISelectedSampleChoice) Then Exit Function
        If IsBasedOnASimpleStoredModelResult(aclsSelectionState, aclsSelectionState.GUISelectedSampleChoice) Then Exit Function
        If aclsSelectionState.interview = clsInterviewTypes.NewSampleInterview And aclsSelectionState.GUISelectedSampleChoice = clsSampleDesigns.MarssimGridSampleDesign AndAlso Not (aclsMARSSIMSampleDesign Is Nothing) AndAlso aclsMARSSIMSampleDesign.MARSSIMDesignWasLocked Then Exit Function
        If aclsSelectionState.interview = clsInterviewTypes.MARSSIMAnalysisInterview Then Exit Function
        Select Case alDataSubType
            Case clsDataSubTypes.StandardEstimates, clsDataSubTypes.StandardProbability, clsDataSubTypes.Geobayesian, clsDataSubTypes.StoredModel, clsDataSubTypes.Elevation
                Exit Function
        End Select
        DetermineIfLayerDesignComboBoxShouldBeEnabledOrNot = True

    End Function

End Class
