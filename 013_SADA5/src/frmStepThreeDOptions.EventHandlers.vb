' These handlers take each change made on the options dialog and write it into the view being
' shown (mvarCView3DCurrentlyViewing), or into the point group or grid chosen in a list. Most of
' them then call mvarCView3D.getSee3D.v5doUpdatePlot to redraw. When code fills controls itself,
' it sets mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore, and most handlers check that
' flag first so those changes are not written back. The point-range sync box uses its own flag,
' ignore_chkPointRange_SyncWithLevel_Click. Runtime control arrays are told apart by GetIndex,
' whose result is compared with the Index_ numbers set up in frmOptions_Load. Text boxes apply
' their value only when Enter is released.
Option Strict Off
Option Explicit On

Partial Public Class frmStepThreeDOptions
    Inherits System.Windows.Forms.Form

#Region "Check boxes and options"
    ''' <summary>
    ''' The check boxes made in frmOptions_Load, each for one setting of the view on show, of the
    ''' point group chosen in the list, or of a clipping plane. The axis-by-axis boxes only follow
    ''' "closest axes only".
    ''' </summary>
    Private Sub chkboxControl_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkboxControl.CheckStateChanged
        ' The slot is compared with the Index_ variables rather than fixed numbers, because
        ' frmOptions_Load numbers the checkboxes in the order it creates them.
        Dim Index As Short = chkboxControl.GetIndex(eventSender)
        Dim bChecked As Boolean = (chkboxControl(Index).CheckState = System.Windows.Forms.CheckState.Checked)
        Dim currentlySelectedPointGroup As ThreeD.PointGroup
        Dim liPlane As Integer

        ' The guard comes after Index and bChecked are read but before any setting changes, so
        ' filling the controls from code changes nothing and does not redraw.
        If mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore Then Exit Sub
        ' With no view loaded, nothing is stored and no redraw happens.
        If mvarCView3DCurrentlyViewing Is Nothing Then Exit Sub

        ' The group is fetched once, before the Select, for the three data-point cases; it can be
        ' Nothing when no group is chosen in the list.
        currentlySelectedPointGroup = getCurrentlySelectedPointGroup()
        With mvarCView3DCurrentlyViewing
            Select Case Index
                ' Two checkboxes write one setting. For example, both "Redraw Map as moving" and
                ' "Draw Map Moving" set bDrawGISMapWhenMoving, and the next two cases pair their
                ' boxes the same way.
                Case Index_RedrawGISMapWhenMoving, Index_Checkbox_DrawMapMoving
                    .bDrawGISMapWhenMoving = bChecked
                Case Index_RedrawCubesWhenMoving, Index_Checkbox_DrawCubesMoving
                    .bDrawCubesWhenMoving = bChecked
                Case Index_TransparencyBasedonValue, Index_Checkbox_Transparency
                    .bTransparencyDependsonValue = bChecked
                Case Index_AutoChange_ZFar
                    .bAutoUpdateZFar = bChecked
                Case Index_Checkbox_Isosurface
                    .bDrawIsoSurface = bChecked
                Case Index_Checkbox_UseMirrors
                    .bShowMirrors = bChecked
                Case Index_HideViewofView
                    ' This acts on See3D directly and leaves with Exit Sub, so the redraw at the
                    ' end is skipped.
                    If bChecked Then mvarCView3D.getSee3D.v5doHideViewOfView() Else mvarCView3D.getSee3D.v5doShowViewOfView()
                    Exit Sub
                Case Index_CheckBoxes_bClosestAxesOnly
                    ' No view setting is stored here. Checking "closest axes only" disables the
                    ' axis-by-axis boxes and unchecking enables them, and the handler exits
                    ' without a redraw.
                    EnableDisableDetailedAxesIncludeCheckboxes(Not bChecked)
                    Exit Sub
                Case Index_Checkbox_DataPoints_Draw
                    ' With no point group chosen, the handler leaves before the redraw.
                    If currentlySelectedPointGroup Is Nothing Then Exit Sub
                    currentlySelectedPointGroup.setIsVisible(bChecked)
                Case Index_Checkbox_DataPoints_DrawBorelines
                    If currentlySelectedPointGroup Is Nothing Then Exit Sub
                    currentlySelectedPointGroup.setDrawBoreline(bChecked)
                Case Index_Checkbox_DataPoints_TransparencyBasedOnValue
                    If currentlySelectedPointGroup Is Nothing Then Exit Sub
                    currentlySelectedPointGroup.setTransparencyBasedOnValue(bChecked)
                Case Else
                    ' Any other index is tested against the three clipping-plane draw boxes. For
                    ' example, an Index equal to index_checkbox_clippingPlanes_Draw(1) turns plane
                    ' 1 on or off. An index that matches none of them, such as Draw North Arrow or
                    ' an include-axis box, changes nothing but still reaches the redraw.
                    For liPlane = 0 To 2
                        If Index = index_checkbox_clippingPlanes_Draw(liPlane) Then .clipPlaneInfo.setClipPlaneEnabled(liPlane, bChecked)
                    Next liPlane
            End Select
        End With
        ' This one redraw serves every case that does not exit early.
        mvarCView3D.getSee3D.v5doUpdatePlot()
    End Sub

    Private Sub chkShowMirrors_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowMirrors.CheckStateChanged
        If mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore Then Exit Sub
        If mvarCView3DCurrentlyViewing Is Nothing Then Exit Sub
        ' This separate checkbox writes the same bShowMirrors as the Use Mirrors box in the array.
        mvarCView3DCurrentlyViewing.bShowMirrors = (chkShowMirrors.CheckState = System.Windows.Forms.CheckState.Checked)
        mvarCView3D.getSee3D.v5doUpdatePlot()
    End Sub

    ''' <summary>
    ''' The point range filter follows the iso level while this is checked.
    ''' </summary>
    Private Sub chkPointRange_SyncWithLevel_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPointRange_SyncWithLevel.CheckStateChanged
        ' This box has its own flag, so it can be silenced apart from the shared one.
        If ignore_chkPointRange_SyncWithLevel_Click Then Exit Sub
        If mvarCView3DCurrentlyViewing Is Nothing Then Exit Sub
        mvarCView3DCurrentlyViewing.bSyncPointRangeWithIsosurfaceLevel = chkPointRange_SyncWithLevel.Checked
        mvarCView3D.getSee3D.v5doUpdatePlot()
    End Sub

    Private Sub chk2DValueGrid_TransparencyBasedOnValue_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk2DValueGrid_TransparencyBasedOnValue.CheckStateChanged
        Dim cur2dValGrid As ThreeD.CValueGrid2D

        ' There is no current-view check here; only a chosen 2D value grid is needed.
        If mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore Then Exit Sub
        cur2dValGrid = getCurrentlySelectedValue2DGrid()
        If cur2dValGrid Is Nothing Then Exit Sub
        cur2dValGrid.bTransparencyBasedOnValue = (chk2DValueGrid_TransparencyBasedOnValue.CheckState = System.Windows.Forms.CheckState.Checked)
        mvarCView3D.getSee3D.v5doUpdatePlot()
    End Sub

    ''' <summary>
    ''' The point range option chosen is applied with the value(s) in its own box(es), which alone
    ''' are enabled; "all" shows every point.
    ''' </summary>
    Private Sub optPointRange_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPointRange.CheckedChanged
        Dim Index As Short = optPointRange.GetIndex(eventSender)

        If mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore Then Exit Sub
        ' CheckedChanged fires for the option being cleared as well as the one being set. Only the
        ' newly checked one goes on, so each switch is applied once.
        If Not optPointRange(Index).Checked Then Exit Sub
        If mvarCView3DCurrentlyViewing Is Nothing Then Exit Sub

        ' All the range boxes are disabled first, and then only the chosen option's boxes are
        ' enabled again.
        disablePointRangeTextBoxes()
        Select Case Index
            Case index_PointRange_AtLeast
                txtPointRange_AtLeast.Enabled = True
                ' Calling the KeyUp routine with a made-up Enter applies the value already in the
                ' box, so switching options takes effect without retyping.
                txtPointRange_AtLeast_KeyUp(txtPointRange_AtLeast, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter))
            Case index_PointRange_AtMost
                txtPointRange_AtMost.Enabled = True
                txtPointRange_AtMost_KeyUp(txtPointRange_AtMost, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter))
            Case index_PointRange_Between
                txtPointRange_Between(index_PointRangeBetween_Lower).Enabled = True
                txtPointRange_Between(index_PointRangeBetween_Upper).Enabled = True
                ' Only the lower box is passed as the sender, although both Between boxes are
                ' enabled.
                txtPointRange_Between_KeyUp(txtPointRange_Between(index_PointRangeBetween_Lower), New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter))
            Case Else
                ' Here the redraw happens only when switching to "any" really changed the stored
                ' range.
                If mvarCView3DCurrentlyViewing.getCPointRangeOptions.setPointRangeAny_ReturnsTrueIfChanged() Then mvarCView3D.getSee3D.v5doUpdatePlot()
        End Select
    End Sub

    ''' <summary>
    ''' The plane the texture is pasted on: 0 the Z plane, 1 the X plane, 2 the Y plane.
    ''' </summary>
    Private Sub optTexture_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTexture.CheckedChanged
        Dim Index As Short = optTexture.GetIndex(eventSender)

        If mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore Then Exit Sub
        If Not optTexture(Index).Checked Then Exit Sub
        If mvarCView3DCurrentlyViewing Is Nothing Then Exit Sub

        ' An index outside 0 to 2 leaves the plane unchanged but still redraws.
        Select Case Index
            Case 0 : mvarCView3DCurrentlyViewing.enmWhichPlaneToPasteTextureOn = ThreeD.enmPlane.enmPasteTexture_ZPlane
            Case 1 : mvarCView3DCurrentlyViewing.enmWhichPlaneToPasteTextureOn = ThreeD.enmPlane.enmPasteTexture_XPlane
            Case 2 : mvarCView3DCurrentlyViewing.enmWhichPlaneToPasteTextureOn = ThreeD.enmPlane.enmPasteTexture_YPlane
        End Select
        mvarCView3D.getSee3D.v5doUpdatePlot()
    End Sub

    ''' <summary>
    ''' The point size (pixels) of the point group chosen in the list.
    ''' </summary>
    Private Sub cmbPointSize_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPointSize.SelectedIndexChanged
        Dim currentlySelectedPointGroup As ThreeD.PointGroup

        If mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore Then Exit Sub
        ' SelectedIndex is -1 when no entry is selected, and that case is ignored.
        If cmbPointSize.SelectedIndex < 0 Then Exit Sub
        currentlySelectedPointGroup = getCurrentlySelectedPointGroup()
        If currentlySelectedPointGroup Is Nothing Then Exit Sub

        ' The list position is counted from 0 and the size from 1. For example, SelectedIndex 2
        ' stores 3 pixels.
        currentlySelectedPointGroup.PointSize_Pixels = cmbPointSize.SelectedIndex + 1
        ' The point-size text box is reloaded so that it shows the size just stored.
        LoadTextBoxValue(mvarCView3DCurrentlyViewing, index_txt_DataPoints_PointSize_Pixels)
        mvarCView3D.getSee3D.v5doUpdatePlot()
    End Sub
#End Region

#Region "Buttons"
    ''' <summary>
    ''' Update Plot (chair cut / shells): the shell levels and counts typed on the tab go to the
    ''' view's shell options.
    ''' </summary>
    Private Sub cmdApplyShellOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApplyShellOptions.Click
        Dim enmIndexMultipleShellOptions As enmIndexMultipleShellOptions
        Dim cShellOptions As ThreeD.CShellOptions

        ' The loop runs over enum values 0 and 1. The MultipleIsosurfaceShells value selects the
        ' multiple-shell options and the other value selects the border shell levels. Each takes
        ' its own min, max and shell count from the tab.
        For enmIndexMultipleShellOptions = 0 To 1
            If enmIndexMultipleShellOptions = enmIndexMultipleShellOptions.MultipleIsosurfaceShells Then
                cShellOptions = cview3d.cShellOptions_MultipleShells
            Else
                cShellOptions = cview3d.cShellOptions_BorderShellLevels
            End If
            ' If one of the options objects is Nothing it is skipped, and the other is still
            ' updated.
            If Not cShellOptions Is Nothing Then
                cShellOptions.minValue = getShellMin(enmIndexMultipleShellOptions)
                cShellOptions.maxValue = getShellMax(enmIndexMultipleShellOptions)
                cShellOptions.numberShells = getCurrentSelectedNumberShells_MultipleShells(enmIndexMultipleShellOptions)
            End If
        Next enmIndexMultipleShellOptions
        ' For the single isosurface meeting the boundary, only the maximum and the shell count are
        ' set; no minimum is written.
        If Not cview3d.cShellOptions_ForSingleIsoSurfaceIntersectionWithBoundary Is Nothing Then
            cview3d.cShellOptions_ForSingleIsoSurfaceIntersectionWithBoundary.maxValue = getShellMax_SingleIsosurfaceIntersectionWithBoundary()
            cview3d.cShellOptions_ForSingleIsoSurfaceIntersectionWithBoundary.numberShells = getCurrentSelectedNumberShells_SingleIsosurfaceBoundaryIntersection()
        End If
        mvarCView3D.getSee3D.v5doUpdatePlot()
    End Sub

    Private Sub cmd2DValueGridDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd2DValueGridDelete.Click
        ' The name is read before the confirmation, and deleteGrid finds the grid by that name.
        Dim sGridName As String = list2DValueGrids.Text

        ' With nothing selected, no prompt is shown.
        If getCurrentlySelectedValue2DGrid() Is Nothing Then Exit Sub
        If MsgBox("Delete the value grid " & sGridName & "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        cview3d.getSee3D.getCValueGrid2Ds.deleteGrid(sGridName)
        ' The list is rebuilt before the controls are updated, so the update sees the selection as
        ' it is after the delete.
        refresh2DValueGridInfo()
        updateControlsForCurrent2DValueGrid()
        mvarCView3D.getSee3D.v5doUpdatePlot()
    End Sub

    Private Sub cmdElevationDeleteGrid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdElevationDeleteGrid.Click
        Dim sGridName As String = listElevationGrids.Text

        ' The same steps as the 2D grid delete, applied to elevation grids.
        If getCurrentlySelectedElevationGrid() Is Nothing Then Exit Sub
        If MsgBox("Delete the elevation grid " & sGridName & "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        cview3d.getSee3D.getCElevationGrids.deleteGrid(sGridName)
        refreshElevationGridInfo()
        updateControlsForCurrentElevationGrid()
        mvarCView3D.getSee3D.v5doUpdatePlot()
    End Sub

    Private Sub cmdElevationGridColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdElevationGridColor.Click
        Dim curElevationGrid As ThreeD.CElevationGrid = getCurrentlySelectedElevationGrid()

        If curElevationGrid Is Nothing Then Exit Sub
        With CommonDialog1
            ' theColor is kept as an OLE color number. It is turned into a .NET Color for the
            ' dialog and back again afterwards.
            .Color = System.Drawing.ColorTranslator.FromOle(curElevationGrid.theColor)
            .ShowColor()
            curElevationGrid.theColor = System.Drawing.ColorTranslator.ToOle(.Color)
        End With
        ' The button's background shows the color that was stored.
        cmdElevationGridColor.BackColor = System.Drawing.ColorTranslator.FromOle(curElevationGrid.theColor)
        mvarCView3D.getSee3D.v5doUpdatePlot()
    End Sub

    ''' <summary>
    ''' The axes font scale, relative to the default size; it must be a positive number.
    ''' </summary>
    Private Sub cmdFontScale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFontScale.Click
        Dim sAnswer As String
        Dim dFontScale As Double

        ' The prompt starts with the current factor. An empty answer fails IsNumeric, so nothing
        ' changes.
        sAnswer = InputBox("Scale of the axes font relative to its default size:", "Axes Font Scale", CStr(mvarCView3D.getClsText3DOpenGL.dFontScaleFactor))
        If Not IsNumeric(sAnswer) Then Exit Sub
        dFontScale = CDbl(sAnswer)
        ' Zero and negative scales are dropped without a message.
        If dFontScale <= 0 Then Exit Sub
        ' This path does not call v5doUpdatePlot; the font change goes through
        ' v5doFontScaleChange.
        mvarCView3D.getSee3D.v5doFontScaleChange(dFontScale)
        UpdateFontScaleButton(dFontScale)
    End Sub

    ''' <summary>
    ''' The number of digits shown on the axes; a whole number of at least 0.
    ''' </summary>
    Private Sub cmdNumberDigits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNumberDigits.Click
        Dim sAnswer As String
        Dim iNumberDigits As Integer

        sAnswer = InputBox("Number of digits to show on the axes:", "Digits", CStr(mvarCView3D.NumberDigitsforLabels))
        If Not IsNumeric(sAnswer) Then Exit Sub
        ' CInt rounds to the nearest whole number, with halves going to the even one: "2.5" gives
        ' 2 and "3.5" gives 4.
        iNumberDigits = CInt(sAnswer)
        ' Negative counts are ignored. Zero is accepted.
        If iNumberDigits < 0 Then Exit Sub
        mvarCView3D.getSee3D.v5doNewNumberDigits(iNumberDigits)
        UpdateNumberDigitsShownButton(iNumberDigits)
    End Sub
#End Region

#Region "Text boxes: Enter applies what was typed"
    Private Sub txtControl_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtControl.KeyUp
        ' Keys other than Enter do nothing, so the view is not changed on every keystroke.
        If eventArgs.KeyCode <> System.Windows.Forms.Keys.Enter Then Exit Sub
        ' The slot number and the HIT_ENTER reason are passed on, and updateValuesFromTextBoxes
        ' works out which setting the box holds.
        updateValuesFromTextBoxes(mvarCView3DCurrentlyViewing, txtControl.GetIndex(eventSender), WHY_UPDATING_FROM_TEXTBOX.HIT_ENTER)
    End Sub

    Private Sub txt_Labels_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txt_Labels.KeyUp
        If eventArgs.KeyCode <> System.Windows.Forms.Keys.Enter Then Exit Sub
        updateLabelValuesFromTextBoxes(mvarCView3DCurrentlyViewing, txt_Labels.GetIndex(eventSender))
    End Sub

    ' The axis and point range boxes are applied by their KeyUp routines in
    ' frmStepThreeDOptions.LoadValues.vb, which carry no Handles clause.
    Private Sub txtControlAxes_KeyUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtControlAxes.KeyUp
        ' This routine passes every key on, so the called routine must check for Enter itself.
        txtControlAxes_KeyUp(eventSender, eventArgs)
    End Sub

    Private Sub txtPointRange_AtLeast_KeyUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPointRange_AtLeast.KeyUp
        ' The same routine is also called directly, with a made-up Enter, from
        ' optPointRange_CheckedChanged.
        txtPointRange_AtLeast_KeyUp(eventSender, eventArgs)
    End Sub

    Private Sub txtPointRange_AtMost_KeyUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPointRange_AtMost.KeyUp
        txtPointRange_AtMost_KeyUp(eventSender, eventArgs)
    End Sub

    Private Sub txtPointRange_Between_KeyUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPointRange_Between.KeyUp
        txtPointRange_Between_KeyUp(eventSender, eventArgs)
    End Sub

    Private Sub txtClipping_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtClipping.KeyUp
        If eventArgs.KeyCode <> System.Windows.Forms.Keys.Enter Then Exit Sub
        ' The redraw is done here after the clipping value is stored. The elevation transparency
        ' handler below does not call v5doUpdatePlot itself.
        updateClippingValueFromTextbox(txtClipping.GetIndex(eventSender))
        mvarCView3D.getSee3D.v5doUpdatePlot()
    End Sub

    Private Sub txtElevationGridTransparency_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtElevationGridTransparency.KeyUp
        If eventArgs.KeyCode <> System.Windows.Forms.Keys.Enter Then Exit Sub
        updateElevationGridTransparency()
    End Sub

    ''' <summary>
    ''' The level the isosurface is drawn at; text that is not a number puts the view's level back.
    ''' </summary>
    Private Sub txtIsoLevel_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtIsoLevel.KeyUp
        If eventArgs.KeyCode <> System.Windows.Forms.Keys.Enter Then Exit Sub
        If mvarCView3DCurrentlyViewing Is Nothing Then Exit Sub
        ' A numeric entry is stored and redrawn. Anything else brings back the view's current
        ' level, so the box never shows a value that was not applied.
        If IsNumeric(txtIsoLevel.Text) Then
            mvarCView3DCurrentlyViewing.dLevelToHitIfDrawingIsoSurface = CDbl(txtIsoLevel.Text)
            mvarCView3D.getSee3D.v5doUpdatePlot()
        Else
            txtIsoLevel.Text = CStr(mvarCView3DCurrentlyViewing.dLevelToHitIfDrawingIsoSurface)
        End If
    End Sub
#End Region

End Class
