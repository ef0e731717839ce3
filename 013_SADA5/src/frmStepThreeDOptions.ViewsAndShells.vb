' Handles the view, shell, grid and clipping controls of the Step Three options form. Check box
' and option button handlers write into the 3D view objects, and several of them redraw through
' mvarCView3D.getSee3D.v5doUpdatePlot. The shell min/max text boxes and shell-count combo boxes
' are filled from the shell option objects exposed by cview3d, and the getters fall back to those
' objects when the text is not numeric. Views are saved, loaded, imported, exported and deleted
' either as .s3d files or as named database records, chosen at each click by
' cview3d.currentSaveViewMode. File names come from strGetFileNameUseCommonDialog, which reports
' both Cancel and dialog errors through its ByRef cancel flag.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class frmStepThreeDOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mirrors this form's bounds onto the other step windows. The guard skips resizes that happen
    ''' while gclsStepForms is still Nothing. The broadcast targets all step windows and so may move
    ''' or resize this form as well, which is why the captured values are written back afterwards.
    ''' </summary>
    Private Sub ThisFormJustGotResized(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'Make all the other Step forms have the same size and position...
        Dim iMyTop As Integer
        Dim iMyLeft As Integer
        Dim iMyWidth As Integer
        Dim iMyHeight As Integer
        If gclsStepForms Is Nothing Then Exit Sub
        ' Captured before the broadcast, because the broadcast may change Me's own bounds.
        iMyLeft = Me.Left : iMyTop = Me.Top : iMyWidth = Me.Width : iMyHeight = Me.Height
        gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(iMyLeft, iMyTop, iMyWidth, iMyHeight)
        'Restore the size and location to be the same as before.  This is cludgey, but works...
        Me.Height = iMyHeight : Me.Width = iMyWidth : Me.Top = iMyTop : Me.Left = iMyLeft
    End Sub

    ''' <summary>
    ''' WithEvents lets this form handle events raised by these view objects. Redraws in this file
    ''' go through mvarCView3D, while option and view data are read and written through cview3d.
    ''' </summary>
    Private WithEvents mvarCView3D As ThreeD.CView3D
    Private WithEvents mvarCView3DofView As ThreeD.CView3D



    Private WithEvents tabViews As System.Windows.Forms.TabPage

    ''' <summary>
    ''' Gives callers outside the form the tabHinges page.
    ''' </summary>
    Friend Function getTabWithChairCutStuff() As TabPage
        getTabWithChairCutStuff = tabHinges
    End Function

    Private Sub chkClipping_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkClipping.CheckStateChanged
        ' chkClipping is a control array, so GetIndex maps the sender to its position and
        ' clipPlaneFromIndex turns that position into a clip plane. Only Checked enables the
        ' plane, so an indeterminate state disables it. No redraw happens here.
        Dim Index As Short = chkClipping.GetIndex(eventSender)
        cview3d.clipPlaneInfo.setClipPlaneEnabled(clipPlaneFromIndex(Index), (chkClipping(Index).CheckState = System.Windows.Forms.CheckState.Checked))
    End Sub

    Private Sub chkDraw2dValueGrid_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDraw2dValueGrid.CheckStateChanged
        ' The flag lets code that sets this check box itself suppress the handler, so the
        ' programmatic change is not written back to the grid.
        If mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore Then Exit Sub
        Dim cur2dValGrid As ThreeD.CValueGrid2D
        cur2dValGrid = getCurrentlySelectedValue2DGrid()
        ' With no grid selected, nothing is changed and no redraw happens.
        If cur2dValGrid Is Nothing Then Exit Sub
        With cur2dValGrid
            .setIsVisible(chkDraw2dValueGrid.CheckState = System.Windows.Forms.CheckState.Checked)
        End With
        mvarCView3D.getSee3D.v5doUpdatePlot()
    End Sub

    Private Sub chkDrawElevationGrid_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDrawElevationGrid.CheckStateChanged
        ' Same guard and flow as the 2D value grid handler, applied to the selected elevation
        ' grid.
        If mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore Then Exit Sub
        Dim curElevationGrid As ThreeD.CElevationGrid
        curElevationGrid = getCurrentlySelectedElevationGrid()
        If curElevationGrid Is Nothing Then Exit Sub
        With curElevationGrid
            .setIsVisible(chkDrawElevationGrid.CheckState = System.Windows.Forms.CheckState.Checked)
        End With
        mvarCView3D.getSee3D.v5doUpdatePlot()
    End Sub

    Public Sub disablePointRangeTextBoxes()
        txtPointRange_AtLeast.Enabled = False
        txtPointRange_AtMost.Enabled = False
        txtPointRange_Between(0).Enabled = False
        txtPointRange_Between(1).Enabled = False
    End Sub
    ''' <summary>
    ''' A non-numeric entry, such as a blank or "abc", is first replaced from the matching shell
    ''' options object and then parsed. For example, text "abc" with a stored minValue of 0.5 leaves
    ''' the box showing 0.5 and returns 0.5. The ByRef index is only read.
    ''' </summary>
    Public Function getShellMin(ByRef enmIndexMultipleShellOptions As enmIndexMultipleShellOptions) As Double
        If Not IsNumeric(txtShells_Min(enmIndexMultipleShellOptions).Text) Then
            loadShellMinValueIntoTextBox(enmIndexMultipleShellOptions)
            getShellMin = CDbl(txtShells_Min(enmIndexMultipleShellOptions).Text)
        Else
            getShellMin = CDbl(txtShells_Min(enmIndexMultipleShellOptions).Text)
        End If
    End Function
    ''' <summary>
    ''' Max counterpart of getShellMin, refilling from the options' maxValue when the text is not
    ''' numeric.
    ''' </summary>
    Public Function getShellMax(ByRef enmIndexMultipleShellOptions As enmIndexMultipleShellOptions) As Double
        If Not IsNumeric(txtShells_Max(enmIndexMultipleShellOptions).Text) Then
            loadShellMaxValueIntoTextBox(enmIndexMultipleShellOptions)
            getShellMax = CDbl(txtShells_Max(enmIndexMultipleShellOptions).Text)
        Else
            getShellMax = CDbl(txtShells_Max(enmIndexMultipleShellOptions).Text)
        End If
    End Function
    Public Function getShellMax_SingleIsosurfaceIntersectionWithBoundary() As Double
        ' Falls back to the single-isosurface boundary options' maxValue, and writes it into the
        ' box so the box and the returned value agree.
        If Not IsNumeric(txtSingleIsosurface_MaxLevelForBoundary.Text) Then
            txtSingleIsosurface_MaxLevelForBoundary.Text = cview3d.cShellOptions_ForSingleIsoSurfaceIntersectionWithBoundary.maxValue
            getShellMax_SingleIsosurfaceIntersectionWithBoundary = CDbl(txtSingleIsosurface_MaxLevelForBoundary.Text)
        Else
            getShellMax_SingleIsosurfaceIntersectionWithBoundary = CDbl(txtSingleIsosurface_MaxLevelForBoundary.Text)
        End If
    End Function
    ''' <summary>
    ''' The combo items are "1".."maximum" in order, so a zero-based index plus one is the count:
    ''' index 2 holds "3" and returns 3. With no selection, SelectedIndex is -1 and this returns 0.
    ''' </summary>
    Public Function getCurrentSelectedNumberShells_MultipleShells(ByRef enmIndexMultipleShellOptions As enmIndexMultipleShellOptions) As Integer
        getCurrentSelectedNumberShells_MultipleShells = cmbNumberShells(enmIndexMultipleShellOptions).SelectedIndex + 1
    End Function
    Public Function getCurrentSelectedNumberShells_SingleIsosurfaceBoundaryIntersection() As Integer
        getCurrentSelectedNumberShells_SingleIsosurfaceBoundaryIntersection = cmb_SingleIsosurface_NumberLevelsForBoundary.SelectedIndex + 1
    End Function

    ''' <summary>
    ''' Only the two known shell option kinds are handled. When the matching options object is
    ''' Nothing, the empty branch leaves the text box as it was. The Double-to-Text assignment
    ''' relies on Option Strict Off conversion.
    ''' </summary>
    Public Sub loadShellMinValueIntoTextBox(ByRef enmIndexMultipleShellOptions As enmIndexMultipleShellOptions)
        If enmIndexMultipleShellOptions = enmIndexMultipleShellOptions.MultipleIsosurfaceShells Then
            If cview3d.cShellOptions_MultipleShells Is Nothing Then
            Else
                txtShells_Min(enmIndexMultipleShellOptions).Text = cview3d.cShellOptions_MultipleShells.minValue
            End If
        ElseIf enmIndexMultipleShellOptions = enmIndexMultipleShellOptions.BorderShells Then
            If cview3d.cShellOptions_BorderShellLevels Is Nothing Then
            Else
                txtShells_Min(enmIndexMultipleShellOptions).Text = cview3d.cShellOptions_BorderShellLevels.minValue
            End If
        End If

    End Sub
    ''' <summary>
    ''' Max counterpart of loadShellMinValueIntoTextBox, with the same Nothing handling.
    ''' </summary>
    Public Sub loadShellMaxValueIntoTextBox(ByRef enmIndexMultipleShellOptions As enmIndexMultipleShellOptions)
        If enmIndexMultipleShellOptions = enmIndexMultipleShellOptions.MultipleIsosurfaceShells Then
            If cview3d.cShellOptions_MultipleShells Is Nothing Then
            Else
                txtShells_Max(enmIndexMultipleShellOptions).Text = cview3d.cShellOptions_MultipleShells.maxValue
            End If
        ElseIf enmIndexMultipleShellOptions = enmIndexMultipleShellOptions.BorderShells Then
            If cview3d.cShellOptions_BorderShellLevels Is Nothing Then
            Else
                txtShells_Max(enmIndexMultipleShellOptions).Text = cview3d.cShellOptions_BorderShellLevels.maxValue
            End If
        End If
    End Sub

    Private Sub chkUseHingeCut_Click()

    End Sub

    Private Sub chkViewsUpdateAutomatically_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkViewsUpdateAutomatically.CheckStateChanged
        ' CheckState 1 is Checked, so an indeterminate box (2) stores False.
        mvarviews_UpdateviewAutomatically = CBool(chkViewsUpdateAutomatically.CheckState = 1)
    End Sub

    Private Sub cmbPointSize_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPointSize.TextChanged

    End Sub

    Private Sub cmbPointSize_Scroll()

    End Sub

    ''' <summary>
    ''' showOpenNotSave is False, so a Save dialog is shown. The currently selected view is then
    ''' written to the chosen .s3d file.
    ''' </summary>
    Private Sub cmd_ExportViewToFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ExportViewToFile.Click
        Dim bUserCanceled As Boolean
        Dim filename As String : Dim cvs As ThreeD.CViewSaver
        getViewFileFromDialogBox(False, filename, bUserCanceled)
        If bUserCanceled Then Exit Sub
        cvs = getCurrentlySelectedView()
        cvs.saveToFile(filename)
        MsgBox("Successfully saved view to file '" & filename & "'")
    End Sub

    ''' <summary>
    ''' Imports a view file into the database under a name the user chooses. The view is then
    ''' applied to the plot.
    ''' </summary>
    Private Sub cmd_LoadViewFromFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_LoadViewFromFile.Click
        '***LoadView
        'Allow user to pick a file, and load the associated view...
        Const showFileNotSave As Boolean = True
        Dim bUserCanceledLoadView As Boolean
        Dim strFilePath As String
        Dim cviews As ThreeD.CViewSaver

        ' showFileNotSave is True, so an Open dialog is used.
        getViewFileFromDialogBox(showFileNotSave, strFilePath, bUserCanceledLoadView)
        If bUserCanceledLoadView Then Exit Sub

        'Get the new view that will be saved...
        cviews = cview3d.getSee3D.getViewSaverFromFile(strFilePath)

        'Check if view with that name already exists in database...
        Dim bContinue As Boolean
        Dim strNameOfView As String
        bContinue = True
        ' Repeats until the user gives a name not yet stored or agrees to replace the existing
        ' one. Declining the replace prompt asks for another name.
        While bContinue
            strNameOfView = InputBox("Enter name for this view", "Name for Imported View")
            ' InputBox returns an empty string on Cancel, so Cancel and an all-blank name both
            ' abort before anything is saved.
            If (Len(Trim(strNameOfView)) = 0) Then Exit Sub
            If cview3d.bViewExistsInDatabase(strNameOfView) = False Then
                'Everything is fine...View has not yet been saved..
                bContinue = False
            Else
                Dim iWantToReplaceExistingView As Integer
                ' DefaultButton2 makes No the default answer, so pressing Enter does not overwrite
                ' an existing view.
                iWantToReplaceExistingView = MsgBox("A view with the name '" & strNameOfView & "' already exists.  Do you want to replace it?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "View with Name Exists")
                If iWantToReplaceExistingView = MsgBoxResult.Yes Then
                    'Continue, no problem..
                    bContinue = False
                Else
                    'Ask user to pick a different name since one with that name already exists..
                    'bContinue is still true...
                End If
            End If

        End While
        ' The record is stored before the list refresh, so updateViewsInfo_dbBased can find and
        ' select the new name.
        cview3d.saveViewDataToDatabase(strNameOfView, cviews.saveToString)
        updateViewsInfo_dbBased(strNameOfView)
        cview3d.getSee3D.loadPropertiesFromSaver(cviews)
    End Sub

    ''' <summary>
    ''' Item k sits at index k-1, so numberShells-1 selects the stored count; for example,
    ''' numberShells 4 selects index 3, which shows "4". When the options object is Nothing, the
    ''' list is filled but its selection is left as it was.
    ''' </summary>
    Public Sub loadNumberShellsIntoComboBox_SingleIsosurfaceForBoundary()
        Dim i As Integer
        cmb_SingleIsosurface_NumberLevelsForBoundary.Items.Clear()
        For i = 1 To cview3d.maximumNumberOfShells
            cmb_SingleIsosurface_NumberLevelsForBoundary.Items.Add("" & i)
        Next i
        If cview3d.cShellOptions_ForSingleIsoSurfaceIntersectionWithBoundary Is Nothing Then
        Else
            cmb_SingleIsosurface_NumberLevelsForBoundary.SelectedIndex = cview3d.cShellOptions_ForSingleIsoSurfaceIntersectionWithBoundary.numberShells - 1
        End If
        cmb_SingleIsosurface_NumberLevelsForBoundary.Refresh()
    End Sub
    Public Sub loadNumberShellsIntoComboBox()
        Dim i As Integer
        Dim iShellOption As Integer
        ' Indices 0 and 1 are the two enmIndexMultipleShellOptions slots in cmbNumberShells, and
        ' both get the same 1..maximum list.
        For iShellOption = 0 To 1
            cmbNumberShells(iShellOption).Items.Clear()
            For i = 1 To cview3d.maximumNumberOfShells
                cmbNumberShells(iShellOption).Items.Add("" & i)
            Next i
        Next iShellOption

        ' Each combo then takes its selection from its own options object, skipped when that
        ' object is Nothing.
        If cview3d.cShellOptions_MultipleShells Is Nothing Then
        Else
            cmbNumberShells(enmIndexMultipleShellOptions.MultipleIsosurfaceShells).SelectedIndex = cview3d.cShellOptions_MultipleShells.numberShells - 1
        End If
        If cview3d.cShellOptions_BorderShellLevels Is Nothing Then
        Else
            cmbNumberShells(enmIndexMultipleShellOptions.BorderShells).SelectedIndex = cview3d.cShellOptions_BorderShellLevels.numberShells - 1
        End If
        For iShellOption = 0 To 1
            cmbNumberShells(iShellOption).Refresh()
        Next iShellOption
    End Sub


    Public Sub loadShellOptionControls()
        Dim enmIndexMultipleShellOptions As enmIndexMultipleShellOptions
        ' The loop variable is the enum itself, relying on its two options having the values 0 and
        ' 1.
        For enmIndexMultipleShellOptions = 0 To 1   '1 is the "non-border" also called "isosurface" option...
            loadShellMinValueIntoTextBox(enmIndexMultipleShellOptions)
            loadShellMaxValueIntoTextBox(enmIndexMultipleShellOptions)
        Next enmIndexMultipleShellOptions
        ' The combos are filled after the text boxes. Neither step depends on the other.
        loadNumberShellsIntoComboBox()
    End Sub

    Private Sub cmdTestLoadView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTestLoadView.Click
        '**LoadView
        cview3d.getSee3D.loadViewPropertiesFromFile(SADADirectoryLocation() & "\saveviewtest.s3d")
        mvarCView3D.getSee3D.v5doUpdatePlot()
    End Sub

    Private Sub cmdUpdatePlot_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpdatePlot.Click
        mvarCView3D.getSee3D.v5doUpdatePlot()
    End Sub

    Private Sub cmdViews_ChangeDir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdViews_ChangeDir.Click
        Dim strDir As String

        ' An empty result means no directory was picked, and the current view directory is then
        ' left unchanged.
        strDir = strPathNameUseCommonDialog(CommonDialog1, "Pick Directory with View Files", mvar_views_CurrentDirectory)
        If Len(strDir) > 0 Then
            CurrentViewDirectory = strDir
        End If
    End Sub

    Private Sub cmdViews_DeleteSelectedView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdViews_DeleteSelectedView.Click
        ' Deletion follows the current save mode. A file is removed and the list rescanned, or a
        ' database record is removed and the list refreshed with no name to select. Any other mode
        ' does nothing.
        If cview3d.currentSaveViewMode = ThreeD.SaveViewMode.Filebased Then
            Dim strViewFileName As String 'Full pathname
            strViewFileName = getCurrentlySelectedViewFileName_FullPath()
            If Len(strViewFileName) <= 0 Then
                MsgBox("Sorry, there was no selected view.")
                Exit Sub
            End If
            Dim iWantToDelete As Integer
            ' No is the default button, so Enter keeps the view.
            iWantToDelete = MsgBox("Delete the view in the file '" & strViewFileName & "'?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Delete View")
            If iWantToDelete = MsgBoxResult.Yes Then
                DeleteFileIfItExists(strViewFileName)
                updateViewsInfo_filebased()

            Else
                'do nothing
            End If
        ElseIf cview3d.currentSaveViewMode = ThreeD.SaveViewMode.Databasebased Then
            Dim strViewName As String
            strViewName = getCurrentlySelectedViewName()
            If Len(strViewName) <= 0 Then
                MsgBox("Sorry, there was no selected view.")
                Exit Sub
            End If
            Dim iWantToDelete As Integer
            iWantToDelete = MsgBox("Delete the view '" & strViewName & "'?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Delete View")
            If iWantToDelete = MsgBoxResult.Yes Then
                cview3d.deleteViewFromDatabase(strViewName)
                updateViewsInfo_dbBased("")
            Else
                'do nothing
            End If

        End If
    End Sub

    Private Sub cmdViews_LoadSelectedView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdViews_LoadSelectedView.Click
        '*** LoadView '
        On Error GoTo errHandler
        Dim strViewFileName As String 'Full pathname
        Dim strViewName As String
        If cview3d.currentSaveViewMode = ThreeD.SaveViewMode.Filebased Then
            strViewFileName = getCurrentlySelectedViewFileName_FullPath()
            If Len(strViewFileName) <= 0 Then
                MsgBox("Sorry, there was no selected view.")
                Exit Sub
            End If
            ' The file branch redraws explicitly after loading. The database branch below only
            ' applies the saver's properties.
            cview3d.getSee3D.loadViewPropertiesFromFile(strViewFileName)
            mvarCView3D.getSee3D.v5doUpdatePlot()
            Exit Sub

        Else
            ' Any mode other than Filebased is treated as database-based here.
            strViewName = getCurrentlySelectedViewName()
            Dim clsViewSaver As ThreeD.CViewSaver
            clsViewSaver = getViewFromDatabase(strViewName)
            If clsViewSaver Is Nothing Then
                MsgBox("Sorry, but a view could not be loaded from database")
            Else
                cview3d.getSee3D.loadPropertiesFromSaver(clsViewSaver)
            End If
            ' Both branches exit before the label, so normal flow never runs the handler.
            Exit Sub
        End If

errHandler:
        ' The mode is read again to choose a message. The variable for the other mode is still
        ' empty at this point.
        If cview3d.currentSaveViewMode = ThreeD.SaveViewMode.Filebased Then
            logError("Error loading the view from file '" & strViewFileName & "'", Err.Description, Err.Number, Erl, True)
        Else
            logError("Error loading the view '" & strViewName & "' from database", Err.Description, Err.Number, Erl, True)
        End If

    End Sub

    ''' <summary>
    ''' Configures the ActiveX common dialog and returns the chosen path, or "" with
    ''' returnUserClickedCancel set to True. FileName is cleared so an earlier choice is not
    ''' preselected. Flags is only set when Flagstouse is numeric, and otherwise keeps whatever it
    ''' held.
    ''' </summary>
    Public Function strGetFileNameUseCommonDialog(ByVal cdl As AxMSComDlg.AxCommonDialog, ByVal strDefaultExt As String, ByVal strFilter As String, ByVal strDialogTitle As String, ByRef returnUserClickedCancel As Boolean, Optional ByVal bShowOpenNotSave As Boolean = False, Optional ByVal Flagstouse As String = "", Optional ByVal strInitialDirectory As String = "") As String
        With cdl
            .DefaultExt = strDefaultExt
            .Filter = strFilter
            .DialogTitle = strDialogTitle
            .FileName = ""
            If Len(strInitialDirectory) > 0 Then
                .InitDir = strInitialDirectory
            End If
            ' With CancelError on, pressing Cancel raises error 32755 instead of returning
            ' quietly, and On Error Resume Next below turns that error into a test of Err.Number.
            .CancelError = True
            If IsNumeric(Flagstouse) Then
                .Flags = CLng(Flagstouse)
            End If
            'If specific options aren't being set, then don't set any...

            On Error Resume Next
            If bShowOpenNotSave = True Then
                .ShowOpen()
            Else
                .ShowSave()
            End If
            If Err.Number = 32755 Then
                ' User pressed the Cancel button.
                strGetFileNameUseCommonDialog = ""
                returnUserClickedCancel = True
            ElseIf Err.Number <> 0 Then
                strGetFileNameUseCommonDialog = ""
                returnUserClickedCancel = True
            Else
                ' After a successful pick, FilterIndex is reset to the first filter entry.
                .FilterIndex = 1
                strGetFileNameUseCommonDialog = .FileName
                returnUserClickedCancel = False
            End If
            ' Restores default error handling for the rest of the function.
            On Error GoTo 0
        End With
    End Function

    ''' <summary>
    ''' Wraps the common-dialog helper with the .s3d extension, the view filter and
    ''' CurrentViewDirectory as the starting folder. The cancel flag is copied out through
    ''' retUserCanceled.
    ''' </summary>
    Private Sub getViewFileFromDialogBox(ByRef showOpenNotSave As Boolean, ByRef retFileName As String, ByRef retUserCanceled As Boolean)
        Dim bUserCanceled As Boolean
        retFileName = strGetFileNameUseCommonDialog(CommonDialog1, "s3d", _
                                                    "See3D View files | *.s3d", "Choose filename for view", _
                                                    bUserCanceled, showOpenNotSave, "", CurrentViewDirectory)
        retUserCanceled = bUserCanceled
    End Sub


    ''' <summary>
    ''' Saves the current view in the current mode. File mode asks for a file name and a comment,
    ''' writes the file and rescans the list. Database mode asks for a name and a comment in a
    ''' dialog, then stores the serialized view.
    ''' </summary>
    Private Sub cmdViews_SaveCurrentView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdViews_SaveCurrentView.Click
        '***SaveView
        'Prompt user and allow saving of the current view, to a certain file...
        Dim sFileName As String
        Dim sComment As String
        On Error GoTo errHandler
        If cview3d.currentSaveViewMode = ThreeD.SaveViewMode.Filebased Then
            Dim bUserCanceledGetSaveFileName As Boolean
            sFileName = strGetFileNameUseCommonDialog(CommonDialog1, "s3d", "See3D View files | *.s3d", _
                        "Choose filename for view", bUserCanceledGetSaveFileName, , , CurrentViewDirectory)
            ' Cancel and dialog errors both skip the comment prompt and the write.
            If bUserCanceledGetSaveFileName <> True Then
                sComment = InputBox("Enter comment for view", "Comment for View")
                cview3d.getSee3D.saveViewPropertiesToFile(sFileName, sComment)
                updateViewsInfo_filebased()
            End If
        Else
            Dim frmViewDialog As New frmGetInfoForSaveView()
            Dim sDialogResult As String
            frmViewDialog.txtCommentForView.Text = "" : frmViewDialog.txtNameForView.Text = ""
            Dim bAskForNames As Boolean
            bAskForNames = True
            Dim bCanSaveOverwrite As Boolean
            bCanSaveOverwrite = False
            Dim bContinue As Boolean
            Dim strNameOfView As String
            ' The dialog is shown again until the user cancels, or gives a non-blank name that is
            ' either new or approved for replacement.
            While bAskForNames
                frmViewDialog.ShowDialog()
                If frmViewDialog.saveIt = False Then
                    'User Canceled...
                    frmViewDialog.Dispose()
                    Exit Sub
                ElseIf frmViewDialog.saveIt = True And Len(Trim(frmViewDialog.viewName)) <= 0 Then
                    MsgBox("The view name cannot be blank")
                Else
                    bContinue = True
                    If cview3d.bViewExistsInDatabase(frmViewDialog.viewName) Then
                        ' Answering No leaves bContinue False, so the loop asks again.
                        bContinue = MsgBox("A view with the name '" & frmViewDialog.viewName & "' already exists.  Do you want to replace it?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "View Name Already Exists") = MsgBoxResult.Yes
                    End If
                    If bContinue Then
                        'Break out of the loop, nothing else is bad...'
                        bAskForNames = False
                        strNameOfView = frmViewDialog.viewName
                        sComment = frmViewDialog.viewComment
                        ' saveIt is True on this path, so bCanSaveOverwrite records that a save
                        ' was confirmed.
                        bCanSaveOverwrite = frmViewDialog.saveIt
                    End If
                End If
            End While
            ' The dialog is reused across loop passes and disposed only once its values have been
            ' copied out.
            frmViewDialog.Dispose()

            If bCanSaveOverwrite Then
                ' The current view is serialized with the comment and stored, and the list is
                ' refreshed with the new name selected.
                sDialogResult = cview3d.getSee3D.getViewPropertiesInString(sComment)
                cview3d.saveViewDataToDatabase(strNameOfView, sDialogResult)
                updateViewsInfo_dbBased(strNameOfView)

            End If
        End If
        Exit Sub

errHandler:
        ' As in the load handler, the mode chooses which message is logged.
        If cview3d.currentSaveViewMode = ThreeD.SaveViewMode.Filebased Then
            logError("Error saving the view to file '" & sFileName & "' with comment '" & sComment & "'", Err.Description, Err.Number, Erl, True)
        Else
            logError("Error saving the view to database", Err.Description, Err.Number, Erl, True)
        End If

    End Sub


    Private Sub dirViewsDirectories_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dirViewsDirectories.Change
        ' Keeps CurrentViewDirectory in step with the directory list box.
        CurrentViewDirectory = dirViewsDirectories.Path
    End Sub

    ''' <summary>
    ''' Points the directory list at the newly chosen drive and refreshes it. The Debug lines only
    ''' write to debug output.
    ''' </summary>
    Private Sub driveViews_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles driveViews.SelectedIndexChanged
        Debug.WriteLine(driveViews.Drive)
        Debug.WriteLine(driveViews.Items(driveViews.SelectedIndex))
        dirViewsDirectories.Path = driveViews.Drive
        dirViewsDirectories.Refresh()
    End Sub

    Private Sub Form_Terminate_Renamed()

    End Sub

    Private Sub list2DValueGrids_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles list2DValueGrids.SelectedIndexChanged
        ' Refreshes the 2D grid controls for the newly selected grid.
        updateControlsForCurrent2DValueGrid()
    End Sub

    Private Sub listAvailableViews_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles listAvailableViews.SelectedIndexChanged
        ' Refreshes the auxiliary view information for the newly selected view.
        updateControlsAuxiliaryViewInfo(True)
    End Sub

    Private Sub listElevationGrids_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles listElevationGrids.SelectedIndexChanged
        ' Refreshes the elevation grid controls for the newly selected grid.
        updateControlsForCurrentElevationGrid()
    End Sub

    Private Sub optClipping_LowerSideOfValue_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optClipping_LowerSideOfValue.CheckedChanged
        ' CheckedChanged fires both for the button being unchecked and for the one being checked,
        ' so only the newly checked one is acted on. Index 0, 1 and 2 map to the XY, XZ and YZ
        ' planes. Checked is read late-bound under Option Strict Off, and no redraw happens here.
        If (eventSender.Checked) Then
            Dim Index As Short = optClipping_LowerSideOfValue.GetIndex(eventSender)
            Select Case Index
                Case 0
                    cview3d.clipPlaneInfo.set_whichSideToClip(ThreeD.CLIP_PLANES.CLIPPLANE_XY, ThreeD.CLIP_WHICH_SIDE.LowerSide)
                Case 1
                    cview3d.clipPlaneInfo.set_whichSideToClip(ThreeD.CLIP_PLANES.CLIPPLANE_XZ, ThreeD.CLIP_WHICH_SIDE.LowerSide)
                Case 2
                    cview3d.clipPlaneInfo.set_whichSideToClip(ThreeD.CLIP_PLANES.CLIPPLANE_YZ, ThreeD.CLIP_WHICH_SIDE.LowerSide)
            End Select
        End If

    End Sub

    Private Sub optClipping_UpperSideOfValue_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optClipping_UpperSideOfValue.CheckedChanged
        ' Mirror of the lower-side handler: the newly checked index 0, 1 or 2 sets the upper side
        ' for XY, XZ or YZ.
        If (eventSender.Checked) Then
            Dim Index As Short = optClipping_UpperSideOfValue.GetIndex(eventSender)
            Select Case Index
                Case 0
                    cview3d.clipPlaneInfo.set_whichSideToClip(ThreeD.CLIP_PLANES.CLIPPLANE_XY, ThreeD.CLIP_WHICH_SIDE.UpperSide)
                Case 1
                    cview3d.clipPlaneInfo.set_whichSideToClip(ThreeD.CLIP_PLANES.CLIPPLANE_XZ, ThreeD.CLIP_WHICH_SIDE.UpperSide)
                Case 2
                    cview3d.clipPlaneInfo.set_whichSideToClip(ThreeD.CLIP_PLANES.CLIPPLANE_YZ, ThreeD.CLIP_WHICH_SIDE.UpperSide)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' The box-cut property controls are enabled unless the "none" cut option is checked.
    ''' </summary>
    Public Sub updateFrameBoxCutPropertiesEnabledDisabledBasedOnState()
        If optionCutsNone.Checked Then
            updateFrameBoxCutPropertiesEnabledDisabled(False)
        Else
            updateFrameBoxCutPropertiesEnabledDisabled(True)
        End If
    End Sub

End Class
