' Handles the main window's combo box selections and menu items, keeping the shared global state
' (gclsSelectionState, gclsDataQueryTools, gclsAnalysisTypes, gcolInformationSets) in step with
' what the user picks. Each menu's Popup handler forwards to its Click handler, so opening a menu
' runs the same action as clicking it. The combo handlers do nothing while
' gclsEventSupression.ControlledLoadOfSADAInterface is set, so the program can fill the combos
' without starting work. When the user makes a change, the handler writes the new selection into
' the shared state, refills the combos that depend on it, and then usually redraws through
' MasterGraphControl. The analysis type combo depends on a set order:
' FillInTheAnalysisTypeComboBox lists the allowed analyses first, and
' SetTheAnalysisTypeFromTheComboBox then finds the chosen analysis by matching the listed text
' against those names.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports DAO
Imports AxThreeD
Imports System.Web.HttpResponse
Imports System.Web.HttpServerUtility
Partial Friend Class frmTheMainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the human health table that CalculateRBGsMenu_Click creates; it is declared WithEvents
    ''' so the form can receive events raised by that object.
    ''' </summary>
    Private WithEvents mhHumanHealthTable As FSERAv5.HumanHealthTable

    ''' <summary>
    ''' Opening this menu runs the whole RBG calculation, exactly as a click on it would.
    ''' </summary>
    Public Sub CalculateRBGsMenu_Popup(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles CalculateRBGsMenu.Popup
        CalculateRBGsMenu_Click(eventSender, eventArgs)
    End Sub

    Public Sub CalculateRBGsMenu_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles CalculateRBGsMenu.Click

        ' A new table is created on every run and replaces the one from the previous run, so no
        ' results carry over between calculations.
        mhHumanHealthTable = New FSERAv5.HumanHealthTable
        ' The loaded report is handed to outside control before the risk module adds to
        ' gcolHTMLReports. The call after the module then refreshes the viewer from the changed
        ' collection, so the two calls must stay around the module call in this order.
        gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)
        modRiskFunctions.AccessToNewHumanHealthRiskModulePRGs(mhHumanHealthTable, gclsDataQueryTools.SADAFile, gclsRiskParameters.TargetRisk, gclsRiskParameters.TargetIndex, gclsDataQueryTools.MediaData, ChemicalID, gclsDataQueryTools.NumberOfContaminants, gclsDataQueryTools.NumberOfMediaContaminants, gclsDataQueryTools.MediaTypeContaminantArray, glAnalysisIndexes, gbContaminantIsRegisteredForCurrentAnalysis, gclsDataQueryTools.ContaminantIsIncluded, gcolHTMLReports, mclsSADAConstants)
        gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
    End Sub


    ''' <summary>
    ''' Empties the item lists of the six selection combos. Item lists only are cleared; the shared
    ''' selection state stays as it was.
    ''' </summary>
    Public Sub ClearOutMainFormControls()
        cmbAnalysisType.Items.Clear()
        cmbInterviewComboBox.Items.Clear()
        cmbMedia.Items.Clear()
        AnalyteComboBox.Items.Clear()
        LabelCombo.Items.Clear()
        cmbLayers.Items.Clear()
    End Sub

    Public Sub CloseMenu_Popup(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles CloseMenu.Popup
        CloseMenu_Click(eventSender, eventArgs)
    End Sub

    Private Sub cmbAnalysisType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbAnalysisType.SelectedIndexChanged
        ' The tooltip shows the full selected text, which the combo may cut off when it is narrow.
        ToolTip1.SetToolTip(cmbAnalysisType, cmbAnalysisType.Text)
        Dim liTempIndex As Integer

        ' During a controlled load the program sets the index itself, and the shared state is
        ' already correct, so nothing is rebuilt.
        If Not gclsEventSupression.ControlledLoadOfSADAInterface Then
            mlCurrentAnalysisTypeIndex = cmbAnalysisType.SelectedIndex

            ' Turns the combo position into an analysis number by matching names. A position alone
            ' would be wrong because some analyses are left out of the list.
            SetTheAnalysisTypeFromTheComboBox(gclsAnalysisTypes, cmbAnalysisType.SelectedIndex)

            'UPGRADE_WARNING: Couldn't resolve default property of object gclsSelectionState.AnalysisType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            gclsSelectionState.AnalysisType = gclsAnalysisTypes.SelectedAnalysis

            ' Rebuilds the contaminant names and inclusion flags for the new analysis. The
            ' contaminant count comes from the media type that is currently selected.
            BuildSetOfAnalytesForCurrentAnalysisAndMediatype(gclsDataQueryTools.SADAFile, gclsAnalysisTypes, gclsDataQueryTools.ContaminantNames, gclsDataQueryTools.CASNumbers, gbContaminantIsRegisteredForCurrentAnalysis, glAnalysisIndexes, gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId), gclsDataQueryTools.MediaTypeContaminantArray, gclsDataQueryTools.IncludeContaminantIfRegisteredForCurrentAnalysis, gclsDataQueryTools.ContaminantMayBeIncluded, gclsDataQueryTools.ContaminantIsIncluded, gclsDataQueryTools.MediaData, glTableIndexersCorrespondingToAlphabetizedNames, Me.AnalyteComboBox, gclsSelectionState, gclsDataQueryTools.ContaminantIsDeleted)
            'UPDATE THE LIST
            gclsSelectionState.ForceAContaminantSwitch = True
            ' ForceAContaminantSwitch is True only while the media combo refills and is reset
            ' after it. PreviouslySelectedAnalysis is updated later, so during the refill it still
            ' holds the old analysis and the refill code can compare old with new.
            FillMediaComboBox(cmbMedia, gclsDataQueryTools.MediaData, True, gclsSelectionState)

            gclsAnalysisTypes.PreviouslySelectedAnalysis = gclsAnalysisTypes.SelectedAnalysis
            'UPGRADE_WARNING: Couldn't resolve default property of object gclsSelectionState.AnalysisType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            gclsSelectionState.AnalysisType = gclsAnalysisTypes.SelectedAnalysis
            gclsSelectionState.ForceAContaminantSwitch = False
        End If
    End Sub
    ''' <summary>
    ''' Public and driven only by its arguments, so callers can rebuild the analyte set without the
    ''' analysis combo. It runs three steps in order. First, names and CAS numbers are read from the
    ''' table named after the selected analysis plus " Indexes"; for an analysis named X this is "X
    ''' Indexes". Second, the inclusion flags are recomputed from the registration matches of the
    ''' first step. Third, those flags are written to the currently-selected-contaminants table.
    ''' Each step uses the arrays filled by the step before it.
    ''' </summary>
    Public Sub BuildSetOfAnalytesForCurrentAnalysisAndMediatype(ByRef adaoSADAFile As DAO.Database, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef asContaminantNames() As String, ByRef asCasNumbers() As String, ByRef abContaminantIsMatchedUp() As Boolean, ByRef alContaminantMatchIndices() As Integer, ByRef alNumberOfMediaContaminants As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef abIncludeOnlyRegisteredContaminants As Boolean, ByRef abContaminantMayBeIncluded() As Boolean, ByRef abContaminantIsIncluded() As Boolean, ByRef aclsMediaData As clsMediaData, ByRef alTableIndexersCorrespondingToAlphabetizedNames() As Integer, ByRef acmbAnalyteComboBox As ComboBox, ByRef aclsSelectionState As clsSelectionState, ByRef abContaminantIsDeleted() As Boolean)
        'MOVED TO CREATE A MORE GENERALIZED INTERFACE FOR USE IN THE REPORTS MODULE WHERE SELECTION OF THE ANALYSIS TYPE COMBOBOX DOES NOT OCCUR
        Dim lNumber As Integer
        Dim bContaminantIsRegistered As Boolean
        Dim clsSADAConstants As New clsSADAConstants

        'Fill in the set of names of contaminants for the analysis type
        SetNamesAndCasNumbersForSelectedAnalysis(adaoSADAFile, aclsAnalysisTypes.Name(aclsAnalysisTypes.SelectedAnalysis) & " Indexes", asContaminantNames, asCasNumbers, abContaminantIsMatchedUp, alContaminantMatchIndices, bContaminantIsRegistered)

        'Retain information from the previous contaminants 
        SetContaminantIsIncludedArray(adaoSADAFile, abIncludeOnlyRegisteredContaminants, aclsAnalysisTypes.SelectedAnalysis, abContaminantIsMatchedUp, abContaminantMayBeIncluded, abContaminantIsIncluded, abContaminantIsDeleted, lNumber)

        'Fill Previously selected contaminants
        'UPDATEHUMAN - USE MAPITEMSELECTEDCONTAMINANTS TABLE TO UPDATE VALUES
        UpdateContaminantsCurrentlySelectedTable(adaoSADAFile, abContaminantIsIncluded)

    End Sub
    Private Sub cmbLayers_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbLayers.SelectedIndexChanged
        Dim clsSADAConstants As New clsSADAConstants
        Dim bDummy As Boolean, lNumberOfLayers As Integer
        Dim clsError As New clsErrorReport

        ' The tooltip is set even during a controlled load, so it always matches the text shown.
        ToolTip1.SetToolTip(cmbLayers, cmbLayers.Text)

        If Not gclsEventSupression.ControlledLoadOfSADAInterface Then

            ' Layer changes caused by a contaminant switch are skipped here, since the contaminant
            ' switch does its own redraw.
            If Not gclsEventSupression.SwitchingContaminants Then

                If gfrmGraphicsViewer.Visible = False Then gfrmGraphicsViewer.Show()

                ' Combo positions start at 0 and Z order starts at 1, so the first listed layer
                ' (index 0) becomes Z order 1.
                gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayerZOrder = cmbLayers.SelectedIndex + 1

                If gclsCanvasEvents.InEditUserModelMode Then

                    ' Only a user-defined model on a standard grid gets its node values refreshed
                    ' and replotted. Other models go straight to the frame update and redraw
                    ' below.
                    If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.IsStandardGrid Then
                        gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UserDefinedModel.UpdateNodeAttributeValues()
                        DevelopAUserDefinedModelPlot(gclsDataQueryTools, gclsDataQueryTools.ContaminantNames(ChemicalID), gfrmTheMainForm.StatusBar1, bDummy, clsError, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(glPictureContent)))
                    End If
                End If
                ' The flag is raised only for the polygon frame update, so code that reacts to
                ' polygon changes can tell that just the layer changed. It is cleared right after
                ' the update.
                gclsEventSupression.SwitchingLayersOnlySoNoPolygonEvent = True
                gclsStepForms.SetEmptyFileExtents.SetPolygonFrameValues(gcolLayerDesigns.CurrentLayerDesign, gbShowOnlyIncludedPolygons, gbUseOnlySelectedDataForInterpolation, gclsAnalysisTypes.SelectedAnalysis, gclsSelectionState.interview, gclsDataQueryTools.MediaData.MediaId, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gclsSelectionState.GUISelectedSampleChoice)
                gclsEventSupression.SwitchingLayersOnlySoNoPolygonEvent = False
                ' Cleared before the redraw, so MasterGraphControl does not redraw the true 3D
                ' view for a layer switch.
                gbReDrawTrueThreeD = False
                MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, True)
            End If
        End If
        'UPGRADE_NOTE: Object clsSADAConstants may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        clsSADAConstants = Nothing
    End Sub
    Private Sub cmbMedia_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMedia.SelectedIndexChanged
        Dim clsSADAConstants As New clsSADAConstants, liTempMediaTypeId As Integer, bDummy As Boolean, lPreviousMedia As Integer

        ToolTip1.SetToolTip(cmbMedia, cmbMedia.Text)
        If Not gclsEventSupression.ControlledLoadOfSADAInterface Then
            ' Turns the combo position into a media type id. The result becomes the new MediaId
            ' and also the selection state's media type.
            liTempMediaTypeId = MediaIdFromComboBoxIndex(cmbMedia, gclsDataQueryTools.MediaData, True)
            bDummy = False
            ' The current id must be saved as PreviouslySelectedMediaId before MediaId is
            ' overwritten on the next statement; otherwise the old value is lost.
            lPreviousMedia = gclsDataQueryTools.MediaData.MediaId
            'UPGRADE_WARNING: Couldn't resolve default property of object gclsDataQueryTools.MediaData.PreviouslySelectedMediaId. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            gclsDataQueryTools.MediaData.PreviouslySelectedMediaId = gclsDataQueryTools.MediaData.MediaId
            'UPGRADE_WARNING: Couldn't resolve default property of object gclsDataQueryTools.MediaData.MediaId. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            gclsDataQueryTools.MediaData.MediaId = liTempMediaTypeId
            'UPGRADE_WARNING: Couldn't resolve default property of object gclsSelectionState.MediaType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            gclsSelectionState.MediaType = liTempMediaTypeId

            ' SwitchingDataTypes stays True only while the analyte combo refills, so handlers
            ' fired by that refill can see that a media switch caused them.
            gclsEventSupression.SwitchingDataTypes = True

            ' The count of contaminants is looked up with the new MediaId set above, so the
            ' analyte list matches the newly chosen media.
            FillInTheAnalyteCombobox(gclsDataQueryTools.SADAFile, gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId), gclsDataQueryTools.ContaminantIsIncluded, gclsDataQueryTools.MediaTypeContaminantArray, gclsDataQueryTools.MediaData, gclsDataQueryTools.ContaminantNames, glTableIndexersCorrespondingToAlphabetizedNames, gfrmTheMainForm.AnalyteComboBox, True, True, gclsAnalysisTypes, gclsSelectionState)


            gclsEventSupression.SwitchingDataTypes = False
            'UPGRADE_WARNING: Couldn't resolve default property of object Screen.Cursor. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B1"'
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End If
    End Sub


    Public Sub ContaminantMangerMenu_Popup(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ContaminantMangerMenu.Popup
        ContaminantMangerMenu_Click(eventSender, eventArgs)

    End Sub

    ''' <summary>
    ''' Shows the inclusion form, then applies the user's edits by recomputing the inclusion flags
    ''' and refilling the analyte combo. The flags must be recomputed before the refill, because the
    ''' refill reads ContaminantIsIncluded.
    ''' </summary>
    Public Sub ContaminantMangerMenu_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ContaminantMangerMenu.Click

        Dim Local_Renamed As New clsSADAConstants, frmContaminantInclusionForm As New frmContaminantInclusionForm
        Dim lNumber As Integer

        frmContaminantInclusionForm.ShowTheForm(gclsDataQueryTools, gclsDataQueryTools.ContaminantNames, gfrmTheMainForm)
        'UPGRADE_NOTE: Object frmContaminantInclusionForm may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        frmContaminantInclusionForm = Nothing

        ' The registration flags passed here are those left by the last analysis rebuild; the
        ' flags this call sets decide what the analyte combo lists.
        SetContaminantIsIncludedArray(gclsDataQueryTools.SADAFile, gclsDataQueryTools.IncludeContaminantIfRegisteredForCurrentAnalysis, gclsAnalysisTypes.SelectedAnalysis, gbContaminantIsRegisteredForCurrentAnalysis, gclsDataQueryTools.ContaminantMayBeIncluded, gclsDataQueryTools.ContaminantIsIncluded, gclsDataQueryTools.ContaminantIsDeleted, lNumber)

        FillInTheAnalyteCombobox(gclsDataQueryTools.SADAFile, gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId), gclsDataQueryTools.ContaminantIsIncluded, gclsDataQueryTools.MediaTypeContaminantArray, gclsDataQueryTools.MediaData, gclsDataQueryTools.ContaminantNames, glTableIndexersCorrespondingToAlphabetizedNames, Me.AnalyteComboBox, True, True, gclsAnalysisTypes, gclsSelectionState)

        ' Refreshes which menus and toolbar buttons are enabled for the new contaminant set, then
        ' moves the step highlight back to step 1.
        ControlMenuAndToolBarPropertiesOfMainForm()

        'Update the step highlighting
        gfrmStepsWindow.AStepHasBeenClicked(1)

    End Sub

    Public Sub ContentsandIndexMenu_Popup(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ContentsandIndexMenu.Popup
        ContentsandIndexMenu_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Opens the help file at its table of contents.
    ''' </summary>
    Public Sub ContentsandIndexMenu_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ContentsandIndexMenu.Click
        ShowHelpFile(Me, "TOC")
    End Sub


    Public Sub CopyPolygonMenu_Popup(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles CopyPolygonMenu.Popup
        CopyPolygonMenu_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Copies the active polygon into gclsCopyOfPolygonStructure. If no polygon is active, nothing
    ''' is copied and the earlier copy is kept.
    ''' </summary>
    Public Sub CopyPolygonMenu_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles CopyPolygonMenu.Click
        'UPGRADE_WARNING: Couldn't resolve default property of object gclsActivePolygonStructure. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If Not gclsActivePolygonStructure Is Nothing Then
            'UPGRADE_WARNING: Couldn't resolve default property of object gclsActivePolygonStructure.Clone. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            gclsActivePolygonStructure.Clone(gclsCopyOfPolygonStructure)

        End If

    End Sub


    Public Sub DataRiskMenu_Popup(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles DataRiskMenu.Popup
        DataRiskMenu_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Both the Popup and the Click of this menu open the risk table.
    ''' </summary>
    Public Sub DataRiskMenu_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles DataRiskMenu.Click
        ShowARiskTable()
    End Sub


    ''' <summary>
    ''' Opening the exit menu runs the full exit routine.
    ''' </summary>
    Public Sub exitmenu_Popup(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ExitMenu.Popup
        exitmenu_Click(eventSender, eventArgs)
    End Sub


    Private Sub frmTheMainForm_Closing(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim Cancel As Short = eventArgs.Cancel
        ' A window closed by any route other than the Exit menu still goes through exitmenu_Click.
        ' Afterwards Cancel is set to False, so the close always goes ahead.
        If Not mbExitMenuClicked Then
            exitmenu_Click(ExitMenu, New System.EventArgs())
        Else
            'exit the application
        End If
        eventArgs.Cancel = False
    End Sub

    ''' <summary>
    ''' Opening or clicking the menu both show the information display.
    ''' </summary>
    Public Sub InformationMenu_Popup(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles InformationMenu.Popup
        ShowInformation()

    End Sub

    Public Sub InformationMenu_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles InformationMenu.Click
        ShowInformation()

    End Sub

    Private Sub LabelCombo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LabelCombo.SelectedIndexChanged
        Dim i As Integer, bCanceled As Boolean

        ToolTip1.SetToolTip(LabelCombo, LabelCombo.Text)

        If Not gclsEventSupression.ControlledLoadOfSADAInterface Then
            ' The label field name is stored in the query parameters, and glLabelFieldId gets the
            ' 1-based position; the first combo entry gives id 1.
            gclsDataQueryTools.QueryParameters.LabelField = LabelCombo.Text
            glLabelFieldId = gfrmTheMainForm.LabelCombo.SelectedIndex + 1


            ' "(None)" gets a freshly dimensioned label array with one empty entry for each index
            ' from 0 to NumberOfData, so no labels are drawn.
            If LabelCombo.Text = "(None)" Then
                ReDim gcolInformationSets.PrimaryInformationSet.StandardSampledData.Label(gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData)
            ElseIf LabelCombo.Text = "Plotted Value" Then
                For i = 1 To gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData
                    ' Each point with a plotted value gets that value as its label text. A point
                    ' whose value equals -1.0E+20 gets an empty label.
                    If gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.PointValues(i) <> -1.0E+20 Then
                        gcolInformationSets.PrimaryInformationSet.StandardSampledData.Label(i) = CStr(gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.PointValues(i))
                    Else
                        gcolInformationSets.PrimaryInformationSet.StandardSampledData.Label(i) = ""
                    End If
                Next i
            Else
                'Creates the labels array and queries the database for label data
                If gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia Then
                    ' The results gallery media are not queried for labels; they get an array of
                    ' empty entries.
                    ReDim gcolInformationSets.PrimaryInformationSet.StandardSampledData.Label(gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData)
                Else
                    ' Reads only the label column for the current contaminant into the label
                    ' array.
                    QueryTheDataForLabelsOnly(gclsDataQueryTools, ChemicalID, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Label, mclsSADAConstants, "", True, bCanceled)
                    ' A cancelled query ends the handler before the redraw, so the view keeps its
                    ' previous picture.
                    If bCanceled Then
                        Exit Sub
                    End If
                    gbReDrawTrueThreeD = False
                End If
            End If


            ' Line graphs do not show point labels, so there is no redraw for them. A contaminant
            ' switch in progress will do its own redraw.
            If Not IsALineGraph(glPictureContent) And Not gclsEventSupression.SwitchingContaminants Then
                MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' A DXF load only needs the menus and toolbar re-enabled to match the loaded state.
    ''' </summary>
    Public Sub LoadDXFMenu_Click()

        'START FILLING IN THE MAIN FORM OPTIONS
        gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

    End Sub


    Private Sub mCustomAnalysisViewer_SADAHTMLReportWasUpdated(ByRef alReportId As Integer)

    End Sub

    Private Sub mCustomScreenViewer_SADAHTMLReportWasUpdated(ByRef alReportId As Integer)

    End Sub


    ''' <summary>
    ''' Checks the analyses from 1 to Number, but only those that are set up, and takes the first
    ''' one whose name equals the combo text at alSelectedItem. For example, if analyses 1 to 3 are
    ''' set up and 2 was left out of the list, the combo reads [name 1, name 3], and position 1
    ''' selects analysis 3. If the index is out of range (such as -1 when nothing is selected) or no
    ''' name matches, SelectedAnalysis stays as it was.
    ''' </summary>
    Public Sub SetTheAnalysisTypeFromTheComboBox(ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alSelectedItem As Integer)

        Dim lCtr As Integer, lNewItemNumber As Integer

        For lCtr = 1 To aclsAnalysisTypes.Number
            If aclsAnalysisTypes.Setup(lCtr) Then
                ' The combo lists only the analyses that FillInTheAnalysisTypeComboBox found
                ' possible, so the entry is matched by its listed name, not by counting positions.
                If alSelectedItem >= 0 AndAlso alSelectedItem < cmbAnalysisType.Items.Count AndAlso CStr(cmbAnalysisType.Items(alSelectedItem)) = aclsAnalysisTypes.Name(lCtr) Then
                    aclsAnalysisTypes.SelectedAnalysis = lCtr
                    Exit For
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Lists each analysis that is set up and allowed by the current media, in number order. It
    ''' then selects the entry that matches the saved selection state, or the first entry when there
    ''' is no match.
    ''' </summary>
    Public Sub FillInTheAnalysisTypeComboBox(ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsMediaData As clsMediaData, ByRef aclsSelectionState As clsSelectionState)

        Dim lCtr As Integer, liItemCtr As Integer, bItemIsPossible As Boolean
        Dim clsSADAConstants As New clsSADAConstants, liNewItemNumber As Integer

        'Fill in the analysis type combobox with the setup analysis options
        cmbAnalysisType.Items.Clear()
        ' Counts the entries inserted so far, so each insert adds to the end and the order follows
        ' the analysis numbers.
        liItemCtr = 0
        For lCtr = 1 To aclsAnalysisTypes.Number
            bItemIsPossible = False
            If aclsAnalysisTypes.Setup(lCtr) Then
                bItemIsPossible = True
                ' Analysis 2 is dropped when no media are available for human health, and analysis
                ' 3 when none are available for ecological analysis.
                If lCtr = 2 Then If Not aclsMediaData.MediaAreAvailableForHumanHealth Then bItemIsPossible = False
                If lCtr = 3 Then If Not aclsMediaData.MediaAreAvailableForEcological Then bItemIsPossible = False
                If bItemIsPossible Then
                    cmbAnalysisType.Items.Insert(liItemCtr, aclsAnalysisTypes.Name(lCtr))
                    ' Remembers the position where the saved analysis was listed.
                    If aclsSelectionState.AnalysisType = lCtr Then
                        aclsAnalysisTypes.SelectedAnalysis = lCtr
                        liNewItemNumber = liItemCtr
                    End If
                    liItemCtr = liItemCtr + 1
                End If
            End If
        Next lCtr
        ' liNewItemNumber stays 0 in two cases: when the saved analysis was not listed, and when
        ' it is the first entry. Both cases select position 0 and then get the analysis back from
        ' the listed name. Setting SelectedIndex also raises SelectedIndexChanged, which rebuilds
        ' the analytes and media unless ControlledLoadOfSADAInterface is set.
        If liNewItemNumber = 0 Then
            cmbAnalysisType.SelectedIndex = 0
            SetTheAnalysisTypeFromTheComboBox(aclsAnalysisTypes, cmbAnalysisType.SelectedIndex)
            'UPGRADE_WARNING: Couldn't resolve default property of object gclsSelectionState.AnalysisType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            aclsSelectionState.AnalysisType = aclsAnalysisTypes.SelectedAnalysis
        Else
            ' For example, if the saved analysis 3 was listed second, position 1 is selected.
            ' Changing SelectedIndex raises the selection handler here as well.
            cmbAnalysisType.SelectedIndex = liNewItemNumber
        End If

    End Sub


    Private Sub mhHumanHealthTable_SADAHTMLReportWasUpdated(ByRef alReportId As Integer)

    End Sub

    Private Sub mhScenarioParameterEditor_SADAHTMLReportWasUpdated(ByRef alReportId As Integer)

    End Sub

    Private Sub mhToxicologicalEditor_SADAHTMLReportWasUpdated(ByRef alReportId As Integer)

    End Sub

    ''' <summary>
    ''' Opening this menu opens the screening statistics options, exactly as a click would.
    ''' </summary>
    Public Sub mnEcoScreeningStatistics_Popup(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnEcoScreeningStatistics.Popup
        mnEcoScreeningStatistics_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnEcoScreeningStatistics_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnEcoScreeningStatistics.Click
        Dim clsSADAConstants As New clsSADAConstants, bCanceled As Boolean

        ' The second argument is True when entry 6 of PrimaryDataColumn is not -1.
        UseScreeningStatisticsOptionsForm(gclsAnalysisTypes, gclsDataQueryTools.PrimaryDataColumn(6) <> -1, bCanceled, mclsSADAConstants)

        'UPGRADE_NOTE: Object clsSADAConstants may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        clsSADAConstants = Nothing

    End Sub

    ''' <summary>
    ''' Opening the benchmark screen menu runs its Click handler.
    ''' </summary>
    Public Sub mnuBenchmarkScreen_Popup(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuBenchmarkScreen.Popup
        mnuBenchmarkScreen_Click(eventSender, eventArgs)
    End Sub

End Class
