Option Strict Off
Option Explicit On
Partial Public Class frmStepThreeDOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills every tab from the view passed in (the main view or the view of the view). It runs
    ''' only once frmOptions_Load has built the controls. While it runs, the view's change event
    ''' and the check box handlers that test the ignore flags do nothing.
    ''' </summary>
    Public Sub LoadValuesIntoControls(ByVal cview3d As ThreeD.CView3D)
        Dim bOldIgnoreViewChanged As Boolean
        Dim bOldIgnoreCheckBoxes As Boolean

        If cview3d Is Nothing Then Exit Sub
        If Not mvarbControlsSetUp Then Exit Sub
        If cview3d.getSee3D Is Nothing Then Exit Sub

        bOldIgnoreViewChanged = bCurrentlyDoingSomethingThatMayFireCView3dChanged_ButIgnore
        bOldIgnoreCheckBoxes = mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore
        bCurrentlyDoingSomethingThatMayFireCView3dChanged_ButIgnore = True
        mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore = True

        ' Basic tab
        LoadTextBoxValue(cview3d, Index_MinView)
        LoadTextBoxValue(cview3d, Index_MaxView)
        LoadTextBoxValue(cview3d, Index_Alpha_for_Transparency)
        chkboxControl(Index_Checkbox_Isosurface).Checked = cview3d.bDrawIsoSurface
        txtIsoLevel.Text = CStr(cview3d.dLevelToHitIfDrawingIsoSurface)
        UpdateNumberDigitsShownButton(cview3d.NumberDigitsforLabels)
        UpdateFontScaleButton(cview3d.getClsText3DOpenGL.dFontScaleFactor)

        LoadLabelsInfo(cview3d)
        loadRotationInfo(cview3d)
        loadTranslationInfo(cview3d)
        loadScalingInfo(cview3d)
        loadPerspectiveInfo(cview3d)
        loadAxesInfo(cview3d)
        ' The detailed axis boxes are for use when not only the closest axes are drawn.
        EnableDisableDetailedAxesIncludeCheckboxes(Not chkboxControl(Index_CheckBoxes_bClosestAxesOnly).Checked)

        LoadClippingInfo(cview3d)
        LoadMirrorCView3D(cview3d)
        LoadTextureCView3D(cview3d)
        loadHingeTestInfo(cview3d)
        loadShellOptionControls()

        loadPointRangeInfo(cview3d)
        updateControlsForCurrentPointGroup()
        updateControlsForCurrentElevationGrid()
        updateControlsForCurrent2DValueGrid()

        mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore = bOldIgnoreCheckBoxes
        bCurrentlyDoingSomethingThatMayFireCView3dChanged_ButIgnore = bOldIgnoreViewChanged
    End Sub

    ''' <summary>
    ''' Axis rows 1 to 3 are X, Y and Z; columns 1 to 3 are minimum, maximum and number of ticks,
    ''' as frmOptions_Load lays out txtAxesInfo.
    ''' </summary>
    Private Sub loadAxesInfo(ByVal cview3d As ThreeD.CView3D)
        Dim liAxis As Integer
        Dim liColumn As Integer
        For liAxis = 1 To 3
            For liColumn = 1 To 3
                txtAxesInfo(liAxis, liColumn).Text = CStr(getAxesInfoValue(cview3d, liAxis, liColumn))
            Next liColumn
        Next liAxis
    End Sub

    Private Function getAxesInfoValue(ByVal cview3d As ThreeD.CView3D, ByVal liAxis As Integer, ByVal liColumn As Integer) As Double
        Select Case liColumn
            Case enmAxesInfo.enmAxesInfo_AxesInfo_Minimum
                Select Case liAxis
                    Case 1 : Return cview3d.XAxisMinimum
                    Case 2 : Return cview3d.YAxisMinimum
                    Case Else : Return cview3d.ZAxisMinimum
                End Select
            Case enmAxesInfo.enmAxesInfo_AxesInfo_Maximum
                Select Case liAxis
                    Case 1 : Return cview3d.XAxisMaximum
                    Case 2 : Return cview3d.YAxisMaximum
                    Case Else : Return cview3d.ZAxisMaximum
                End Select
            Case Else
                Select Case liAxis
                    Case 1 : Return cview3d.XAxisNumberTicks
                    Case 2 : Return cview3d.YAxisNumberTicks
                    Case Else : Return cview3d.ZAxisNumberTicks
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Shows the point range filter of the view: its four values, the option in use, whose text
    ''' box alone is enabled, and the sync with the iso level.
    ''' </summary>
    Private Sub loadPointRangeInfo(ByVal cview3d As ThreeD.CView3D)
        Dim bOldIgnore As Boolean

        With cview3d.getCPointRangeOptions
            txtPointRange_AtLeast.Text = CStr(.currentPointRangeAtLeast)
            txtPointRange_AtMost.Text = CStr(.currentPointRangeAtMost)
            txtPointRange_Between(index_PointRangeBetween_Lower).Text = CStr(.currentPointRangeBetween_Lower)
            txtPointRange_Between(index_PointRangeBetween_Upper).Text = CStr(.currentPointRangeBetween_Upper)
            disablePointRangeTextBoxes()
            Select Case .currentPointRangeOption
                Case ThreeD.POINT_RANGE.POINT_RANGE_AT_LEAST
                    optPointRange(index_PointRange_AtLeast).Checked = True
                    txtPointRange_AtLeast.Enabled = True
                Case ThreeD.POINT_RANGE.POINT_RANGE_AT_MOST
                    optPointRange(index_PointRange_AtMost).Checked = True
                    txtPointRange_AtMost.Enabled = True
                Case ThreeD.POINT_RANGE.POINT_RANGE_BETWEEN
                    optPointRange(index_PointRange_Between).Checked = True
                    txtPointRange_Between(index_PointRangeBetween_Lower).Enabled = True
                    txtPointRange_Between(index_PointRangeBetween_Upper).Enabled = True
                Case Else
                    optPointRange(index_PointRange_All).Checked = True
            End Select
        End With

        bOldIgnore = ignore_chkPointRange_SyncWithLevel_Click
        ignore_chkPointRange_SyncWithLevel_Click = True
        chkPointRange_SyncWithLevel.Checked = cview3d.bSyncPointRangeWithIsosurfaceLevel
        ignore_chkPointRange_SyncWithLevel_Click = bOldIgnore

        mvarHaveLoadedPointRangeInfoOnce = True
    End Sub

    ''' <summary>
    ''' Like the grid tabs: the point group picked in the list fills the draw, bore line and
    ''' transparency boxes and the point size; with no group picked they are disabled and keep
    ''' what they showed.
    ''' </summary>
    Public Sub updateControlsForCurrentPointGroup()
        Dim bOld As Boolean = mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore
        Dim currentlySelectedPointGroup As ThreeD.PointGroup
        Dim bEnabled As Boolean
        Dim liPointSize As Integer

        currentlySelectedPointGroup = getCurrentlySelectedPointGroup()
        If Not currentlySelectedPointGroup Is Nothing Then
            mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore = True
            With currentlySelectedPointGroup
                chkboxControl(Index_Checkbox_DataPoints_Draw).Checked = .getIsVisible
                chkboxControl(Index_Checkbox_DataPoints_DrawBorelines).Checked = .getDrawBoreline
                chkboxControl(Index_Checkbox_DataPoints_TransparencyBasedOnValue).Checked = .getTransparencyBasedOnValue
                liPointSize = .PointSize_Pixels
                loadPointSizesComboBox(CInt(cview3d.getSee3D.getMaximumPointSize), liPointSize)
            End With
            LoadTextBoxValue((cview3d), index_txt_DataPoints_PointSize_Pixels)
        End If

        bEnabled = Not currentlySelectedPointGroup Is Nothing
        chkboxControl(Index_Checkbox_DataPoints_Draw).Enabled = bEnabled
        chkboxControl(Index_Checkbox_DataPoints_DrawBorelines).Enabled = bEnabled
        chkboxControl(Index_Checkbox_DataPoints_TransparencyBasedOnValue).Enabled = bEnabled
        cmbPointSize.Enabled = bEnabled
        mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore = bOld
    End Sub

    ''' <summary>
    ''' The border levels frame shows only while border shells are allowed.
    ''' </summary>
    Private Sub updateBorderShellOptionsVisibility()
        frmIsoshells.Item(enmIndexMultipleShellOptions.BorderShells).Visible = mvarbAllowBorderShellStuff
    End Sub

    ''' <summary>
    ''' The multiple shells frame shows only while multiple isosurface shells are allowed.
    ''' </summary>
    Private Sub updateMultipleShellsOptionsVisibility()
        frmIsoshells.Item(enmIndexMultipleShellOptions.MultipleIsosurfaceShells).Visible = mvarbAllowMultipleIsosurfaceShells
    End Sub

    ''' <summary>
    ''' The typed transparency (0 to 1) goes to the elevation grid picked in the list and the plot
    ''' is redrawn. Anything else puts the grid's own value back in the box.
    ''' </summary>
    Private Sub updateElevationGridTransparency()
        Dim currentlySelectedElevationGrid As ThreeD.CElevationGrid
        Dim dTransparency As Double

        currentlySelectedElevationGrid = getCurrentlySelectedElevationGrid()
        If currentlySelectedElevationGrid Is Nothing Then Exit Sub

        If IsNumeric(txtElevationGridTransparency.Text) Then
            dTransparency = CDbl(txtElevationGridTransparency.Text)
            If dTransparency >= 0 And dTransparency <= 1 Then
                currentlySelectedElevationGrid.transparency = dTransparency
                mvarCView3D.getSee3D.v5doUpdatePlot()
                Exit Sub
            End If
        End If
        txtElevationGridTransparency.Text = CStr(currentlySelectedElevationGrid.transparency)
    End Sub

    ''' <summary>
    ''' The counterpart of LoadLabelsInfo: boxes 1 to 5 are the main title, subtitle and the three
    ''' axis titles, box 6 the axes font scale, which must be a positive number.
    ''' </summary>
    Private Sub updateLabelValuesFromTextBoxes(ByVal cview3d As ThreeD.CView3D, ByVal Index As Integer)
        Dim dFontScale As Double

        If cview3d Is Nothing Then Exit Sub
        If cview3d.getSee3D Is Nothing Then Exit Sub

        With cview3d.getSee3D()
            Select Case Index
                Case index_labels_MainTitle
                    .Maintitle = txt_Labels(Index).Text
                Case index_labels_SubTitle
                    .Subtitle = txt_Labels(Index).Text
                Case index_labels_X_Axis
                    .XAxisTitle = txt_Labels(Index).Text
                Case index_labels_Y_Axis
                    .YAxisTitle = txt_Labels(Index).Text
                Case index_labels_Z_Axis
                    .ZAxisTitle = txt_Labels(Index).Text
                Case index_labels_Axes_Font_Scale
                    If IsNumeric(txt_Labels(Index).Text) AndAlso CDbl(txt_Labels(Index).Text) > 0 Then
                        dFontScale = CDbl(txt_Labels(Index).Text)
                        .v5doFontScaleChange(dFontScale)
                        UpdateFontScaleButton(dFontScale)
                    Else
                        LoadLabelsInfo(cview3d)
                    End If
                    Exit Sub
                Case Else
                    Exit Sub
            End Select
            .v5doUpdatePlot()
        End With
    End Sub

    ''' <summary>
    ''' The counterpart of LoadTextBoxValue for the boxes of txtControl: a number typed in box Index
    ''' goes to the view property that box shows, and the plot is redrawn. Text that is not a
    ''' number, or a value out of range, is replaced by the view's value.
    ''' </summary>
    Private Sub updateValuesFromTextBoxes(ByVal cview3d As ThreeD.CView3D, ByVal Index As Integer, ByVal enmWhy As WHY_UPDATING_FROM_TEXTBOX)
        Dim dNumber As Double
        Dim dOther As Double
        Dim bOldIgnore As Boolean
        Dim bApplied As Boolean
        Dim liPlane As Integer
        Dim liCoefficient As Integer
        Dim currentlySelectedPointGroup As ThreeD.PointGroup

        If cview3d Is Nothing Then Exit Sub
        If Not mvarbControlsSetUp Then Exit Sub

        With txtControl.Item(Index)
            If Not IsNumeric(.Text) Then
                LoadTextBoxValue(cview3d, Index)
                Exit Sub
            End If
            dNumber = CDbl(.Text)
        End With

        ' The view's own change event would reload every box while this one is being applied.
        bOldIgnore = bCurrentlyDoingSomethingThatMayFireCView3dChanged_ButIgnore
        bCurrentlyDoingSomethingThatMayFireCView3dChanged_ButIgnore = True
        bApplied = True

        If (Index = Index_MinView) Then
            dOther = cview3d.MaximumValuetoView
            cview3d.SetMinandMaxValuetoViewQuietly(dNumber, dOther)
        ElseIf (Index = Index_MaxView) Then
            dOther = cview3d.MinimumValuetoView
            cview3d.SetMinandMaxValuetoViewQuietly(dOther, dNumber)
        ElseIf (Index = Index_Alpha_for_Transparency) Then
            If dNumber >= 0 And dNumber <= 1 Then cview3d.Alpha_for_Transparency = dNumber Else bApplied = False
        ElseIf (Index = Index_Angles(1)) Then
            cview3d.getCRotation.setXAngle_Degrees(dNumber)
        ElseIf (Index = Index_Angles(2)) Then
            cview3d.getCRotation.setYAngle_Degrees(dNumber)
        ElseIf (Index = Index_Angles(3)) Then
            cview3d.getCRotation.setZAngle_Degrees(dNumber)
        ElseIf (Index = Index_AngleMove(1)) Then
            cview3d.getCRotation.setXangleDelta_Degrees(dNumber)
        ElseIf (Index = Index_AngleMove(2)) Then
            cview3d.getCRotation.setYAngleDelta_Degrees(dNumber)
        ElseIf (Index = Index_AngleMove(3)) Then
            cview3d.getCRotation.setZAngleDelta_Degrees(dNumber)
        ElseIf (Index = Index_Perspective(1)) Then
            cview3d.getCPerspective.FieldofView = dNumber
        ElseIf (Index = Index_Perspective(2)) Then
            cview3d.getCPerspective.Aspect = dNumber
        ElseIf (Index = Index_Perspective(3)) Then
            cview3d.getCPerspective.ZNear = dNumber
        ElseIf (Index = Index_Perspective(4)) Then
            cview3d.getCPerspective.ZFar = dNumber
        ElseIf (Index = Index_Translations(1)) Then
            cview3d.getCTranslation.X.Value = dNumber
        ElseIf (Index = Index_Translations(2)) Then
            cview3d.getCTranslation.Y.Value = dNumber
        ElseIf (Index = Index_Translations(3)) Then
            cview3d.getCTranslation.Z.Value = dNumber
        ElseIf (Index = Index_TranslateDiff(1)) Then
            cview3d.getCTranslation.X.delta = dNumber
        ElseIf (Index = Index_TranslateDiff(2)) Then
            cview3d.getCTranslation.Y.delta = dNumber
        ElseIf (Index = Index_TranslateDiff(3)) Then
            cview3d.getCTranslation.Z.delta = dNumber
        ElseIf (Index = Index_Scaling(1)) Then
            cview3d.getCScaling.X.Value = dNumber
        ElseIf (Index = Index_Scaling(2)) Then
            cview3d.getCScaling.Y.Value = dNumber
        ElseIf (Index = Index_Scaling(3)) Then
            cview3d.getCScaling.Z.Value = dNumber
        ElseIf (Index = Index_Scaling(4)) Then
            If dNumber > 0 Then
                cview3d.getSee3D.v5doFontScaleChange(dNumber)
                UpdateFontScaleButton(dNumber)
            Else
                bApplied = False
            End If
        ElseIf (Index = txt_index_NumberOfMirrorReflections) Then
            If dNumber >= 0 Then cview3d.NumberTimesMirrorsReflect = CInt(dNumber) Else bApplied = False
        ElseIf (Index = index_txtTexture_NumberTimesTextureWidthFitsinBoundingCube) Then
            If dNumber > 0 Then cview3d.NumberTimesTextureWidthFitsinBoundingCube = dNumber Else bApplied = False
        ElseIf (Index = index_txtTexture_NumberTimesTextureHeightFitsinBoundingCube) Then
            If dNumber > 0 Then cview3d.NumberTimesTextureHeightFitsinBoundingCube = dNumber Else bApplied = False
        ElseIf (Index = index_txt_DataPoints_PointSize_Pixels) Then
            currentlySelectedPointGroup = getCurrentlySelectedPointGroup()
            If currentlySelectedPointGroup Is Nothing Or dNumber < 1 Then
                bApplied = False
            Else
                currentlySelectedPointGroup.PointSize_Pixels = CInt(dNumber)
            End If
        Else
            ' The coefficient boxes of the three arbitrary clipping planes: columns 0 to 3 are a,
            ' b, c and d.
            bApplied = False
            For liPlane = 0 To 2
                For liCoefficient = 0 To 3
                    If Index = index_txtbox_clippingPlanes_Value(liPlane, liCoefficient) Then
                        Select Case liCoefficient
                            Case 0 : cview3d.clipPlaneInfo.setPlane_a(liPlane, dNumber)
                            Case 1 : cview3d.clipPlaneInfo.setPlane_b(liPlane, dNumber)
                            Case 2 : cview3d.clipPlaneInfo.setPlane_c(liPlane, dNumber)
                            Case 3 : cview3d.clipPlaneInfo.setPlane_d(liPlane, dNumber)
                        End Select
                        bApplied = True
                    End If
                Next liCoefficient
            Next liPlane
        End If

        bCurrentlyDoingSomethingThatMayFireCView3dChanged_ButIgnore = bOldIgnore

        If bApplied Then
            mvarCView3D.getSee3D.v5doUpdatePlot()
            ' After Enter the box stays on the value for the next edit.
            If enmWhy = WHY_UPDATING_FROM_TEXTBOX.HIT_ENTER Then txtControl.Item(Index).SelectAll()
        Else
            LoadTextBoxValue(cview3d, Index)
        End If
    End Sub

    ''' <summary>
    ''' Enter, or leaving the box (which passes no key), applies an axis minimum, maximum or number
    ''' of ticks. A minimum not below the maximum, a tick count below 1 or text that is not a
    ''' number puts the view's value back.
    ''' </summary>
    Private Sub txtControlAxes_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim Index As Short = txtControlAxes.GetIndex(eventSender)
        Dim liAxis As Integer
        Dim liColumn As Integer
        Dim dNumber As Double
        Dim dMinimum As Double
        Dim dMaximum As Double
        Dim cview3d As ThreeD.CView3D = mvarCView3DCurrentlyViewing

        If eventArgs.KeyCode <> System.Windows.Forms.Keys.Enter And eventArgs.KeyCode <> System.Windows.Forms.Keys.None Then Exit Sub
        If cview3d Is Nothing Then Exit Sub

        ' Boxes are numbered row by row from 1: box 6 is the Y axis, number of ticks.
        liAxis = (Index - 1) \ 3 + 1
        liColumn = (Index - 1) Mod 3 + 1

        If IsNumeric(txtControlAxes(Index).Text) Then
            dNumber = CDbl(txtControlAxes(Index).Text)
            dMinimum = getAxesInfoValue(cview3d, liAxis, enmAxesInfo.enmAxesInfo_AxesInfo_Minimum)
            dMaximum = getAxesInfoValue(cview3d, liAxis, enmAxesInfo.enmAxesInfo_AxesInfo_Maximum)
            Select Case liColumn
                Case enmAxesInfo.enmAxesInfo_AxesInfo_Minimum
                    If dNumber < dMaximum Then
                        Select Case liAxis
                            Case 1 : cview3d.XAxisMinimum = dNumber
                            Case 2 : cview3d.YAxisMinimum = dNumber
                            Case 3 : cview3d.ZAxisMinimum = dNumber
                        End Select
                        mvarCView3D.getSee3D.v5doUpdatePlot()
                        Exit Sub
                    End If
                Case enmAxesInfo.enmAxesInfo_AxesInfo_Maximum
                    If dNumber > dMinimum Then
                        Select Case liAxis
                            Case 1 : cview3d.XAxisMaximum = dNumber
                            Case 2 : cview3d.YAxisMaximum = dNumber
                            Case 3 : cview3d.ZAxisMaximum = dNumber
                        End Select
                        mvarCView3D.getSee3D.v5doUpdatePlot()
                        Exit Sub
                    End If
                Case enmAxesInfo.enmAxesInfo_AxesInfo_NumberTicks
                    If dNumber >= 1 Then
                        Select Case liAxis
                            Case 1 : cview3d.XAxisNumberTicks = CInt(dNumber)
                            Case 2 : cview3d.YAxisNumberTicks = CInt(dNumber)
                            Case 3 : cview3d.ZAxisNumberTicks = CInt(dNumber)
                        End Select
                        mvarCView3D.getSee3D.v5doUpdatePlot()
                        Exit Sub
                    End If
            End Select
        End If
        txtControlAxes(Index).Text = CStr(getAxesInfoValue(cview3d, liAxis, liColumn))
    End Sub

    ''' <summary>
    ''' Enter, or leaving the box, makes "at least" the point range filter with the typed value.
    ''' </summary>
    Private Sub txtPointRange_AtLeast_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim dLower As Double
        If eventArgs.KeyCode <> System.Windows.Forms.Keys.Enter And eventArgs.KeyCode <> System.Windows.Forms.Keys.None Then Exit Sub
        If mvarCView3DCurrentlyViewing Is Nothing Then Exit Sub

        If IsNumeric(txtPointRange_AtLeast.Text) Then
            dLower = CDbl(txtPointRange_AtLeast.Text)
            If mvarCView3DCurrentlyViewing.getCPointRangeOptions.setPointRangeAtLeast_ReturnsTrueIfChanged(dLower) Then
                mvarCView3D.getSee3D.v5doUpdatePlot()
            End If
        Else
            txtPointRange_AtLeast.Text = CStr(mvarCView3DCurrentlyViewing.getCPointRangeOptions.currentPointRangeAtLeast)
        End If
    End Sub

    ''' <summary>
    ''' Enter, or leaving the box, makes "at most" the point range filter with the typed value.
    ''' </summary>
    Private Sub txtPointRange_AtMost_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim dUpper As Double
        If eventArgs.KeyCode <> System.Windows.Forms.Keys.Enter And eventArgs.KeyCode <> System.Windows.Forms.Keys.None Then Exit Sub
        If mvarCView3DCurrentlyViewing Is Nothing Then Exit Sub

        If IsNumeric(txtPointRange_AtMost.Text) Then
            dUpper = CDbl(txtPointRange_AtMost.Text)
            If mvarCView3DCurrentlyViewing.getCPointRangeOptions.setPointRangeAtMost_ReturnsTrueIfChanged(dUpper) Then
                mvarCView3D.getSee3D.v5doUpdatePlot()
            End If
        Else
            txtPointRange_AtMost.Text = CStr(mvarCView3DCurrentlyViewing.getCPointRangeOptions.currentPointRangeAtMost)
        End If
    End Sub

    ''' <summary>
    ''' Enter, or leaving either box, makes "between" the point range filter once both bounds are
    ''' numbers with the lower one not above the upper one; otherwise the filter's bounds are put
    ''' back.
    ''' </summary>
    Private Sub txtPointRange_Between_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim dLower As Double
        Dim dUpper As Double
        If eventArgs.KeyCode <> System.Windows.Forms.Keys.Enter And eventArgs.KeyCode <> System.Windows.Forms.Keys.None Then Exit Sub
        If mvarCView3DCurrentlyViewing Is Nothing Then Exit Sub

        If IsNumeric(txtPointRange_Between(index_PointRangeBetween_Lower).Text) And IsNumeric(txtPointRange_Between(index_PointRangeBetween_Upper).Text) Then
            dLower = CDbl(txtPointRange_Between(index_PointRangeBetween_Lower).Text)
            dUpper = CDbl(txtPointRange_Between(index_PointRangeBetween_Upper).Text)
            If dLower <= dUpper Then
                If mvarCView3DCurrentlyViewing.getCPointRangeOptions.setPointRangeBetween_ReturnsTrueIfChanged(dLower, dUpper) Then
                    mvarCView3D.getSee3D.v5doUpdatePlot()
                End If
                Exit Sub
            End If
        End If
        With mvarCView3DCurrentlyViewing.getCPointRangeOptions
            txtPointRange_Between(index_PointRangeBetween_Lower).Text = CStr(.currentPointRangeBetween_Lower)
            txtPointRange_Between(index_PointRangeBetween_Upper).Text = CStr(.currentPointRangeBetween_Upper)
        End With
    End Sub

End Class
