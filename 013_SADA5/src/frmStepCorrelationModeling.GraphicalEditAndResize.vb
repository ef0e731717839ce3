' Toggles a shared edit tool for the correlation graph and keeps every step window matched to this
' form's bounds. The edit button flips the tool flag on gclsCanvasEvents and refreshes the main
' form's menus. When the tool turns on, it draws gray edit boxes for the current primary/secondary
' pair at cutoff glCutoffCounter. Resize and move events both pass this form's bounds to
' gclsStepForms.
Partial Public Class frmStepCorrelationModeling
    Inherits System.Windows.Forms.Form

    Private Sub cmdGraphicalEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGraphicalEdit.Click

        ' With either variable list empty, the click does nothing and the tool flag stays as it
        ' was.
        If Me.cmbSecondVariable.Items.Count = 0 Or Me.cmbFirstVariable.Items.Count = 0 Then Exit Sub

        'toggle the edit tool
        gclsCanvasEvents.CorrelationModelingEditToolIsActivated = Not gclsCanvasEvents.CorrelationModelingEditToolIsActivated

        ' Switching the tool off also ends any edit in progress, so both flags are clear before
        ' the menus refresh.
        If gclsCanvasEvents.CorrelationModelingEditToolIsActivated = False Then
            gclsCanvasEvents.CorrelationModelingEditingisInProgress = False
        End If

        gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

        If gclsCanvasEvents.CorrelationModelingEditToolIsActivated = True Then 'the user activated the edit tool
            ' The boxes sit at (0, nugget) and at the major and minor ranges at height nugget plus
            ' contribution; for example, nugget 0.2, contribution 0.5 and major range 100 give a
            ' box at (100, 0.7).
            With gcolVariographySets(Me.CurrentlySelectedPrimaryChemicalID, Me.CurrentlySelectedSecondaryChemicalID, "").Item(glCutoffCounter)
                'draw the edit boxes on the map (center first of all)
                TheGraph.DrawACorrelationEditBoxOverTheMap(0, .Nugget, Color.Gray)

                'First EOV Major Side eBox
                TheGraph.DrawACorrelationEditBoxOverTheMap(.CorrelationFirst.MajorRange, .Nugget + .CorrelationFirst.Contribution, Color.Gray)
                'First EOV Minor Side eBox
                TheGraph.DrawACorrelationEditBoxOverTheMap(.CorrelationFirst.MinorRange, .Nugget + .CorrelationFirst.Contribution, Color.Gray)

            End With
        Else 'reset
            ' Redrawing the graph wipes out the edit boxes.
            gfrmGraphicsViewer.RedrawTwoDPictureBoxForGraphs()
        End If
    End Sub
    Private Sub frmStepCorrelationModeling_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If gclsStepForms IsNot Nothing Then
            With Me
                gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(.Left, .Top, .Width, .Height)
            End With
        End If
    End Sub
    ''' <summary>
    ''' A move sends the same bounds as a resize; both do nothing while gclsStepForms is Nothing.
    ''' </summary>
    Private Sub ThisFormJustGotMovede(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        If gclsStepForms IsNot Nothing Then
            With Me
                gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(.Left, .Top, .Width, .Height)
            End With
        End If
    End Sub
End Class
