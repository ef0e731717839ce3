' Handles the main form's Save As, Save Workspace, scenario and toxicity parameter menus, the
' histogram toggle, and toolbar resizing. Save As closes the interim SADA database and copies its
' file to the chosen name. It then reopens the interim file and reopens the working, sample and
' current recordsets by the names it saved before closing. The human-health menus wrap an external
' editor between a report "prepare" call and an "update" call. The histogram toggle swaps the
' global picture type glPictureContent and stores the picture it replaced in
' glTypeOfPictureInHistogram, so a second toggle can restore it. Several Popup handlers simply
' forward to the matching Click handler.
Option Strict Off
Option Explicit On
Imports SADA5.frmTheMainForm
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports FSERAv5
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.STAThreadAttribute
Imports Microsoft.VisualBasic.Compatibility
Imports System
Partial Friend Class frmTheMainForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' bGo is read after HalfwayCheck and after BrowseDialogBox, so those calls report through it
    ''' whether to continue; a False from either ends the handler without saving.
    ''' </summary>
    Public Sub SaveAsMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SaveAsMenu.Click

        Dim sFilter, sSampleTableName, sNewSADAFileName, ssTableName, sCurrentTableName, sSaveas As String
        Dim i As Integer
        Dim bGo As Boolean

        GotoUsersDirectory()

        ' Err is cleared before the handler is armed, so a runtime error up to the Resume Next
        ' jumps to GoHere2. That path only restores the cursor and leaves the form caption as it
        ' was.
        VB.Err.Clear()

        On Error GoTo GoHere2

        'Is there any unsaved data?

        gfrmStepsWindow.HalfwayCheck(bGo)

        If bGo = False Then Exit Sub

        'If necessary, initialize the clean up of tables

        gfrmStepsWindow.HalfwayLoad(gclsDataQueryTools, ChemicalID, gcolVariographySets, gclsStepForms, _
                                    gclsSiteBoundaries, gclsPhotoToolProperties, gclsCrossValidationInformation, _
                                    gcolGeospatialParameters, gclsActiveGridDefinition, gclsEditableGridDefinition, _
                                    gclsNewSampleDesignParameters, gclsSelectionState, gcolLayerDesigns, _
                                    gclsRemedialDesign, gclsEcologicalRiskParameters, _
                                    gdEcologicalDoseCriteria(ChemicalID), gclsDataQueryTools.LogTransformed(ChemicalID), _
                                    gbUseOnlySelectedDataForInterpolation, gbAnalysisBasedDecisionFramework, _
                                    glCutoffCounter, gclsCrossValidationInformation, _
                                    gcolLayerDesigns.CurrentLayerDesign.Layers, _
                                    gclsDataQueryTools.MediaType(ChemicalID), _
                                    gclsStoredModelResults, _
                                    glCorrelationModelStructureIDIndex, _
                                    gclsElevationGridSpecs, _
                                    glComboIndexToStoredResultChemicalID, _
                                    gclsPictureProperties)

        ' bGo is not passed to HalfwayLoad, so it is still True from the check above and this
        ' branch runs whenever that check passed.
        If bGo Then

            sFilter = "SADA File (.sda)|*.sda"

            ' Current state is written into the open SADA database first, so the file copied below
            ' holds it.
            UpdateSADAFile(gclsDataQueryTools.SADAFile, gfrmTheMainForm.StatusBar1, 1)

            ' sSaveas receives the chosen path. Cancelling sets bGo False, and the Else branch
            ' exits without touching the database.
            BrowseDialogBox(mclsSADAConstants.SaveAsDialogueBox, "*.sda", sSaveas, sFilter, bGo, mclsSADAConstants)

            If bGo Then
                'Extract the path and file name only.
                sNewSADAFileName = sSaveas

                ' The current directory after the dialog becomes the user's directory, and its
                ' first character is kept as the drive, e.g. "C:\Data" gives "C".
                gsUsersDirectory = CurDir()
                gsUsersDrive = VB.Left(gsUsersDirectory, 1)
            Else
                Exit Sub
            End If

            ' bGo is reused here as a "no dot found" flag. Any dot anywhere in the full path
            ' counts, so "C:\Data\site" becomes "C:\Data\site.sda" but "C:\my.dir\site" is left
            ' unchanged.
            bGo = True

            'If there is no dot in the filename then add an SDA extension
            For i = 1 To Len(sNewSADAFileName)
                If Mid(sNewSADAFileName, i, 1) = "." Then
                    bGo = False
                    Exit For
                End If
            Next

            'if there is no extension in the string, then put one in
            If bGo = True Then sNewSADAFileName = sNewSADAFileName & ".sda"
            'The next two lines are needed before the save because the program may blow up
            'after this because the FSESRA.INI file may not be where it says is is, see below

            On Error Resume Next
            ' Each recordset's table name is recorded, or an empty string if it is not open. This
            ' lets the same tables be reopened after the database is closed for the copy.
            If WorkingTable Is Nothing Then
                ssTableName = ""
            Else
                ssTableName = WorkingTable.Name
            End If
            If SampleTable Is Nothing Then
                sSampleTableName = ""
            Else
                sSampleTableName = SampleTable.Name
            End If

            If CurrentTable Is Nothing Then
                sCurrentTableName = ""
            Else
                sCurrentTableName = CurrentTable.Name
            End If

            ' The database is closed and every recordset reference is dropped before FileCopy, so
            ' this program holds nothing open on the interim file while it is copied.
            gclsDataQueryTools.SADAFile.Close()

            WorkingTable = Nothing
            SampleTable = Nothing
            CurrentTable = Nothing
            CurrentRecordSet = Nothing
            gclsDataQueryTools.SADAFile = Nothing

            ' Clearing Err here means the test after FileCopy reflects only the copy's outcome.
            VB.Err.Clear()

            ' The copy goes from the interim file to the new name. TheSADAFileName changes only
            ' when the copy succeeds; on failure the error text is shown and the old name is kept.
            FileCopy(gsIterimSadaFileName, sNewSADAFileName)

            If VB.Err.Number = 0 Then
                TheSADAFileName = sNewSADAFileName
            Else
                VB.MsgBox(VB.Err.Description, VB.MsgBoxStyle.Exclamation)
            End If

            ' The interim file, not the new copy, is reopened, so later edits keep going to the
            ' interim file until the next save copies it again.
            gclsDataQueryTools.SADAFile = WorkingSpace.OpenDatabase(gsIterimSadaFileName)

            SetPreviousWorkspaceNames(gdbSADAINIFile)

            GetPreviousWorkspaceNames(gdbSADAINIFile)

            ' Each recordset is reopened only if it was open before, and "TableIndexer" is set as
            ' its active index again. Under Resume Next, an error while reopening does not stop
            ' the handler.
            If ssTableName <> "" Then
                WorkingTable = gclsDataQueryTools.SADAFile.OpenRecordset(ssTableName)
                WorkingTable.Index = "TableIndexer"
            End If
            If sSampleTableName <> "" Then
                SampleTable = gclsDataQueryTools.SADAFile.OpenRecordset(sSampleTableName)
                SampleTable.Index = "TableIndexer"
            End If
            If sCurrentTableName <> "" Then
                CurrentTable = gclsDataQueryTools.SADAFile.OpenRecordset(sCurrentTableName)
                CurrentTable.Index = "TableIndexer"
            End If

            GetPreviousWorkspaceNames(gdbSADAINIFile)

        End If

        ' The caption shows TheSADAFileName, which is the new name only when the copy succeeded.
        Me.Text = "SADA (" & TheSADAFileName & ")"
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

' Reached only from errors raised before the Resume Next, so just the cursor is reset here.
GoHere2:

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Opening this menu runs the full Save Workspace action.
    ''' </summary>
    Public Sub SaveWorkspace_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SaveWorkspace.Popup
        SaveWorkspace_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' The go-ahead flag here is the global gbGoAhead rather than a local. The value LoadTheForm
    ''' puts into bDummy is never read. Workspace names are written to and read back from the INI
    ''' database before SaveTheWorkspace runs.
    ''' </summary>
    Public Sub SaveWorkspace_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SaveWorkspace.Click

        gfrmStepsWindow.HalfwayCheck(gbGoAhead)

        If gbGoAhead = False Then Exit Sub

        'Is there any unsaved data?
        Dim bDummy As Boolean
        gfrmStepsWindow.LoadTheForm(gclsDataQueryTools, gclsCrossValidationInformation, _
                                    gcolLayerDesigns.CurrentLayerDesign.Layers, _
                                    gclsSelectionState, glPictureContent, gclsSignTestParameters, _
                                    gclsWilcoxonRankSumTestParameters, gcolLayerDesigns, gclsStepForms, _
                                    gbShowOnlyIncludedPolygons, gclsSiteBoundaries, ChemicalID, _
                                    gcolVariographySets, gclsPhotoToolProperties, gclsCrossValidationInformation, _
                                    gcolGeospatialParameters, gclsActiveGridDefinition, gclsEditableGridDefinition, _
                                    gclsNewSampleDesignParameters, gclsRemedialDesign, _
                                    gclsEcologicalRiskParameters, gdEcologicalDoseCriteria(ChemicalID), _
                                    gclsDataQueryTools.LogTransformed(ChemicalID), _
                                    gbUseOnlySelectedDataForInterpolation, gbAnalysisBasedDecisionFramework, _
                                    gclsDataQueryTools.ContaminantNames(ChemicalID), glCutoffCounter, _
                                    gclsStoredModelResults, gclsRiskParameters, ghRiskScenarios, glAnalysisIndexes, _
                                    gbContaminantIsRegisteredForCurrentAnalysis, gdRiskMultiplier, _
                                    gclsAnalysisTypes, gclsResult, _
                                    bDummy, _
                                    glCorrelationModelStructureIDIndex, _
                                    gclsDataQueryTools.MediaType, _
                                    gclsElevationGridSpecs, _
                                    glComboIndexToStoredResultChemicalID, _
                                    gclsDataQueryTools.ContaminantNames, _
                                    gclsPictureProperties)

        SetPreviousWorkspaceNames(gdbSADAINIFile)
        GetPreviousWorkspaceNames(gdbSADAINIFile)

        SaveTheWorkspace()

    End Sub

    ''' <summary>
    ''' Opening this menu runs the scenario parameter editor directly.
    ''' </summary>
    Public Sub ScenarioParametersMenu_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ScenarioParametersMenu.Popup
        ScenarioParametersMenu_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' The report is handed to outside control before the human-health exposure parameters are
    ''' edited against the SADA database and the current report. It is refreshed afterwards so it
    ''' picks up what the editor changed.
    ''' </summary>
    Public Sub ScenarioParametersMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ScenarioParametersMenu.Click

        Dim oHealth As New FSERAv5.HumanHealth

        mhScenarioParameterEditor = New FSERAv5.ScenarioParameterEditor

        gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)

        With gclsDataQueryTools
            oHealth.SetHumanHealthExposureParameters(.SADAFile, _
                                                     gclsDataQueryTools.MediaData.MediaId, _
                                                     gcolHTMLReports.CurrentReportDirectory, _
                                                     gcolHTMLReports.CurrentWorkingReportName)
        End With

        oHealth = Nothing

        gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)

    End Sub

    ''' <summary>
    ''' Shows the data screening table.
    ''' </summary>
    Public Sub ScreenMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ScreenMenu.Click

        ShowDataScreenTable()

    End Sub

    Public Sub ShowHistogramMenu_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ShowHistogramMenu.Popup
        ShowHistogramMenu_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Three cases are handled. From any other picture, the histogram is shown and the current
    ''' picture is remembered. From a CDF, the matching histogram is shown. From a histogram, the
    ''' remembered picture is restored. Each case updates menus and toolbars before
    ''' MasterGraphControl redraws.
    ''' </summary>
    Public Sub ShowHistogramMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ShowHistogramMenu.Click

        Dim clsSADAConstants As New clsSADAConstants


        ' Data-view maps and GridMap switch to the data histogram, and every other picture
        ' switches to the model-result histogram. For example, a GridMap becomes HistogramPlot,
        ' and GridMap is saved for the return trip.
        If IsAHistogramPlot(glPictureContent) = False And IsACDFPicture(glPictureContent) = False Then
            glTypeOfPictureInHistogram = glPictureContent
            ShowHistogramMenu.Checked = True
            Me.mnuShowCDF.Checked = False

            If IsaDataViewMap(glPictureContent, gclsNewSampleDesignParameters.NewSampleDesignID) = True _
            Or glPictureContent = clsPictureTypes.GridMap Then
                glPictureContent = clsPictureTypes.HistogramPlot
            Else
                glPictureContent = clsPictureTypes.HistogramOfModelResults
            End If

            Call ControlMenuAndToolBarPropertiesOfMainForm()
            gbReDrawTrueThreeD = False 'ONLY CURRENTLY NEEDED FOR TRUE 3D ARRAY
            With gfrmGraphicsViewer

                MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, .GraphicsPicturebox, .mTwoDViewerBitmap, _
                                   .mTwoDViewerGraphics, .pbxDefaultViewLegendBox, .mDefaultLegendGraphics, _
                                   .mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, True)

            End With

        Else

            ' glTypeOfPictureInHistogram is left untouched here, so turning the histogram off
            ' later returns to the map that was showing before the CDF.
            If IsACDFPicture(glPictureContent) = True Then

                ShowHistogramMenu.Checked = True
                Me.mnuShowCDF.Checked = False

                If glPictureContent = clsPictureTypes.CDFPictureForData Then
                    glPictureContent = clsPictureTypes.HistogramPlot
                End If

                If glPictureContent = clsPictureTypes.CDFPictureForModeledValues Then
                    glPictureContent = clsPictureTypes.HistogramOfModelResults
                End If

                Call ControlMenuAndToolBarPropertiesOfMainForm()
                gbReDrawTrueThreeD = False 'ONLY CURRENTLY NEEDED FOR TRUE 3D ARRAY
                With gfrmGraphicsViewer

                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, .GraphicsPicturebox, .mTwoDViewerBitmap, _
                                       .mTwoDViewerGraphics, .pbxDefaultViewLegendBox, .mDefaultLegendGraphics, _
                                       .mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, True)

                End With

                Exit Sub

            End If

            ' Unchecking restores the picture stored when the histogram was first turned on.
            If IsAHistogramPlot(glPictureContent) = True Then
                ShowHistogramMenu.Checked = False
                glPictureContent = glTypeOfPictureInHistogram
                Call ControlMenuAndToolBarPropertiesOfMainForm()
                gbReDrawTrueThreeD = False 'ONLY CURRENTLY NEEDED FOR TRUE 3D ARRAY
                With gfrmGraphicsViewer

                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, .GraphicsPicturebox, .mTwoDViewerBitmap, _
                                       .mTwoDViewerGraphics, .pbxDefaultViewLegendBox, .mDefaultLegendGraphics, _
                                       .mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, True)

                End With
                Exit Sub

            End If
        End If

        ' Only the first branch reaches this line; the other two exit after their redraw.
        clsSADAConstants = Nothing


    End Sub

    Public Sub SetupPolygonalViewState()

        Dim oError As New clsErrorReport
        Dim lCount As Integer

    End Sub

    ''' <summary>
    ''' Opening this menu runs the toxicological link action.
    ''' </summary>
    Public Sub ToxicologicalLinkMenu_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToxicologicalLinkMenu.Popup
        ToxicologicalLinkMenu_Click(eventSender, eventArgs)
    End Sub

    Public Sub ToxicologicalParametersMenu_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToxicologicalParametersMenu.Popup
        ToxicologicalParametersMenu_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' This uses the same prepare, edit and update sequence as the scenario menu, but edits
    ''' toxicity values for the contaminant selected by ChemicalID.
    ''' </summary>
    Public Sub ToxicologicalParametersMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToxicologicalParametersMenu.Click
        Dim oHealth As New FSERAv5.HumanHealth

        gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)

        With gclsDataQueryTools
            oHealth.SetHumanHealthContaminantToxicity(.SADAFile, _
                                                      gclsDataQueryTools.ContaminantNames(ChemicalID), _
                                                      gcolHTMLReports.CurrentReportDirectory, _
                                                      gcolHTMLReports.CurrentWorkingReportName)
        End With

        gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)

    End Sub

    ''' <summary>
    ''' The three toolbars are stretched to the form's client width on every resize.
    ''' </summary>
    Private Sub frmTheMainForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ToolBarNate.Width = Me.ClientSize.Width
        ToolBar1.Width = Me.ClientSize.Width
        ToolBar2.Width = Me.ClientSize.Width
    End Sub
End Class 'frmTheMainForm
