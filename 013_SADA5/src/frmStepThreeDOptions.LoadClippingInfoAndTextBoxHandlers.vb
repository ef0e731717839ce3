' Copies a CView3D's current settings into this options form's controls: label texts, axis-aligned
' and arbitrary clipping planes, mirror settings and texture tiling. Leave and LostFocus events
' reuse the KeyUp or slider-update handlers, so leaving a box has the same effect as pressing a
' key in it. Box-chair handlers act only while mvarbControlsSetUp is True, so filling those boxes
' during setup does not feed values back. Selecting a tab reloads that tab's controls before
' ArrangeControls runs. Moving the form passes its bounds to gclsStepForms for the other step
' windows.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmStepThreeDOptions
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    '////////////////////////////////////////////////

    '---------------------------------------------------------
    ' Controls for Mirrors
    '---------------------------------------------------------

    Public Sub LoadLabelsInfo(ByRef cview3d As ThreeD.CView3D)
        ' txt_Labels is filled from index 1 upward; this method never touches index 0, and it
        ' calls getSee3D again for each title.
        txt_Labels(1).Text = cview3d.getSee3D().Maintitle
        txt_Labels(2).Text = cview3d.getSee3D().Subtitle
        txt_Labels(3).Text = cview3d.getSee3D().XAxisTitle
        txt_Labels(4).Text = cview3d.getSee3D().YAxisTitle
        txt_Labels(5).Text = cview3d.getSee3D().ZAxisTitle
        ' CStr uses the current culture, so the decimal separator shown here follows the machine's
        ' locale settings.
        txt_Labels(6).Text = CStr(cview3d.getClsText3DOpenGL.dFontScaleFactor)
    End Sub
    ''' <summary>
    ''' Each axis uses a pair of controls: the text box shows the cut position and the slider shows
    ''' that position as a percentage of the grid's extent on the same axis.
    ''' </summary>
    Public Sub LoadClippingInfo(ByRef cview3d As ThreeD.CView3D)
        Dim clipPlaneInfo As ThreeD.CClippingPlaneInfo
        Dim cthreedgrid As ThreeD.CThreeDGrid
        Dim see As ThreeD.See3D

        ' ---------------------------------------------------------------------- 
        ' == get the current clipPlaneInfo ==
        ' ----------------------------------------------------------------------
        clipPlaneInfo = cview3d.clipPlaneInfo
        ' ---------------------------------------------------------------------- 
        ' == get the current cthreedgrid ==
        ' ----------------------------------------------------------------------
        see = cview3d.getSee3D
        cthreedgrid = see.getCThreeDGrid

        ' ---------------------------------------------------------------------- 
        ' == Set initial state of clipping plane 1 (x) controls  ==
        ' ----------------------------------------------------------------------
        chkClipping(0).CheckState = VB.IIf(clipPlaneInfo.clipPlaneEnabled(0), 1, 0)
        ' The plane's d term is negated to get the cut position along x; for example, d = -3 shows
        ' "3".
        txtClipping(0).Text = CStr(clipPlaneInfo.getPlane_d(0) * -1.0)
        ' This guard prevents a division by zero when the grid has no extent along x; in that case
        ' the slider keeps whatever value it had before.
        If cthreedgrid.xWidth <> 0.0 Then
            ' Worked example: if xMin = 2, xWidth = 10 and the position is 5, then 100 * (5 - 2) /
            ' 10 = 30. Option Strict Off lets this Double be assigned to Value without an explicit
            ' conversion.
            sliderClipping(0).Value = 100 * (((clipPlaneInfo.getPlane_d(0) * -1.0) - cthreedgrid.xMin) / (cthreedgrid.xWidth))
        End If
        ' The lower-side option is checked only when whichSideToClip is -1; any other value
        ' unchecks it.
        optClipping_LowerSideOfValue(0).Checked = clipPlaneInfo.whichSideToClip(0) = -1

        ' ---------------------------------------------------------------------- 
        ' == Set initial state of clipping plane 2 (y) controls  ==
        ' ----------------------------------------------------------------------
        chkClipping(1).CheckState = VB.IIf(clipPlaneInfo.clipPlaneEnabled(1), 1, 0)
        ' This is the y-plane version of the x-plane logic above, using the y extent of the same
        ' grid.
        txtClipping(1).Text = CStr(clipPlaneInfo.getPlane_d(1) * -1.0)
        If cthreedgrid.yWidth <> 0.0 Then
            ' Skipped when yWidth is 0, for the same reason as the x case.
            sliderClipping(1).Value = 100 * (((clipPlaneInfo.getPlane_d(1) * -1.0) - cthreedgrid.yMin) / (cthreedgrid.yWidth))
        End If
        optClipping_LowerSideOfValue(1).Checked = clipPlaneInfo.whichSideToClip(1) = -1

        ' ---------------------------------------------------------------------- 
        ' == Set initial state of clipping plane 3 (z) controls  ==
        ' ----------------------------------------------------------------------
        chkClipping(2).CheckState = VB.IIf(clipPlaneInfo.clipPlaneEnabled(2), 1, 0)
        ' This is the z-plane version, using index 2 and the grid's z extent.
        txtClipping(2).Text = CStr(clipPlaneInfo.getPlane_d(2) * -1.0)
        If cthreedgrid.zWidth <> 0.0 Then
            sliderClipping(2).Value = 100 * (((clipPlaneInfo.getPlane_d(2) * -1.0) - cthreedgrid.zMin) / (cthreedgrid.zWidth))
        End If
        optClipping_LowerSideOfValue(2).Checked = clipPlaneInfo.whichSideToClip(2) = -1
    End Sub
    ''' <summary>
    ''' Unlike the methods that take a CView3D parameter, this one reads the form's own cview3d
    ''' member. It is called from the tab-change handler whenever the arbitrary-planes tab is
    ''' selected.
    ''' </summary>
    Public Sub loadClippingPlaneInfoArbitraryPlanes()
        Dim clipPlaneInfo As ThreeD.CClippingPlaneInfo
        Dim icounter As Long

        ' ---------------------------------------------------------------------- 
        ' == Set initial state of clipping controls ==
        ' ----------------------------------------------------------------------
        clipPlaneInfo = cview3d.clipPlaneInfo
        ' Planes 0 to 2 are the same three slots that LoadClippingInfo treats as the x, y and z
        ' planes.
        For icounter = 0 To 2
            ' IIf returns 1 or 0, and Option Strict Off converts that to Boolean for Checked.
            chkboxControl(index_checkbox_clippingPlanes_Draw(icounter)).Checked = VB.IIf(clipPlaneInfo.clipPlaneEnabled(icounter), 1, 0)
            ' index_txtbox_clippingPlanes_Value maps a (plane, coefficient) pair to an index in
            ' txtControl; coefficient 0 to 3 stands for a, b, c and d in that order.
            txtControl(index_txtbox_clippingPlanes_Value(icounter, 0)).Text = CStr(clipPlaneInfo.getPlane_a(icounter))
            txtControl(index_txtbox_clippingPlanes_Value(icounter, 1)).Text = CStr(clipPlaneInfo.getPlane_b(icounter))
            txtControl(index_txtbox_clippingPlanes_Value(icounter, 2)).Text = CStr(clipPlaneInfo.getPlane_c(icounter))
            ' Here d is shown exactly as stored, whereas LoadClippingInfo shows it negated, so the
            ' same plane can display opposite signs on the two tabs.
            txtControl(index_txtbox_clippingPlanes_Value(icounter, 3)).Text = CStr(clipPlaneInfo.getPlane_d(icounter))
        Next icounter
    End Sub
    ''' <summary>
    ''' This sets the mirror check box and the reflection count from the view.
    ''' </summary>
    Public Sub LoadMirrorCView3D(ByRef cview3d As ThreeD.CView3D)
        If cview3d.bShowMirrors = True Then
            chkShowMirrors.CheckState = System.Windows.Forms.CheckState.Checked
			
        Else
            chkShowMirrors.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        ' txt_index_NumberOfMirrorReflections selects which element of the shared txtControl array
        ' holds the count.
        txtControl(txt_index_NumberOfMirrorReflections).Text = CStr(cview3d.NumberTimesMirrorsReflect)
    End Sub
    Public Sub LoadTextureCView3D(ByRef cview3d As ThreeD.CView3D)
        With cview3d
            ' These two counts are the texture repeats across the bounding cube's width and
            ' height.
            txtTexture_NumberTimesTextureWidthFitsinBoundingCube.Text = CStr(.NumberTimesTextureWidthFitsinBoundingCube)
            txtTexture_NumberTimesTextureHeightFitsinBoundingCube.Text = CStr(.NumberTimesTextureHeightFitsinBoundingCube)
            ' Option 0 is the Z plane, option 1 is the X plane and option 2 is the Y plane; if the
            ' value is none of these, no option button changes.
            Select Case .enmWhichPlaneToPasteTextureOn
                Case ThreeD.enmPlane.enmPasteTexture_ZPlane
                    optTexture(0).Checked = True
                Case ThreeD.enmPlane.enmPasteTexture_XPlane
                    optTexture(1).Checked = True
                Case ThreeD.enmPlane.enmPasteTexture_YPlane
                    optTexture(2).Checked = True
            End Select
        End With
    End Sub

#Region "Buttons"

    '/////////////////////////////////////////////////////////////////////////

    Public Sub UpdateNumberDigitsShownButton(ByRef NumberDigits As Integer)
        ' The & in the caption makes G the button's keyboard access key.
        cmdNumberDigits.Text = "Di&gits: " & CStr(NumberDigits)
    End Sub
    Public Sub UpdateFontScaleButton(ByRef dFontScale As Double)
        ' The "0.00E+0" format always gives two decimals in scientific notation; for example, 1.5
        ' becomes "1.50E+0".
        cmdFontScale.Text = "Axes Font Scale: " & Format(dFontScale, "0.00E+0")
    End Sub

#End Region

#Region "text box events for changing axes maximum and minimum"
    '===================================================================================================
    '=== Text Box Change Events
    '===================================================================================================
    Private Sub txtControlAxes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtControlAxes.Leave
        ' The control array's index identifies which axis text box lost focus, and that same
        ' element is passed on to the KeyUp handler.
        Dim Index As Short = txtControlAxes.GetIndex(eventSender)
        ' A synthetic Shift key event is sent so that the KeyUp handler runs on focus loss without
        ' simulating an Enter press.
        txtControlAxes_KeyUp(txtControlAxes.Item(Index), New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Shift))

    End Sub
    Private Sub txtPointRange_AtLeast_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPointRange_AtLeast.Leave
        ' Unlike the axes boxes, this box gets a synthetic Enter key event when it loses focus.
        txtPointRange_AtLeast_KeyUp(txtPointRange_AtLeast, New System.Windows.Forms.KeyEventArgs(CInt(System.Windows.Forms.Keys.Enter)))
    End Sub
    Private Sub txtPointRange_Between_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPointRange_Between.Leave
        Dim Index As Short = txtPointRange_Between.GetIndex(eventSender)
        ' This follows the same pattern as the axes boxes: it looks up the array index, then sends
        ' a Shift KeyUp to that element.
        txtPointRange_Between_KeyUp(txtPointRange_Between.Item(Index), New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Shift))

    End Sub
    Private Sub txtPointRange_Atmost_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPointRange_AtMost.Leave
        ' Like AtLeast, this box sends a synthetic Enter key event on Leave.
        txtPointRange_AtMost_KeyUp(txtPointRange_AtMost, New System.Windows.Forms.KeyEventArgs(CInt(System.Windows.Forms.Keys.Enter)))

    End Sub
#End Region

#Region "End up/down arrow events for changing iso value"
    '===================================================================================================
    '=== Up Down Change Events
    '===================================================================================================
    Private Sub upDownIsoLevel_DownClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles upDownIsoLevel.DownClick
        ' The iso level is changed on the view's See3D object directly; the form itself keeps no
        ' copy of the level.
        mvarCView3D.getSee3D().v5doBumpDownIsoLevel()
    End Sub

    Private Sub upDownIsoLevel_UpClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles upDownIsoLevel.UpClick
        mvarCView3D.getSee3D().v5doBumpUpIsoLevel()
    End Sub

#End Region

#Region "Form Click, Got focus, lost focus"
    Private Sub frmOptions_ChangeUICues(ByVal sender As System.Object, ByVal e As System.Windows.Forms.UICuesEventArgs) Handles MyBase.ChangeUICues

    End Sub

    Private Sub frmOptions_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
        ' Double-clicking the form background moves on to the next tab alignment.
        setNextTabAlignment()
    End Sub

#End Region

    ''' <summary>
    ''' These two values distinguish a textbox update triggered by losing focus from one triggered
    ''' by pressing Enter.
    ''' </summary>
    Enum WHY_UPDATING_FROM_TEXTBOX
        LOST_FOCUS
        HIT_ENTER
    End Enum

    Public Enum enmAxesInfo
        ''' <summary>
        ''' _Start and _Stop share their values with Minimum and NumberAtZMax, so a loop from Start
        ''' to Stop visits all six entries, 1 through 6.
        ''' </summary>
        enmAxesInfo_AxesInfo_Start = 1
        'Axes info 1
        enmAxesInfo_AxesInfo_Minimum = 1
        'Axes info 2
        enmAxesInfo_AxesInfo_Maximum = 2
        'Axes info 3
        enmAxesInfo_AxesInfo_NumberTicks = 3
        'Axes info 4
        enmAxesInfo_DrawNumbers = 4
        'Axes info 5
        enmAxesInfo_AxesInfo_NumberAtZMin = 5
        'Axes info 6
        enmAxesInfo_AxesInfo_NumberAtZMax = 6
        enmAxesInfo_AxesInfo_Stop = 6
    End Enum
    ''' <summary>
    ''' BorderShells is 0 and MultipleIsosurfaceShells is 1, since they get default enum numbering.
    ''' </summary>
    Public Enum enmIndexMultipleShellOptions
        BorderShells
        MultipleIsosurfaceShells
    End Enum

    Private Sub tabStripOptionsNet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabStripOptionsNet.SelectedIndexChanged
        ' This check guards against the event firing while the tab collection is empty, which can
        ' happen during construction or teardown.
        If tabStripOptionsNet.TabPages.Count > 0 Then
            If tabStripOptionsNet.SelectedTab Is Nothing = False Then
                ' Only the Views tab and the arbitrary clipping tab refresh their controls from
                ' the view on selection; any other tab is only rearranged.
                If tabStripOptionsNet.SelectedTab Is tabViews Then
                    updateControlsOnFrameForViewsControls()
                ElseIf tabStripOptionsNet.SelectedTab Is tabClippingPlanes_Other Then
                    loadClippingPlaneInfoArbitraryPlanes()
                End If
            End If
            ' ArrangeControls runs after any reload, for every selected tab, including when
            ' SelectedTab is Nothing.
            ArrangeControls()
        End If
    End Sub
    Private Sub tabViews_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabViews.Click

    End Sub

    Private Sub txtBoxChair_x_length_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBoxChair_x_length.TextChanged
        If mvarbControlsSetUp = True Then

        End If
    End Sub
    Private Sub txtBoxChair_x_length_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBoxChair_x_length.KeyDown
        ' This flag stops an Enter pressed before setup finishes from reaching the slider update.
        If mvarbControlsSetUp = True Then
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                ' Argument 0, 1 or 2 selects the x, y or z box-chair length.
                updateBoxChairCut_Length_SliderFromTextBox(0)
            End If
        End If
    End Sub
    Private Sub txtBoxChair_y_length_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBoxChair_y_length.KeyDown
        If mvarbControlsSetUp = True Then
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                updateBoxChairCut_Length_SliderFromTextBox(1)
            End If
        End If
    End Sub
    Private Sub txtBoxChair_z_length_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBoxChair_z_length.KeyDown
        If mvarbControlsSetUp = True Then
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                updateBoxChairCut_Length_SliderFromTextBox(2)
            End If
        End If
    End Sub
    Private Sub txtBoxChair_x_length_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBoxChair_x_length.LostFocus
        ' Losing focus commits the text the same way Enter does, so a value typed and then tabbed
        ' away from is not lost.
        If mvarbControlsSetUp = True Then
            updateBoxChairCut_Length_SliderFromTextBox(0)
        End If
    End Sub
    Private Sub txtBoxChair_y_length_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBoxChair_y_length.LostFocus
        If mvarbControlsSetUp = True Then
            updateBoxChairCut_Length_SliderFromTextBox(1)
        End If
    End Sub
    Private Sub txtBoxChair_z_length_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBoxChair_z_length.LostFocus
        If mvarbControlsSetUp = True Then
            updateBoxChairCut_Length_SliderFromTextBox(2)
        End If
    End Sub
    '=====================================================================================
    'This routine will be called when the user has tabbed to a panel or
    '  used the mouse to move this form and has stopped moving the form
    '=====================================================================================
    Private Sub ThisFormJustGotMovede(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        ' gclsStepForms can be Nothing, for example when the form moves before the step-forms
        ' manager exists; in that case the move is not propagated.
        If gclsStepForms Is Nothing = False Then
            ' This passes the full bounds, not just the location, so the other step windows take
            ' on both this form's size and its position.
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub

End Class
