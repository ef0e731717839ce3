Option Strict Off
Option Explicit On
Partial Public Class frmStepCorrelationModeling
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows again the correlation model of the current cutoff of the selected variables, after
    ''' the main form changed it (the automatic fit of the correlogram).
    ''' </summary>
    Public Sub TheMainFormRequestsReloadOfCorrelationModelParameters()
        Dim lbPermitted As Boolean

        lbPermitted = mbThisFormIsPermittedToRespondToEvents
        mbThisFormIsPermittedToRespondToEvents = False
        Call FillInCorrelationModelParameters(gcolVariographySets.Item(mlPrimaryVariableID, mlSecondaryVariableID, "").Item(glCutoffCounter), glCorrelationModelStructureIDIndex, mclsSADAConstants)
        mbThisFormIsPermittedToRespondToEvents = lbPermitted
    End Sub

End Class
