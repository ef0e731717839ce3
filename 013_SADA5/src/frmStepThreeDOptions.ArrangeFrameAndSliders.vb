' Builds and maintains parts of the 3D options form: it lays out the value-range frame, converts
' slider positions into clipping, hinge and box/chair-cut values, and lays out the saved-views
' controls for the current save mode. It also returns the item picked in the grid and point-group
' lists, fills the point-size list and syncs the 2D value grid checkboxes. Most slider handlers
' turn the slider position into a fraction dPos and scale it by a range read from
' cview3d.getSee3D.getCThreeDGrid. The results go either into a paired text box or into
' cview3d.clipPlaneInfo. Two form flags suppress re-entry during layout and checkbox updates.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Color
Partial Public Class frmStepThreeDOptions
    Inherits System.Windows.Forms.Form

#Region "Arranging frames"
    ''' <summary>
    ''' Places the value-range frame at dLeft/dTop inside objContainer and sizes it around its two
    ''' label/text box rows, so the caller can position further frames using its final Width and
    ''' Height.
    ''' </summary>
    Public Sub arrangeFrametoViewValue(ByRef dLeft As Double, ByRef dTop As Double, ByRef objContainer As Windows.Forms.Control)
        With frameSetViewValueRange
            .Parent = objContainer
            .Visible = True
            .Left = dLeft
            .Top = dTop
            .Text = "Blocks with Value Between..."

            ' Left margin, in pixels, for the labels and for the gap to the right of the text
            ' boxes.
            Const Fixed_Indent As Long = 5

            Dim label1 As Label = lblControl(Index_MinView)
            Dim MinQualityControlText As TextBox = txtControl(Index_MinView)
            label1.Visible = True
            label1.AutoSize = True
            MinQualityControlText.Visible = True
            ' With AutoSize on, the label grows to fit this longer text; switching AutoSize off
            ' next keeps that width while the shorter caption is set, leaving spare room that
            ' TextAlign centres the caption in.
            label1.Text = "Minimumdddddd"
            ' Turning AutoSize off here freezes both Width and Height at the measured size, and
            ' the text boxes below copy those values.
            label1.AutoSize = False
            label1.Text = "Minimum"
            label1.Left = Fixed_Indent
            label1.Top = 15
            label1.TextAlign = ContentAlignment.TopCenter

            Dim label2 As Label = lblControl(Index_MaxView)
            Dim MaxQualityControlText As TextBox = txtControl(Index_MaxView)
            label2.Visible = True
            label2.AutoSize = True
            MaxQualityControlText.Visible = True
            label2.Text = "Maximumdddddd"
            label2.AutoSize = False
            label2.Text = "Maximum"
            label2.TextAlign = ContentAlignment.TopCenter

            ' The text box starts 5 pixels right of the label and sits 2 pixels higher, so the
            ' text lines up with the label caption.
            MinQualityControlText.Left = label1.Left + label1.Width + 5
            MinQualityControlText.Top = label1.Top - 2
            MinQualityControlText.Height = label1.Height

            ' Both text boxes share the wider of the two label widths plus 5, so the two rows line
            ' up even though "Maximum" and "Minimum" measure differently.
            MinQualityControlText.Width = modCommonMinAndMax.Max(label1.Width, label2.Width) + 5


            ' The maximum row goes 10 pixels below the minimum row and reuses its left edges, so
            ' the Left values set for the minimum controls must be set first.
            label2.Left = label1.Left
            label2.Top = label1.Top + label1.Height + 10
            MaxQualityControlText.Left = MinQualityControlText.Left
            MaxQualityControlText.Top = label2.Top - 2
            MaxQualityControlText.Height = label2.Height
            MaxQualityControlText.Width = MinQualityControlText.Width

            ' The text boxes copy their tooltips from the matching labels, so the label tooltip
            ' has to be set before GetToolTip reads it.
            ToolTip1.SetToolTip(frameSetViewValueRange, "If isosurfaces are not being shown, set minimum and/or maximum block value to view")
            Dim ToolTipSuffix As String = "(if blocks are being drawn)"

            ToolTip1.SetToolTip(lblControl(Index_MinView), "Set the minimum value to view " & ToolTipSuffix)
            ToolTip1.SetToolTip(txtControl(Index_MinView), ToolTip1.GetToolTip(lblControl(Index_MinView)))

            ToolTip1.SetToolTip(lblControl(Index_MaxView), "Set the maximum value to view " & ToolTipSuffix)
            Dim value2ToolTip As TextBox = txtControl(Index_MaxView)
            ToolTip1.SetToolTip(txtControl(Index_MaxView), ToolTip1.GetToolTip(lblControl(Index_MaxView)))
            ' Puts the maximum box right after the minimum box in tab order.
            value2ToolTip.TabIndex = txtControl(Index_MinView).TabIndex + 1

            ' The frame height and width come from the bottom of the second row and the right edge
            ' of its text box, each with a small margin.
            .Height = label2.Top + label2.Height + 10
            .Width = MaxQualityControlText.Left + MaxQualityControlText.Width + 5
        End With
    End Sub
#End Region

#Region "Form-level boilerplate - hide on close, resize controls as form resizes, etc"

    ''' <summary>
    ''' Cancels the close and hides the form instead, so the same instance and its control values
    ''' stay alive and can be shown again.
    ''' </summary>
    Private Sub frmOptions_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        eventArgs.Cancel = True
        Me.Hide()
    End Sub
    '  This handles the user changing the size of the form and arranging controls accordingly

    Private Sub frmOptions_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        ' Resizes are ignored while an arrangement is already running, and until the controls have
        ' been set up, so ArrangeControls is not entered from inside itself or before the controls
        ' exist.
        If mvarbCurrentlyArrangingControls Then Exit Sub
        If mvarbControlsSetUp Then
            ArrangeControls()
        End If
    End Sub
    ' We don't get a Closing event when VB6 runtime shuts our program down.
    ' Therefore, tie up any loose ends in the Closed event
    Private Sub frmOptions_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
    End Sub
    Private Sub frameControl_Click(ByRef Index As Short)
        Dim frame As Panel = frameControl(Index)
        Select Case Index
            Case i_Frame_Angles
        End Select
    End Sub

#End Region

#Region "Dealing with combo boxes to select a value grid to perform an operation on"
    ' listValueGrids
    '   since others don't want to have to type value grid names in!
    Function getCurrentlySelectedValue2DGrid() As ThreeD.CValueGrid2D
        ' Returns Nothing when there is no 3D scene or no list item is selected; otherwise the
        ' item's display text is used as the grid name for the lookup.
        If Not cview3d.getSee3D Is Nothing And Me.list2DValueGrids.SelectedIndex > -1 Then
            Dim sGridName As String
            sGridName = VB6.GetItemString(Me.list2DValueGrids, Me.list2DValueGrids.SelectedIndex)
            getCurrentlySelectedValue2DGrid = cview3d.getSee3D.getCValueGrid2Ds.getGrid(sGridName)
        Else
            getCurrentlySelectedValue2DGrid = Nothing
        End If
    End Function
    ' listElevationGrids
    '   since others don't want to have to type element grid names in!
    Function getCurrentlySelectedElevationGrid() As ThreeD.CElevationGrid
        ' Works like the 2D value grid lookup, but takes the name from the elevation grid list and
        ' searches the elevation grid collection.
        If Not cview3d.getSee3D Is Nothing And Me.listElevationGrids.SelectedIndex > -1 Then
            Dim sGridName As String
            sGridName = VB6.GetItemString(Me.listElevationGrids, Me.listElevationGrids.SelectedIndex)
            getCurrentlySelectedElevationGrid = cview3d.getSee3D.getCElevationGrids.getGrid(sGridName)
        Else
            getCurrentlySelectedElevationGrid = Nothing
        End If
    End Function
    ' listPointGroups
    '   since others don't want to have to type point group names in!
    Function getCurrentlySelectedPointGroup() As ThreeD.PointGroup
        ' The point group is looked up directly on the scene by the selected item's text, and
        ' Nothing is returned when nothing is selected or no scene exists.
        If Not cview3d.getSee3D Is Nothing And Me.listPointGroups.SelectedIndex > -1 Then
            Dim sName As String
            sName = VB6.GetItemString(Me.listPointGroups, Me.listPointGroups.SelectedIndex)
            getCurrentlySelectedPointGroup = cview3d.getSee3D.getPointGroup(sName)
        Else
            getCurrentlySelectedPointGroup = Nothing
        End If
    End Function
#End Region

#Region "Point Groups - when user clicks on point group to look at changes - could be the first time"
    ''' <summary>
    ''' Each change of selection, including the first one, refreshes the point-group controls from
    ''' the newly selected group.
    ''' </summary>
    Private Sub listPointGroups_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles listPointGroups.SelectedIndexChanged
        Debug.WriteLine("listPointGroups_Click")
        updateControlsForCurrentPointGroup()
    End Sub
    Private Sub listPointGroups_Scroll()

    End Sub
#End Region

#Region "Maintaining cview3d.CurrentlyViewing currently viewing info when it changes"

    Private Sub mvarCView3DCurrentlyViewing_CView3DChanged(ByRef ViewProperties As ThreeD.CView3D, ByRef enm As ThreeD.enmPropertiesChangedThatCanBePassed)
        ' Assume we want redraw.. cview3d.Calculate but ShowPicture to draw.. always redraw after we get back control.
        If bCurrentlyDoingSomethingThatMayFireCView3dChanged_ButIgnore Then Exit Sub
        ' Refreshes every control from the view properties that raised the event, unless the form
        ' itself is making the change and has set the ignore flag.
        LoadValuesIntoControls(ViewProperties)
    End Sub

#End Region

#Region "Slicing via position (clipping)"
    Private Sub sliderClipping_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxComctlLib.ISliderEvents_MouseUpEvent) Handles sliderClipping.MouseUpEvent
        ' One handler serves the whole slider array; GetIndex gives the axis, with 0 for x, 1 for
        ' y and 2 for z.
        Dim Index As Short = sliderClipping.GetIndex(eventSender)
        Dim dPos As Double
        With sliderClipping.Item(Index)
            ' dPos is the slider value as a fraction of its range; for example, Value 25 with Min
            ' 0 and Max 100 gives 0.25.
            dPos = .Value / (.Max - .Min)
        End With
        Dim value As Double

        ' The fraction is mapped onto the grid's extent on that axis: with xMin 10, xWidth 40 and
        ' dPos 0.25, value is 20 and the X minimum plane gets d = -20.
        With cview3d.getSee3D.getCThreeDGrid
            Select Case Index
                Case 0 ' x
                    'clipping distances are negative plane eqn's d values
                    value = .xMin + dPos * .xWidth
                    cview3d.clipPlaneInfo.setPlane_d(ThreeD.CLIP_PLANES.X_AXISMIN, -value)

                Case 1  'y
                    value = .yMin + dPos * .yWidth
                    cview3d.clipPlaneInfo.setPlane_d(ThreeD.CLIP_PLANES.Y_AXISMIN, -value)

                Case 2
                    value = .zMin + dPos * .zWidth
                    cview3d.clipPlaneInfo.setPlane_d(ThreeD.CLIP_PLANES.Z_AXISMIN, -value)
            End Select
        End With
    End Sub
#End Region

#Region "Box / chair cut"
    Private Sub sliderHingeCut_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxComctlLib.ISliderEvents_MouseUpEvent) Handles sliderHingeCut.MouseUpEvent
        Dim Index As Short = sliderHingeCut.GetIndex(eventSender)
        ' Releasing the hinge slider and scrolling it both call the same update, so the text box
        ' follows the slider either way.
        updateHingeTextBoxFromSlider(Index)
    End Sub

    ''' <summary>
    ''' Fills the hinge text box for the given slider index with a value between the grid's minimum
    ''' and maximum hinge values; indices other than 1 and 2 change nothing.
    ''' </summary>
    Public Sub updateHingeTextBoxFromSlider(ByRef Index As Short)
        Dim a As Double
        Dim dPos As Double
        With sliderHingeCut.Item(Index)
            ' For example, Value 50 on a 0 to 100 slider gives dPos 0.5, so with a Y hinge range
            ' of 10 to 30 the text box shows 20.
            dPos = .Value / (.Max - .Min)
        End With

        With cview3d.getSee3D.getCThreeDGrid
            Select Case Index
                Case 1
                    a = .minimumYHingeValue + dPos * (.maximumYHingeValue - .minimumYHingeValue)
                    ' Option Strict Off lets the Double be assigned to Text, where it is converted
                    ' using the current culture's number format.
                    txtHinge_Y.Text = a
                Case 2
                    a = .minimumZHingeValue + dPos * (.maximumZHingeValue - .minimumZHingeValue)
                    txtHinge_Z.Text = a
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Both the mouse-up and scroll events for the length sliders go to the same text box update,
    ''' so the box tracks the slider while it is dragged as well as on release.
    ''' </summary>
    Private Sub sliderBoxChairCut_Length_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxComctlLib.ISliderEvents_MouseUpEvent) Handles sliderBoxChairCut_Length.MouseUpEvent
        Dim Index As Short = sliderBoxChairCut_Length.GetIndex(eventSender)
        updateBoxChairCut_Length_TextBoxFromSlider(Index)
    End Sub
    Private Sub sliderBoxChairCut_Length_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sliderBoxChairCut_Length.Scroll
        Dim Index As Short = sliderBoxChairCut_Length.GetIndex(eventSender)
        updateBoxChairCut_Length_TextBoxFromSlider(Index)
    End Sub
    Private Sub sliderBoxChairCut_start_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxComctlLib.ISliderEvents_MouseUpEvent) Handles sliderBoxChairCut_start.MouseUpEvent
        Dim Index As Short = sliderBoxChairCut_start.GetIndex(eventSender)
        updateBoxChairCut_start_TextBoxFromSlider(Index)
    End Sub
    Private Sub sliderBoxChairCut_start_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sliderBoxChairCut_start.Scroll
        Dim Index As Short = sliderBoxChairCut_start.GetIndex(eventSender)
        updateBoxChairCut_start_TextBoxFromSlider(Index)
    End Sub


    ''' <summary>
    ''' Works in the opposite direction to the slider-to-text update: it moves the slider to match
    ''' the text box, or rewrites the text box from the slider when the typed value cannot be used.
    ''' </summary>
    Public Sub updateBoxChairCut_Length_SliderFromTextBox(ByRef Index As Short)
        Dim dPos As Double
        Dim txtProp As TextBox
        Dim iDim As enmDimension
        With sliderBoxChairCut_Length.Item(Index)
            ' Unlike the text box updates, this fraction subtracts Min first, so a slider with a
            ' non-zero Min still maps its left end to 0.
            dPos = (.value - .min) / (.max - .min)
        End With
        ' Indices outside 0 to 2 return before the grid is read, so nothing changes for them.
        Select Case Index
            Case 0
                txtProp = txtBoxChair_x_length
                iDim = enmDimension.X_dim
            Case 1
                txtProp = txtBoxChair_y_length
                iDim = enmDimension.Y_dim
            Case 2
                txtProp = txtBoxChair_z_length
                iDim = enmDimension.Z_dim
            Case Else
                Exit Sub
        End Select
        With cview3d.getSee3D.getCThreeDGrid
            ' Non-numeric text is replaced by the slider's current position, scaled by the axis
            ' maximum box-cut length.
            If Not IsNumeric(txtProp.Text) Then
                txtProp.Text = dPos * .getMaximumBoxCutLength(iDim)
            Else
                Dim txtValue As Double = CDbl(txtProp.Text)
                ' A typed value outside 0 to the maximum length is also overwritten from the
                ' slider position, so the slider is moved only by a value inside that range.
                If txtValue > .getMaximumBoxCutLength(iDim) OrElse txtValue < 0 Then
                    txtProp.Text = dPos * .getMaximumBoxCutLength(iDim)
                Else
                    Dim dMaxLength As Double = .getMaximumBoxCutLength(iDim)
                    With sliderBoxChairCut_Length.Item(Index)
                        ' Inverts the fraction: with txtValue 30, dMaxLength 120, Min 0 and Max
                        ' 100, the slider Value becomes 25.
                        .Value = (txtValue / dMaxLength * (.Max - .Min) + .Min)
                    End With
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Writes a cut length into the text box for the slider's axis, equal to the fraction times
    ''' that axis's maximum box-cut length.
    ''' </summary>
    Public Sub updateBoxChairCut_Length_TextBoxFromSlider(ByRef Index As Short)
        Dim dPos As Double
        With sliderBoxChairCut_Length.Item(Index)
            ' For example, Value 40 on a 0 to 120 slider gives dPos one third, so with a maximum X
            ' cut length of 90 the X box shows 30.
            dPos = .Value / (.Max - .Min)
        End With
        With cview3d.getSee3D.getCThreeDGrid
            Select Case Index
                Case 0
                    ' set to x-3rd of the way, for example
                    txtBoxChair_x_length.Text = dPos * .getMaximumBoxCutLength(enmDimension.X_dim)
                Case 1
                    ' set to x-3rd of the way, for example
                    txtBoxChair_y_length.Text = dPos * .getMaximumBoxCutLength(enmDimension.Y_dim)
                Case 2
                    ' set to x-3rd of the way, for example
                    txtBoxChair_z_length.Text = dPos * .getMaximumBoxCutLength(enmDimension.Z_dim)
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Turns a start slider position into a cut-start coordinate, offset from the current box
    ''' minimum on the slider's axis.
    ''' </summary>
    Public Sub updateBoxChairCut_start_TextBoxFromSlider(ByRef Index As Short)
        Dim dPos As Double
        With sliderBoxChairCut_start.Item(Index)
            dPos = .Value / (.Max - .Min)
        End With
        ' Box properties are read once, before the Select, and the text box index matches the
        ' slider index.
        Dim boxProps As ThreeD.boxCutProps = cview3d.getSee3D.getCThreeDGrid.getBoxProps
        With cview3d.getSee3D.getCThreeDGrid
            Dim iMinX As Double = .minimumXHingeValue
            Dim iMaxX As Double = .maximumXHingeValue
            Dim iMinY As Double = .minimumYHingeValue
            Dim iMaxY As Double = .maximumYHingeValue
            Dim iMinZ As Double = .minimumZHingeValue
            Dim iMaxZ As Double = .maximumZHingeValue
            ' Slider pairs map to axes: 0 and 1 use X, 2 and 3 use Y, 4 and 5 use Z; for example,
            ' box_XMin 5, dPos 0.5 and a maximum X length of 20 give 15.
            Select Case Index
                Case 0
                    ' set to x-_min of the way, for example
                    txtBoxChairCut_start(0).Text = boxProps.box_XMin + dPos * .getMaximumBoxCutLength(enmDimension.X_dim)
                Case 1
                    txtBoxChairCut_start(1).Text = boxProps.box_XMin + dPos * .getMaximumBoxCutLength(enmDimension.X_dim)
                Case 2
                    ' set to x-3rd of the way, for example
                    txtBoxChairCut_start(2).Text = boxProps.box_YMin + dPos * .getMaximumBoxCutLength(enmDimension.Y_dim)
                Case 3
                    ' set to x-3rd of the way, for example
                    txtBoxChairCut_start(3).Text = boxProps.box_YMin + dPos * .getMaximumBoxCutLength(enmDimension.Y_dim)
                Case 4
                    ' set to x-3rd of the way, for example
                    txtBoxChairCut_start(4).Text = boxProps.box_ZMin + dPos * .getMaximumBoxCutLength(enmDimension.Z_dim)
                Case 5
                    ' set to x-3rd of the way, for example
                    txtBoxChairCut_start(5).Text = boxProps.box_ZMin + dPos * .getMaximumBoxCutLength(enmDimension.Z_dim)
            End Select
        End With
    End Sub
#End Region

#Region "Isosurface Classes ...."

    Private Sub sliderHingeCut_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sliderHingeCut.Scroll
        Dim Index As Short = sliderHingeCut.GetIndex(eventSender)
        updateHingeTextBoxFromSlider(Index)
    End Sub

#End Region

#Region "Exporting Views"
    Public Sub updateControlsOnFrameForViewsControls()
        ' File-based mode shows the drive and directory pickers and lays the view buttons out in a
        ' row to their right; the other mode hides the pickers and stacks the buttons in a column
        ' beside the views list.
        If cview3d.currentSaveViewMode = ThreeD.SaveViewMode.fileBased Then
            dirViewsDirectories.Visible = True
            driveViews.Visible = True
            lblSaveViews_Directory.Visible = True
            cmd_LoadViewFromFile.Visible = False
            cmd_ExportViewToFile.Visible = False
            ' Each button's Left is taken from the control before it, so the Load, Delete, Save
            ' order has to be kept.
            cmdViews_LoadSelectedView.Left = driveViews.Left + driveViews.Width
            cmdViews_DeleteSelectedView.Left = cmdViews_LoadSelectedView.Left + cmdViews_LoadSelectedView.Width
            cmdViews_SaveCurrentView.Left = cmdViews_DeleteSelectedView.Left + cmdViews_DeleteSelectedView.Width

            listAvailableViews.Left = dirViewsDirectories.Left + dirViewsDirectories.Width
            lblSaveViews_Views.Visible = True
            lblSaveViews_Views.Text = "Saved Views in Directory"
            lblSaveViews_Views.Left = listAvailableViews.Left
            lblSaveViews_Comment.Left = lblSaveViews_Views.Left
            txtViews_CommentForSelectedView.Left = lblSaveViews_Comment.Left + lblSaveViews_Comment.Width
            lblViews_WhenSaved.Left = lblSaveViews_Comment.Left
            lblViews_WhenSaved.Top = txtViews_CommentForSelectedView.Top + txtViews_CommentForSelectedView.Height
            updateViewsInfo_filebased()
        Else
            dirViewsDirectories.Visible = False
            driveViews.Visible = False
            lblSaveViews_Directory.Visible = False
            ' With the pickers hidden, the button row starts where the directory list was before
            ' the vertical layout below moves it.
            cmdViews_LoadSelectedView.Left = dirViewsDirectories.Left
            cmdViews_DeleteSelectedView.Left = cmdViews_LoadSelectedView.Left + cmdViews_LoadSelectedView.Width
            cmdViews_SaveCurrentView.Left = cmdViews_DeleteSelectedView.Left + cmdViews_DeleteSelectedView.Width
            lblSaveViews_Views.Visible = True
            lblSaveViews_Views.Text = "Saved Views"
            lblSaveViews_Views.Left = 0
            lblSaveViews_Views.Top = 0
            listAvailableViews.Left = lblSaveViews_Views.Left
            listAvailableViews.Top = lblSaveViews_Views.Top + lblSaveViews_Views.Height
            lblSaveViews_Comment.Top = listAvailableViews.Top + listAvailableViews.Height
            lblSaveViews_Comment.Left = lblSaveViews_Views.Left
            txtViews_CommentForSelectedView.Left = lblSaveViews_Comment.Left + lblSaveViews_Comment.Width
            txtViews_CommentForSelectedView.Top = lblSaveViews_Comment.Top
            lblViews_WhenSaved.Left = lblSaveViews_Comment.Left
            lblViews_WhenSaved.Top = txtViews_CommentForSelectedView.Top + txtViews_CommentForSelectedView.Height
            cmd_LoadViewFromFile.Visible = True
            cmd_ExportViewToFile.Visible = True

            ' Builds the column from the top down: Save, Load, Delete, Export, then Load From
            ' File, each placed just below the one before and given the export button's width.
            cmdViews_SaveCurrentView.Top = 0
            cmdViews_SaveCurrentView.Left = listAvailableViews.Left + listAvailableViews.Width
            cmdViews_SaveCurrentView.Width = cmd_ExportViewToFile.Width
            Dim sViewSelected As String
            With cmdViews_SaveCurrentView
                cmdViews_LoadSelectedView.Left = .Left
                cmdViews_LoadSelectedView.Top = .Top + .Height
                cmdViews_LoadSelectedView.Width = cmd_ExportViewToFile.Width
            End With
            With cmdViews_LoadSelectedView
                cmdViews_DeleteSelectedView.Left = .Left
                cmdViews_DeleteSelectedView.Top = .Top + .Height
                cmdViews_DeleteSelectedView.Width = cmd_ExportViewToFile.Width
            End With
            With cmdViews_DeleteSelectedView
                cmd_ExportViewToFile.Left = .Left
                cmd_ExportViewToFile.Top = .Top + .Height
            End With
            With cmd_ExportViewToFile
                cmd_LoadViewFromFile.Left = .Left
                cmd_LoadViewFromFile.Top = .Top + .Height
                cmd_LoadViewFromFile.Width = cmd_ExportViewToFile.Width
            End With
            ' An empty name is passed when the list is empty or nothing is selected.
            sViewSelected = ""
            If listAvailableViews.Items.Count > 0 Then
                If listAvailableViews.SelectedIndex >= 0 Then
                    sViewSelected = VB6.GetItemString(listAvailableViews, listAvailableViews.SelectedIndex)
                End If
            End If
            ' Passes the selected view's name so the comment and saved-time controls can be filled
            ' for it.
            updateViewsInfo_dbBased(sViewSelected)
        End If
    End Sub
#End Region

#Region "Point group controls and point filters"
    ''' <summary>
    ''' Fills the point-size list with the sizes 1 to pmax and selects pselected, clamped to that
    ''' range; pmax needs to be at least 1 for the default selection at index 0 to exist.
    ''' </summary>
    Public Sub loadPointSizesComboBox(ByRef pmax As Integer, ByRef pselected As Integer)
        Me.cmbPointSize.Items.Clear()
        Dim i As Integer
        ' Each item is the size as text, so index i - 1 holds size i.
        For i = 1 To pmax
            cmbPointSize.Items.Add("" & i)
        Next i
        ' Clamping examples with pmax 5: pselected 0 selects "1", pselected 7 selects "5", and
        ' pselected 3 selects index 2, which is "3".
        If pselected < 1 Then
            cmbPointSize.SelectedIndex = 0
        Else
            If pselected > pmax Then
                cmbPointSize.SelectedIndex = pmax - 1
            Else
                cmbPointSize.SelectedIndex = pselected - 1
            End If
        End If
        Me.cmbPointSize.Refresh()
    End Sub
#End Region

#Region "2D Value Grids"
    ''' <summary>
    ''' Sets the two 2D value grid checkboxes from the grid selected in the list, and disables them
    ''' when no grid is selected.
    ''' </summary>
    Public Sub updateControlsForCurrent2DValueGrid()
        ' Keeps the caller's value of the ignore flag so it can be restored afterwards; this means
        ' a caller that has already set it is not reset.
        Dim b As Boolean = Me.mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore
        Dim p As ThreeD.CValueGrid2D = getCurrentlySelectedValue2DGrid()
        If Not p Is Nothing Then
            With p
                ' The flag is raised before CheckState is changed, because changing CheckState
                ' raises the checkboxes' change events.
                mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore = True

                chkDraw2dValueGrid.CheckState = IIf(.getIsVisible, CheckState.Checked, CheckState.Unchecked)
                chk2DValueGrid_TransparencyBasedOnValue.CheckState = IIf(.bTransparencyBasedOnValue, CheckState.Checked, CheckState.Unchecked)
            End With
        End If
        ' Runs whether or not a grid was found; the transparency box follows the draw box's
        ' Enabled state.
        chkDraw2dValueGrid.Enabled = Not (p Is Nothing)
        chk2DValueGrid_TransparencyBasedOnValue.Enabled = chkDraw2dValueGrid.Enabled
        ' Restores the flag to its value on entry rather than to False.
        Me.mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore = b
    End Sub

#End Region

End Class
