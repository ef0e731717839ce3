Option Strict Off
Option Explicit On

Partial Public Class frmStepCorrelationModeling
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The counterpart of LoadFormParameters: shows the cutoff at alCutoffCounter of the set on the
    ''' form, its direction choice, the search cone of both directions and the correlation model.
    ''' Values stored as missing leave their cells blank. The handlers stay quiet while it runs.
    ''' </summary>
    Public Sub FillInConeForm(ByRef alCutoffCounter As Integer, ByRef alCorrelationModelStructureIDIndex() As Integer, _
                              ByRef abShowNumberOfPairedPoints As Boolean, ByRef abShowZeroValuedPoints As Boolean, _
                              ByRef abShowZeroPairedPoints As Boolean, ByRef aclsVariographySet As clsVariographySet, _
                              ByRef aclsSADAConstants As clsSADAConstants)
        Dim lclsVariographyCutoff As clsVariographyCutoff
        Dim lbPermitted As Boolean
        Dim llRow As Integer
        Dim llDirection As Integer

        If aclsVariographySet Is Nothing Then Exit Sub
        lclsVariographyCutoff = aclsVariographySet.Item(alCutoffCounter)
        If lclsVariographyCutoff Is Nothing Then Exit Sub

        lbPermitted = mbThisFormIsPermittedToRespondToEvents
        mbThisFormIsPermittedToRespondToEvents = False

        If lclsVariographyCutoff.DirectionIndex >= 0 And lclsVariographyCutoff.DirectionIndex < cmbDirection.Items.Count Then
            cmbDirection.SelectedIndex = lclsVariographyCutoff.DirectionIndex
        End If

        ' FillInVariographyParameters skips missing values, so the numeric rows of both
        ' directions are blanked first and no value of another cutoff stays behind.
        For llDirection = 1 To 2
            For llRow = 2 To mclVariographyZBand
                grdVariographyParameters.Array.Value(llRow, llDirection) = ""
            Next llRow
        Next llDirection
        Call FillInVariographyParameters(lclsVariographyCutoff, aclsSADAConstants)
        grdVariographyParameters.RefreshGroups()

        Call FillInCorrelationModelParameters(lclsVariographyCutoff, alCorrelationModelStructureIDIndex, aclsSADAConstants)

        mbThisFormIsPermittedToRespondToEvents = lbPermitted
    End Sub

End Class
