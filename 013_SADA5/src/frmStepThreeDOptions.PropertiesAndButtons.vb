' Connects the options dialog to a ThreeD.CView3D view and a texture object, keeps per-tab
' visibility flags, and enables or disables groups of cut, shell and isosurface controls. Setting
' cview3d stores the main view and its view-of-view, makes the main view the one being edited, and
' fills the controls through LoadValuesIntoControls. cmdViewofView then switches editing between
' the two views, and every activation of the form reloads the controls. The button handlers pass
' their actions to the main view's getSee3D object, so cview3d must be set before any of those
' buttons is used. Form_Initialize_Renamed sets the flag defaults that the visibility properties
' later change.
Option Strict Off
Option Explicit On
Imports ThreeD.Axis3d
Imports ThreeD.Grid
Imports ThreeD.Shape3D
Imports AxMSComDlg


Partial Public Class frmStepThreeDOptions
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Switches every box-cut control together: three Label11 and three Label10 items, six
    ''' optBoxChairAtWhich options, three frames, three length text boxes, three sliders and the
    ''' enclosing frame. bEnabled is passed ByRef but is only read here.
    ''' </summary>
    Public Sub updateFrameBoxCutPropertiesEnabledDisabled(ByRef bEnabled As Boolean)
        Label11.Item(0).Enabled = bEnabled
        Label11.Item(1).Enabled = bEnabled
        Label11.Item(2).Enabled = bEnabled

        Label10.Item(0).Enabled = bEnabled
        Label10.Item(1).Enabled = bEnabled
        Label10.Item(2).Enabled = bEnabled

        optBoxChairAtWhich.Item(0).Enabled = bEnabled
        optBoxChairAtWhich.Item(1).Enabled = bEnabled
        optBoxChairAtWhich.Item(2).Enabled = bEnabled
        optBoxChairAtWhich.Item(3).Enabled = bEnabled
        optBoxChairAtWhich.Item(4).Enabled = bEnabled
        optBoxChairAtWhich.Item(5).Enabled = bEnabled

        frameBoxChairWhich.Item(0).Enabled = bEnabled
        frameBoxChairWhich.Item(1).Enabled = bEnabled
        frameBoxChairWhich.Item(2).Enabled = bEnabled

        txtBoxChair_x_length.Enabled = bEnabled
        txtBoxChair_y_length.Enabled = bEnabled
        txtBoxChair_z_length.Enabled = bEnabled

        sliderBoxChairCut_Length(0).Enabled = bEnabled
        sliderBoxChairCut_Length(1).Enabled = bEnabled
        sliderBoxChairCut_Length(2).Enabled = bEnabled

        frameBoxCutProperties.Enabled = bEnabled

    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the option that turns on and for the one that turns off, so testing
    ''' Checked runs the update once per switch. Checked is resolved at run time on the Object
    ''' sender because Option Strict is Off.
    ''' </summary>
    Private Sub optionCutsNone_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles optionCutsNone.CheckedChanged
        If eventSender.Checked Then Call updateFrameBoxCutPropertiesEnabledDisabledBasedOnState()
    End Sub

    Private Sub optionDoBoxCut_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles optionDoBoxCut.CheckedChanged
        If eventSender.Checked Then Call updateFrameBoxCutPropertiesEnabledDisabledBasedOnState()
    End Sub

    Private Sub optionDoHingeCut_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles optionDoHingeCut.CheckedChanged
        If eventSender.Checked Then Call updateFrameBoxCutPropertiesEnabledDisabledBasedOnState()
    End Sub

    ''' <summary>
    ''' Has no storage of its own; it returns the txtControl array element at
    ''' txt_index_NumberOfMirrorReflections, so callers get the same control the array holds.
    ''' </summary>
    Friend ReadOnly Property txtNumberTimesMirrorsReflect() As TextBox
        Get
            txtNumberTimesMirrorsReflect = txtControl.Item(txt_index_NumberOfMirrorReflections)
        End Get
    End Property


    ''' <summary>
    ''' Value must not be Nothing, because the setter reads Value.CView3DforViewofView. Each
    ''' assignment returns the dialog to main-view mode: the flag and button caption are set to the
    ''' same state that cmdViewofView uses for editing the main view, and the controls are reloaded
    ''' from that view.
    ''' </summary>
    Public Overloads Property cview3d() As ThreeD.CView3D

        Get
            Return mvarCView3D

        End Get
        Set(ByVal Value As ThreeD.CView3D)
            mvarCView3D = Value
            'Important to set mvarCView3DofView BEFORE we set mvarCView3DCurrentlyViewing,
            'because they always try to change the view of the view (and a lot of code builds upon itself of course!)
            mvarCView3DofView = Value.CView3DforViewofView
            mvarCView3DCurrentlyViewing = Value
            mvarbViewingViewofView = False
            cmdViewofView.Text = "Modify View of View"

            LoadValuesIntoControls(mvarCView3DCurrentlyViewing)

        End Set
    End Property

    ''' <summary>
    ''' Only stores the reference. cmdTexture_Click does nothing while this is Nothing, and it
    ''' writes the chosen file into this object.
    ''' </summary>
    Public Overloads Property clsImageTexture() As ThreeD.clsImageTextureSee3D
        Get
            Return mvarclsImageTexture
        End Get
        Set(ByVal Value As ThreeD.clsImageTextureSee3D)
            mvarclsImageTexture = Value

        End Set
    End Property

    ''' <summary>
    ''' The setter only acts when the path changes. It then stores the path, points
    ''' dirViewsDirectories at it and refreshes the file-based view list. Any error goes to the
    ''' handler, which logs it with the requested path. Because the field is assigned before the
    ''' directory control, the field already holds the new value if that step fails.
    ''' </summary>
    Friend Property CurrentViewDirectory() As String
        Get

            CurrentViewDirectory = mvar_views_CurrentDirectory

        Exit Property
        End Get
        Set(ByVal Value As String)
            On Error GoTo E_views_CurrentDirectory
            ' The empty Then branch makes repeating the current path a no-op, so the view list is
            ' not rebuilt.
            If mvar_views_CurrentDirectory = Value Then
            Else
                mvar_views_CurrentDirectory = Value
                dirViewsDirectories.Path = mvar_views_CurrentDirectory
                Call updateViewsInfo_filebased()

            End If
            Exit Property
E_views_CurrentDirectory:
            logError("Error setting current view directory to '" & Value & "'", Err.Description, Err.Number, Erl, True)

        End Set
    End Property

    ''' <summary>
    ''' Each show...Tab property below follows the same pattern: the setter stores the flag and then
    ''' calls its own update...Visibility routine, so the tab layout follows immediately. All of
    ''' these flags start as True in Form_Initialize_Renamed.
    ''' </summary>
    Friend Property showViewsTab() As Boolean
        Get
            showViewsTab = mvarShowViewsTab
        Exit Property
        End Get
        Set(ByVal Value As Boolean)
            mvarShowViewsTab = Value
            updateViewsTabVisibility()
        End Set
    End Property
    Friend Property showLabelTab() As Boolean
        Get
            showLabelTab = mvarShowLabelTab
        Exit Property
        End Get
        Set(ByVal Value As Boolean)
            mvarShowLabelTab = Value
            updateLabelTabVisibility()
        End Set
    End Property
    Friend Property showMirrorTab() As Boolean
        Get
            showMirrorTab = mvarShowMirrorTab
        Exit Property
        End Get
        Set(ByVal Value As Boolean)
            mvarShowMirrorTab = Value
            updateMirrorTabVisibility()
        End Set
    End Property


    Friend Property showPerspectiveTab() As Boolean
        Get
            showPerspectiveTab = mvarShowPerspectiveTab
        Exit Property
        End Get
        Set(ByVal Value As Boolean)
            mvarShowPerspectiveTab = Value
            updatePerspectiveTabVisibility()
        End Set
    End Property
    Friend Property showSlicingTab() As Boolean
        Get
            showSlicingTab = mvarShowSlicingTab
        Exit Property
        End Get
        Set(ByVal Value As Boolean)
            mvarShowSlicingTab = Value
            updateSlicingTabVisibility()
        End Set
    End Property
    ''' <summary>
    ''' The property name and its backing field differ (showElevationGridTab uses
    ''' mvarShowElevationTab).
    ''' </summary>
    Friend Property showElevationGridTab() As Boolean
        Get
            showElevationGridTab = mvarShowElevationTab
        Exit Property
        End Get
        Set(ByVal Value As Boolean)
            mvarShowElevationTab = Value
            updateElevationTabVisibility()
        End Set
    End Property

    Friend Property show2DValueGridTab() As Boolean
        Get
            show2DValueGridTab = mvarShow2DValueGridTab
        Exit Property
        End Get
        Set(ByVal Value As Boolean)
            mvarShow2DValueGridTab = Value
            update2DValueGridTabVisibility()
        End Set
    End Property

    Friend Property showScalingTab() As Boolean
        Get
            showScalingTab = mvarShowScalingTab
        Exit Property
        End Get
        Set(ByVal Value As Boolean)
            mvarShowScalingTab = Value
            updateScalingTabVisibility()
        End Set
    End Property

    Friend Property showTranslationTab() As Boolean
        Get
            showTranslationTab = mvarShowTranslationTab
        Exit Property
        End Get
        Set(ByVal Value As Boolean)
            mvarShowTranslationTab = Value
            updateTranslationTabVisibility()
        End Set
    End Property

    ''' <summary>
    ''' Unlike the tab flags, this flag and bAllowMultipleIsosurfaceShells control option groups
    ''' inside a tab, through their own visibility routines.
    ''' </summary>
    Friend Property bAllowBorderShellStuff() As Boolean
        Get
            bAllowBorderShellStuff = mvarbAllowBorderShellStuff
        Exit Property
        End Get
        Set(ByVal Value As Boolean)
            mvarbAllowBorderShellStuff = Value
            updateBorderShellOptionsVisibility()
        End Set
    End Property
    Friend Property bAllowMultipleIsosurfaceShells() As Boolean
        Get
            bAllowMultipleIsosurfaceShells = mvarbAllowMultipleIsosurfaceShells
        Exit Property
        End Get
        Set(ByVal Value As Boolean)
            mvarbAllowMultipleIsosurfaceShells = Value
            updateMultipleShellsOptionsVisibility()
        End Set
    End Property

    Friend Property showRotationTab() As Boolean
        Get
            showRotationTab = mvarShowRotationTab
        Exit Property
        End Get
        Set(ByVal Value As Boolean)
            mvarShowRotationTab = Value
            updateRotationTabVisibility()
        End Set
    End Property

    ''' <summary>
    ''' Because the field is WithEvents, assigning a different view moves this form's event handlers
    ''' from the old object to the new one. That happens whenever cview3d or cmdViewofView swaps the
    ''' view being edited.
    ''' </summary>
    Private WithEvents mvarCView3DCurrentlyViewing As ThreeD.CView3D

    ''' <summary>
    ''' The setter only replaces the field. Unlike cview3d, it does not reload the controls, change
    ''' mvarbViewingViewofView or change the cmdViewofView caption.
    ''' </summary>
    Public Overloads Property CView3DCurrentlyViewing() As ThreeD.CView3D
        Get
            CView3DCurrentlyViewing = mvarCView3DCurrentlyViewing
            Exit Property

        End Get
        Set(ByVal Value As ThreeD.CView3D)
            mvarCView3DCurrentlyViewing = Value


        End Set
    End Property


    Private Sub chkAxesInfo_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAxesInfo.CheckStateChanged
        Dim Index As Short = chkAxesInfo.GetIndex(eventSender)

        Select Case Index


        End Select

    End Sub

    ''' <summary>
    ''' Switches the isosurface, block-range, shell and cut controls together.
    ''' lblHingeOptionsDisabled is shown only when they are disabled, and the shell and cut frames
    ''' are then moved down so the label stays uncovered.
    ''' </summary>
    Public Sub updateBlocksAndIsosurfaceEnabledBasedOnValue(ByRef blocksAndIsosurfaceEnabled As Boolean)
        chkboxControl.Item(Index_Checkbox_Isosurface).Enabled = blocksAndIsosurfaceEnabled
        chkboxControl.Item(Index_Checkbox_Isosurface).Refresh()

        chkboxControl.Item(Index_Checkbox_DrawCubesMoving).Enabled = blocksAndIsosurfaceEnabled
        lblControl.Item(Index_MinView).Enabled = blocksAndIsosurfaceEnabled
        lblControl.Item(Index_MaxView).Enabled = blocksAndIsosurfaceEnabled
        txtControl.Item(Index_MinView).Enabled = blocksAndIsosurfaceEnabled
        txtControl.Item(Index_MaxView).Enabled = blocksAndIsosurfaceEnabled
        lblIsoLevel.Enabled = blocksAndIsosurfaceEnabled
        txtIsoLevel.Enabled = blocksAndIsosurfaceEnabled
        upDownIsoLevel.Enabled = blocksAndIsosurfaceEnabled
        FrameSetViewValueRange.Enabled = blocksAndIsosurfaceEnabled
        lblHingeOptionsDisabled.Visible = Not blocksAndIsosurfaceEnabled
        chkPointRange_SyncWithLevel.Enabled = blocksAndIsosurfaceEnabled


        optionCutsNone.Enabled = blocksAndIsosurfaceEnabled
        optionDoHingeCut.Enabled = blocksAndIsosurfaceEnabled
        optionDoBoxCut.Enabled = blocksAndIsosurfaceEnabled
        frameShellOptions.Enabled = blocksAndIsosurfaceEnabled
        frameSingleShellOptions.Enabled = blocksAndIsosurfaceEnabled
        Label13.Enabled = blocksAndIsosurfaceEnabled
        Label14.Enabled = blocksAndIsosurfaceEnabled
        txtSingleIsosurface_MaxLevelForBoundary.Enabled = blocksAndIsosurfaceEnabled
        Label15.Enabled = blocksAndIsosurfaceEnabled
        cmb_SingleIsosurface_NumberLevelsForBoundary.Enabled = blocksAndIsosurfaceEnabled

        frmIsoshells.Item(0).Enabled = blocksAndIsosurfaceEnabled
        lblShells_Min.Item(0).Enabled = blocksAndIsosurfaceEnabled
        txtShells_Min.Item(0).Enabled = blocksAndIsosurfaceEnabled
        lblShells_Max.Item(0).Enabled = blocksAndIsosurfaceEnabled
        txtShells_Max.Item(0).Enabled = blocksAndIsosurfaceEnabled
        lblNumberShells.Item(0).Enabled = blocksAndIsosurfaceEnabled
        cmbNumberShells.Item(0).Enabled = blocksAndIsosurfaceEnabled


        frmIsoshells.Item(1).Enabled = blocksAndIsosurfaceEnabled
        chkMultiShellMode.Enabled = blocksAndIsosurfaceEnabled
        lblShells_Min.Item(1).Enabled = blocksAndIsosurfaceEnabled
        txtShells_Min.Item(1).Enabled = blocksAndIsosurfaceEnabled
        lblShells_Max.Item(1).Enabled = blocksAndIsosurfaceEnabled
        txtShells_Max.Item(1).Enabled = blocksAndIsosurfaceEnabled
        lblNumberShells.Item(1).Enabled = blocksAndIsosurfaceEnabled
        cmbNumberShells.Item(1).Enabled = blocksAndIsosurfaceEnabled

        frameAllCutOptions.Enabled = blocksAndIsosurfaceEnabled
        cmdApplyShellOptions.Enabled = blocksAndIsosurfaceEnabled

        ' The notice label is pinned to the top, so offset equals its height. For example, a
        ' height of 20 places frameShellOptions at Top 20 when disabled and at 0 when enabled. IIf
        ' returns Object, which is converted to Double here because Option Strict is Off.
        lblHingeOptionsDisabled.Top = 0
        Dim offset As Integer = lblHingeOptionsDisabled.Top + lblHingeOptionsDisabled.Height

        Call arrangeChairCutShells(IIf(blocksAndIsosurfaceEnabled, 0, offset))

    End Sub
    ''' <summary>
    ''' Stacks the layout from the top offset: the shell frame sits at (0, extra), the cut frame
    ''' directly below it, and the apply button to its right with matching tops. For example, with
    ''' extra 20, height 100 and width 300, the cut frame Top is 120 and the button is at Top 20,
    ''' Left 300.
    ''' </summary>
    Public Sub arrangeChairCutShells(ByVal extra As Double)
        frameShellOptions.Top = 0 + extra
        frameShellOptions.Left = 0

        frameAllCutOptions.Top = frameShellOptions.Top + frameShellOptions.Height
        frameAllCutOptions.Left = frameShellOptions.Left

        cmdApplyShellOptions.Top = frameShellOptions.Top
        cmdApplyShellOptions.Left = frameShellOptions.Left + frameShellOptions.Width
    End Sub
    ''' <summary>
    ''' Covers 3 directions × 4 level types, which is 12 checkboxes, with both loops starting at 1.
    ''' Index_CheckBoxes_DetailedInclude maps each pair to its position in chkboxControl.
    ''' </summary>
    Public Sub EnableDisableDetailedAxesIncludeCheckboxes(ByRef bEnable As Boolean)

        For iDirection As Integer = 1 To 3
            For i_LevelType As Integer = 1 To 4
                chkboxControl.Item(Index_CheckBoxes_DetailedInclude(iDirection, i_LevelType)).Enabled = bEnable
            Next
        Next iDirection

    End Sub
    ''' <summary>
    ''' This handler and the clipboard, print, save, zoom, title-font and font-colour handlers act
    ''' on mvarCView3D, the main view, even when the view-of-view is the one being edited.
    ''' </summary>
    Private Sub cmdBackgroundColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBackgroundColor.Click


        mvarCView3D.getSee3D.v5doChangeBackgroundColor()
        Exit Sub
    End Sub
    Private Sub cmdCopyToClipboard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopytoClipBoard.Click

        mvarCView3D.getSee3D.v5doCopytoClipBoard()
        Exit Sub

    End Sub

    ''' <summary>
    ''' The reset is applied to the main view through a late-bound call, but the controls are
    ''' reloaded from the view currently being edited, which can be the view-of-view.
    ''' </summary>
    Private Sub cmdDefaultView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefaultView.Click

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor


        CObj(mvarCView3D).SetViewtoDefault_Renamed()

        Call LoadValuesIntoControls(mvarCView3DCurrentlyViewing)

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Exit Sub
    End Sub
    Private Sub cmdTitleFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTitleFont.Click

        With CommonDialog1
            .Flags = 3 + 32768 + 131072 + 262144
            .ShowFont()

            ' Whatever font properties the dialog holds after ShowFont are passed straight to the
            ' title font call.
            Call mvarCView3D.getSee3D().v5doTitleFontChange(.FontName, .FontBold, .FontItalic, .FontSize, .FontUnderLine)

        End With
        Exit Sub

    End Sub
    Private Sub cmdFontColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFontColor.Click
        With CommonDialog1
            .ShowColor()
            ' ColorTranslator.ToOle turns the .NET Color from the dialog into the OLE colour
            ' integer that v5doFontColorChange takes.
            Call mvarCView3D.getSee3D().v5doFontColorChange(System.Drawing.ColorTranslator.ToOle(.Color))
        End With
        Exit Sub
    End Sub

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click

        mvarCView3D.getSee3D.v5doPrintPicture()
        Exit Sub

    End Sub
    Private Sub cmdSavetoFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSavetoFile.Click

        mvarCView3D.getSee3D.v5doSaveImagetoFile()
        Exit Sub
    End Sub
    Private Sub cmdTexture_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTexture.Click
        If mvarclsImageTexture Is Nothing Then
            Exit Sub
        End If

        With CommonDialog1
            .InitDir = SADADirectoryLocation()

            .DialogTitle = "Open file with texture (current is " & mvarclsImageTexture.sFilename & ")"
            .Filter = "Pictures (*.bmp;*.ico; *.gif, *.wmf)|*.bmp;*.ico;*.gif; *.wmf"

            ' Clearing FileName first means an empty name after ShowOpen shows that no file was
            ' chosen, and the current texture is left untouched.
            .FileName = ""
            .ShowOpen()
            If .FileName = "" Then Exit Sub
            mvarclsImageTexture.sFilename = .FileName
            mvarclsImageTexture.sPath = "" 'Included with .sFilename since we used ShowOpen
            ' Reloads the bitmap data from the newly set file name. Without this call, the object
            ' would keep its old bitmap data even though the file name has changed.
            mvarclsImageTexture.SetBitmapArrayFromCurrentContainer()

        End With
        Exit Sub
    End Sub
    ''' <summary>
    ''' Toggles which view the controls edit and reloads them from it. The caption always names the
    ''' view that the next click will switch to.
    ''' </summary>
    Private Sub cmdViewofView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdViewofView.Click
        If mvarbViewingViewofView = True Then
            mvarCView3DCurrentlyViewing = mvarCView3D
            cmdViewofView.Text = "Modify View of View"
            mvarbViewingViewofView = False
            Call LoadValuesIntoControls(mvarCView3DCurrentlyViewing)
        Else
            mvarCView3DCurrentlyViewing = mvarCView3DofView
            cmdViewofView.Text = "Modify Main View"
            mvarbViewingViewofView = True
            Call LoadValuesIntoControls(mvarCView3DCurrentlyViewing)
        End If
        Exit Sub

    End Sub
    Private Sub cmdZoomIn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdZoomIn.Click
        mvarCView3D.getSee3D.v5doZoomIn()

    End Sub
    Private Sub cmdZoomOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdZoomOut.Click
        mvarCView3D.getSee3D.v5doZoomOut()

    End Sub


    ''' <summary>
    ''' Reloading on every activation makes the controls show changes made to the view while another
    ''' window had focus.
    ''' </summary>
    Private Sub frmOptions_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        LoadValuesIntoControls(mvarCView3DCurrentlyViewing)


    End Sub

    Private Sub frmOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Click
    End Sub

    Private Sub frmOptions_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Deactivate

    End Sub
    Private Sub frmOptions_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.GotFocus
        System.Diagnostics.Debug.WriteLine("got focus")
    End Sub


    ''' <summary>
    ''' Sets the start-up state: the views directory is the program directory, automatic view
    ''' updating is off, all tab flags are True, the setup and arranging flags are False, and
    ''' clipPlaneFromIndex maps indexes 0, 1 and 2 to the X, Y and Z clip-plane constants.
    ''' </summary>
    Private Sub Form_Initialize_Renamed()

        mvar_views_CurrentDirectory = SADADirectoryLocation()
        mvarviews_UpdateviewAutomatically = False

        ignore_chkPointRange_SyncWithLevel_Click = False
        mvarHaveLoadedPointRangeInfoOnce = False

        mvarShowLabelTab = True
        mvarShowMirrorTab = True

        bCurrentlyDoingSomethingThatMayFireCView3dChanged_ButIgnore = False

        mvarShowViewsTab = True
        mvarShowTranslationTab = True
        mvarShowPerspectiveTab = True
        mvarShowSlicingTab = True
        mvarShowRotationTab = True
        mvarShowElevationTab = True
        mvarShow2DValueGridTab = True
        mvarShowScalingTab = True
        mvarbControlsSetUp = False

        mvarbIsAlwaysOnTop = False

        mvarbCurrentlyArrangingControls = False

        clipPlaneFromIndex(0) = CLIP_PLANES_X
        clipPlaneFromIndex(1) = CLIP_PLANES_Y
        clipPlaneFromIndex(2) = CLIP_PLANES_Z


    End Sub

    ''' <summary>
    ''' Sets fixed tool tips on the buttons and on four entries of chkboxControl and txtControl,
    ''' chosen by their index constants.
    ''' </summary>
    Public Sub SetSomeToolTips()
        ToolTip1.SetToolTip(cmdImageMovementHelp, "Show help on how to move image.")
        ToolTip1.SetToolTip(cmdDefaultView, "Reset view, as well as all other options, to default.")
        ToolTip1.SetToolTip(cmdTitleFont, "Set font for title (does not affect axes font).")
        ToolTip1.SetToolTip(cmdFontColor, "Set color for axes font.")
        ToolTip1.SetToolTip(cmdFontScale, "Set scale for axes font relative to default size.")
        ToolTip1.SetToolTip(cmdAdvanced, "Show/Hide additonal options.")
        ToolTip1.SetToolTip(cmdCopytoClipBoard, "Copy image to clipboard.")
        ToolTip1.SetToolTip(cmdNumberDigits, "Set the number of digits to display for axes")
        ToolTip1.SetToolTip(cmdPrint, "Print the image.")
        ToolTip1.SetToolTip(cmdSavetoFile, "Save the image to a file (jpg format).")

        ToolTip1.SetToolTip(chkboxControl.Item(Index_RedrawCubesWhenMoving), "Enable/disable redrawing blocks while changing view")
        ToolTip1.SetToolTip(chkboxControl.Item(Index_RedrawGISMapWhenMoving), "Enable/disable redrawing GIS map while changing view")
        ToolTip1.SetToolTip(chkboxControl.Item(Index_TransparencyBasedonValue), "Enable/disable setting transparency of color based on value in block")
        ToolTip1.SetToolTip(txtControl.Item(Index_Alpha_for_Transparency), "Value (0 to 1) to use for transparency if 'Transparency Based on Value' is disabled.")
    End Sub


    ''' <summary>
    ''' Each call rotates the tab strip one step clockwise: Top, Right, Bottom, Left and back to
    ''' Top. Any other value is left unchanged.
    ''' </summary>
    Public Sub setNextTabAlignment()
        Select Case (tabStripOptionsNet.Alignment)
            Case TabAlignment.Top
                tabStripOptionsNet.Alignment = TabAlignment.Right

            Case TabAlignment.Right
                tabStripOptionsNet.Alignment = TabAlignment.Bottom

            Case TabAlignment.Bottom
                tabStripOptionsNet.Alignment = TabAlignment.Left

            Case TabAlignment.Left
                tabStripOptionsNet.Alignment = TabAlignment.Top

            Case Else
                'not anything we expect ...

        End Select

    End Sub


End Class
