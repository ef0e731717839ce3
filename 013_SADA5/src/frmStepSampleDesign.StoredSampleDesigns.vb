' Manages the named sample designs stored in the SADA database file and redraws the hot spot
' search ellipse. Saving asks for a name and refuses "(none)". If the name is already taken, the
' old design is deleted only after the user agrees to overwrite it. The current design parameters
' are then added, and the combo box is rebuilt with the new name selected. Deleting removes the
' chosen design and rebuilds the list. "(none)" is the combo box entry shown when the store is
' empty, so save and delete both treat that name as reserved.
Option Strict Off
Option Explicit On
Imports SADA5.modMain
Imports SADA5.modDialogs
Imports SADA5.modFSMacros
Imports DAO
Partial Public Class frmStepSampleDesign
	Inherits System.Windows.Forms.Form
	
    Private Sub cmdSaveResultAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveResultAs.Click
        Dim lnameCancelled As Boolean
        Dim lerrcurErrorReport As clsErrorReport
        Dim lfrmNewNamer As frmNewName
        Dim lsNewName As String
        ' A design can only be saved when the graphics window is showing a new sample map, which
        ' means there is a fresh design to store.
        If glPictureContent <> clsPictureTypes.NewSampleMap Then
            MsgBox("You must first have a new sample design available in the graphics window.")
            Exit Sub
        End If
        lerrcurErrorReport = New clsErrorReport
        lfrmNewNamer = New frmNewName
        ' ShowTheForm returns the chosen name and the cancel flag through its arguments.
        lfrmNewNamer.ShowTheForm(lsNewName, lnameCancelled)
        'test the name to be sure it is acceptable
        If lnameCancelled Then Exit Sub
        ' "(none)" fills the empty list, so a design saved under that name would look like an
        ' empty store and could never be deleted.
        If StrComp(lsNewName, "(none)") = 0 Then
            MsgBox("You are not allowed to use the name (none).")
            Exit Sub
        End If
        'if a design of this name exists, delete it.
        If gclsNewSampleDesignParameters.StoredSampleDesigns.NameExists(lsNewName) Then
            If MsgBox("A sample design with this name already exists. Would you like to overwrite?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            ' The existing design is removed before the add, so the name ends up holding only the
            ' new design.
            gclsNewSampleDesignParameters.StoredSampleDesigns.Remove(lsNewName, gclsDataQueryTools.SADAFile)
        End If
        'save the result AS.
        gclsNewSampleDesignParameters.StoredSampleDesigns.AddFromScratch(gclsNewSampleDesignParameters, lsNewName, gclsDataQueryTools.SADAFile, lerrcurErrorReport)

        ' The list is rebuilt, with the saved name selected, only when AddFromScratch reported no
        ' errors.
        If Not lerrcurErrorReport.ThereAreErrors Then PopulateStoredSampleDesignsComboBox(gclsDataQueryTools.SADAFile, gclsNewSampleDesignParameters.StoredSampleDesigns, lsNewName)
    End Sub

    Sub PopulateStoredSampleDesignsComboBox(ByRef adbSADAFile As Database, ByRef acolStoredSampleDesigns As colStoredSampleDesigns, Optional ByRef asSelectedDesignName As String = "")
        Dim lsDesignNames() As String
        Dim lsAllDesignNames() As String
        Dim lcurStoredSampleDesign As clsStoredSampleDesign
        Dim liDesignIndex As Integer
        acolStoredSampleDesigns.ReturnAllNamesInCollection(lsAllDesignNames)
        cmbStoredDesigns.Items.Clear()
        If Not lsAllDesignNames Is Nothing Then
            SimpleAlphabetizeRoutine(adbSADAFile, lsAllDesignNames, lsDesignNames)

            ' The loop starts at index 1, so element 0 of the sorted array is never added to the
            ' box.
            For liDesignIndex = 1 To lsDesignNames.GetUpperBound(0)
                cmbStoredDesigns.Items.Add(lsDesignNames(liDesignIndex))
            Next liDesignIndex
        Else
            cmbStoredDesigns.Items.Add("(none)")
        End If
        ' When the requested name is not in the list, the first item is selected. This covers the
        ' default empty string, and for an empty store it selects "(none)".
        If cmbStoredDesigns.Items.Contains(asSelectedDesignName) Then
            cmbStoredDesigns.Text = asSelectedDesignName
        Else
            cmbStoredDesigns.SelectedIndex = 0
        End If
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Dim lsDesignToDelete As String
        'make sure the box isn't empty.
        lsDesignToDelete = cmbStoredDesigns.Items(cmbStoredDesigns.SelectedIndex)
        ' Selecting "(none)" means there are no stored designs, so there is nothing to delete.
        If StrComp(lsDesignToDelete, "(none)") = 0 Then Exit Sub
        'make sure you want to delete the box.
        If MsgBox("Are you sure you want to delete the design " & lsDesignToDelete & "?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        gclsNewSampleDesignParameters.StoredSampleDesigns.Remove(lsDesignToDelete, gclsDataQueryTools.SADAFile)
        ' No name is passed here, so the first remaining design, or "(none)", becomes the
        ' selection.
        PopulateStoredSampleDesignsComboBox(gclsDataQueryTools.SADAFile, gclsNewSampleDesignParameters.StoredSampleDesigns)
        MsgBox(lsDesignToDelete & " has been deleted.")
    End Sub

    Private Sub cmdShowStoredResult_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShowStoredResult.Click
        Dim lerrcurErrorReport As clsErrorReport

        gfrmStepsWindow.ShowResultsNow(lerrcurErrorReport)

    End Sub

    Private Sub cmdRefreshEllipse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRefreshEllipse.Click
        RefreshHotSpotSearchEllipse(gclsSelectionState, mclsElipGrid)
    End Sub

    Sub RefreshHotSpotSearchEllipse(ByRef aclsSelectionState As clsSelectionState, ByRef aclsElipGrid As clsElipGrid)
        'take the existing page variables and update the ellipse parameters class.
        Dim lbDataIsReasonable As Boolean

        Call ProcessTwoDEllipgridParameters()

        CheckHotSpotEllipseFeatures(lbDataIsReasonable, gclsSelectionState.GUISelectedSampleChoice, mclsSADAConstants)

        ' The ellipse is loaded and drawn only when the check passes, so unreasonable page values
        ' leave the picture box unchanged.
        If lbDataIsReasonable Then
            HalfwayLoadTwoDEllipgridParameters(aclsElipGrid, -999)
            DrawElipse(aclsElipGrid, pbxElipse)
        End If

    End Sub

End Class
