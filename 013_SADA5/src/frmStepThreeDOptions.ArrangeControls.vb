' Lays out every page of the 3D options form in one pass, setting each control's parent, position,
' size, visibility and tooltip. Most frames are docked to Fill first, and their children are then
' sized from the frame's current Width and Height. Within a section, each control is placed
' against the one placed just before it (held in ctlPrev, src or a running edge variable), so the
' order of steps fixes the layout. Many textboxes copy their tooltip from a label, so the label's
' tooltip must already be set. The pass ends by syncing the chair-cut and shell controls with the
' 3D view's blocks-and-isosurface flag and bringing the tab strip to the front.
Option Strict Off
Option Explicit On
#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports System.Diagnostics
#End Region

Partial Public Class frmStepThreeDOptions
	Inherits System.Windows.Forms.Form
	
#Region "Arrange Controls"
    ''' <summary>
    ''' Safe to call more than once: it recomputes every position from scratch and overwrites the
    ''' earlier values. It also forces a few settings each time, such as checking the automatic ZFar
    ''' box. With Option Strict Off, the Double results are converted to Integer on assignment,
    ''' rounding to the nearest whole number with ties going to even.
    ''' </summary>
    Public Sub ArrangeControls()

        ' A call made while an arrangement is already running does nothing. If a handler fired by
        ' one of the property changes below calls back in, it returns here instead of starting a
        ' second layout in the middle of this one.
        If mvarbCurrentlyArrangingControls Then
            'it's nothing personal... 
        Else
            ' The trace line records the time each real arrangement starts, which helps tell
            ' nested, skipped calls apart from full runs in the debug output.
            Debug.WriteLine("frmOptions.ArrangeControls WILL NOT EXIT" + Now())
            ' The flag is set before any control is touched and cleared only on the last line, so
            ' the guard covers the whole body.
            mvarbCurrentlyArrangingControls = True

            'hide control array
            chkboxControl(0).Visible = False 'because Obsolete

            'Name for Tabbed menu
            Me.Text = "3D Options"

            'The tabbed menu
            tabStripOptionsNet.Visible = True
            ' Filling the form means the tab strip's size follows the form. The frames docked
            ' inside it later read their size from that result.
            tabStripOptionsNet.Dock = DockStyle.Fill
            tabStripOptionsNet.Alignment = TabAlignment.Top

            Dim ctlNext As Control
            Dim ctlPrev As Control = ctlNext
            'Basic options
            Dim intCounter As Integer
            Dim intCounter2 As Integer
            ' Both start at zero as Doubles. dblMax is reused as the running vertical position in
            ' the axes grid, and dblMaxBottom collects the lowest bottom edge of the form's
            ' controls.
            Dim dblMax As Double
            Dim dblMaxBottom As Double
            Dim src As Control
            Dim ctl As Control
            ' Running edge trackers. Each is reset to 0 or -1 before a section and grows as
            ' controls are placed, so a section's next column or row can start just past the
            ' widest control so far.
            Dim sngOld_EdgeOfSubtitleX As Double
            Dim sngOld_EdgeOfMaxX As Double
            Dim sngOld_EdgeOfAxesX As Double
            Dim sngOld_EdgeOfBasicOptionsX As Double
            Dim sngOldHeight As Double

            'scaling
            Dim sngMaxWidth As Double
            ' The scaling frame holds four label/textbox rows: three axis scale factors and the
            ' axes font scale. The frame is sized to fit them.
            With frameControl(CType(i_Frame_Scaling, Short)) 'Absolute dependency on frameControl
                .Text = CAPTION_SCALING
                ' The basic-options edge still holds its default of 0 here, so the frame starts at
                ' the left. The frame is docked to Fill later in this method.
                .Left = CType(sngOld_EdgeOfBasicOptionsX, Integer)
                .Top = 0

                ' Both running maxima start at zero, so the first textbox always sets them. They
                ' end as the frame's inner right edge and bottom edge.
                sngOldHeight = 0 'sngOldControlBottom
                sngMaxWidth = 0 'sngOldControlRight
                For intCounter = 1 To 3
                    ' Each row sits two label-heights below the last, starting 15 down. With a
                    ' label height of 13, the three rows land at 15, 41 and 67.
                    With lblControl(CType(Index_Scaling(intCounter), Short)) 'label
                        ToolTip1.SetToolTip(lblControl(CType(Index_Scaling(intCounter), Short)), "Scale " & strletter(intCounter) & " values by this number prior to drawing (does not affect actual values).")
                        .AutoSize = True
                        .Visible = True
                        .Left = 5
                        .Top = ((intCounter - 1) * 2 * .Height) + 15
                    End With
                    ' The textbox matches its label's height and top, sits 5 pixels right of the
                    ' label and is 50 wide. Its tooltip is copied from the label, so the label's
                    ' tooltip is set first.
                    With txtControl(Index_Scaling(intCounter)) 'textbox
                        ToolTip1.SetToolTip(txtControl(Index_Scaling(intCounter)), ToolTip1.GetToolTip(lblControl(Index_Scaling(intCounter))))
                        .Visible = True
                        .Height = lblControl(Index_Scaling(intCounter)).Height
                        .Width = 50
                        .Left = 5 + lblControl(Index_Scaling(intCounter)).Left + lblControl(Index_Scaling(intCounter)).Width
                        .Top = lblControl(Index_Scaling(intCounter)).Top
                        ' Keeps the rightmost textbox edge and the lowest textbox bottom seen so
                        ' far. These later right-align the column and size the frame.
                        If (.Left + .Width) > sngMaxWidth Then
                            sngMaxWidth = .Left + .Width
                        End If
                        If (.Top + .Height) > sngOldHeight Then
                            sngOldHeight = .Top + .Height
                        End If
                    End With
                Next
                'font scale
                intCounter = 4
                ' The fourth row follows the same formula, so with a label height of 13 it lands
                ' at 3*2*13+15 = 93, just under the three axis rows.
                With lblControl(CType(Index_Scaling(intCounter), Short)) 'label
                    ToolTip1.SetToolTip(lblControl(CType(Index_Scaling(intCounter), Short)), "Set scale for axes font relative to default size.")
                    .AutoSize = True
                    .Visible = True
                    .Left = 5
                    .Top = ((intCounter - 1) * 2 * .Height) + 15
                End With
                With txtControl(Index_Scaling(intCounter)) 'textbox
                    ToolTip1.SetToolTip(txtControl(Index_Scaling(intCounter)), ToolTip1.GetToolTip(lblControl(Index_Scaling(intCounter))))
                    .Visible = True
                    .Height = lblControl(Index_Scaling(intCounter)).Height
                    .Width = 50
                    .Left = 5 + lblControl(Index_Scaling(intCounter)).Left + lblControl(Index_Scaling(intCounter)).Width
                    .Top = lblControl(Index_Scaling(intCounter)).Top
                    If (.Left + .Width) > sngMaxWidth Then
                        sngMaxWidth = .Left + .Width
                    End If
                    If (.Top + .Height) > sngOldHeight Then
                        sngOldHeight = .Top + .Height
                    End If
                End With

                'reset textbox locations so that they're all lined up
                For intCounter = 1 To 4
                    ' Right-aligns all four textboxes on the widest row. For example, with label
                    ' widths 40, 55, 48 and 90, the right edges are 100, 115, 108 and 150, so
                    ' sngMaxWidth is 150 and every textbox gets Left 100.
                    With txtControl(Index_Scaling(intCounter)) 'textbox
                        .Left = sngMaxWidth - .Width
                    End With
                Next
                ' Adds a 5-pixel margin past the rightmost textbox and the lowest bottom. In the
                ' example above, the frame becomes 155 wide.
                .Width = sngMaxWidth + 5
                .Height = sngOldHeight + 5
            End With
            ' ctlPrev is repointed several times below before anything reads it, so this value
            ' only matters until the next assignment.
            ctlPrev = frameControl(CType(i_Frame_Scaling, Short)) 'save old control for later arrangement

            'hide and shift some things around
            sngOld_EdgeOfBasicOptionsX = -1
            ' This checkbox is kept hidden but is still moved directly under the redraw-GIS-map
            ' checkbox. The basic-options edge is reset to -1 just before, so this checkbox's
            ' right edge becomes the first value tracked.
            With chkboxControl(CType(Index_HideViewofView, Short))
                .Visible = False
                .Left = chkboxControl(CType(Index_RedrawGISMapWhenMoving, Short)).Left
                .Top = chkboxControl(CType(Index_RedrawGISMapWhenMoving, Short)).Top + chkboxControl(CType(Index_RedrawGISMapWhenMoving, Short)).Height
                If (.Left + .Width) > sngOld_EdgeOfBasicOptionsX Then
                    sngOld_EdgeOfBasicOptionsX = .Left + .Width
                End If
            End With
            'transparency test
            With lblControl(CType(Index_Alpha_for_Transparency, Short)) 'label

                ' The transparency alpha label and textbox are placed under the
                ' transparency-based-on-value checkbox but left hidden. Only their positions are
                ' kept current.
                .AutoSize = True
                .Visible = False
                .Left = 0
                .Top = chkboxControl(CType(Index_TransparencyBasedonValue, Short)).Top + chkboxControl(CType(Index_TransparencyBasedonValue, Short)).Height + 5
            End With
            ' The textbox takes the label's height and sits flush against the label's right edge,
            ' with no gap, on the same top.
            With txtControl(CType(Index_Alpha_for_Transparency, Short)) 'textbox
                .Visible = False
                .Height = lblControl(CType(Index_Alpha_for_Transparency, Short)).Height
                .Width = 50
                .Left = lblControl(CType(Index_Alpha_for_Transparency, Short)).Left + lblControl(CType(Index_Alpha_for_Transparency, Short)).Width
                .Top = lblControl(CType(Index_Alpha_for_Transparency, Short)).Top
            End With

            'axes
            src = FrameSetViewValueRange
            ' frameButtons is hidden and placed 3 pixels right of the set-value-range frame's
            ' right edge.
            With frameButtons
                .Visible = False
                If ctlNext Is Nothing Then
                    .Top = 0
                Else
                    .Top = ctlNext.Top
                End If
                .Left = src.Left + src.Width + 3
            End With

            'Now, on to basic options
            sngOld_EdgeOfMaxX = 0
            ctlPrev = chkboxControl(CType(Index_TransparencyBasedonValue, Short))
            ' This value of 1 is later added to the top passed to arrangeFrametoViewValue, pushing
            ' that frame one pixel below the last basic-options checkbox.
            sngOld_EdgeOfSubtitleX = 1

            ' The labels page holds six caption/textbox pairs: main title, subtitle, three axis
            ' labels and the axes font scale.
            With frameControl(CType(i_Frame_Labels, Short))
                .Visible = True
                .Dock = DockStyle.Fill
            End With
            ' Both trackers start at -1, so the first label's width always replaces them.
            ' sngOld_EdgeOfMaxX ends as the widest caption and sets a common label width.
            sngOld_EdgeOfBasicOptionsX = -1
            sngOld_EdgeOfMaxX = -1
            '    'Title for images
            With lbl_Labels(1)
                ' Each label is reparented into the labels frame before it is positioned, so its
                ' Left and Top are relative to that frame.
                .Parent = Me.frameControl(CType(i_Frame_Labels, Short))
                .Text = ("Main Title")
                .AutoSize = True
                ToolTip1.SetToolTip(lbl_Labels(1), "Set the main title for the image")
                .Visible = True
                .Left = 0
                .Top = 15
                ' Because Left is 0 for every caption here, the right-edge tracker and the width
                ' tracker end up holding the same value.
                sngOld_EdgeOfBasicOptionsX = Max(sngOld_EdgeOfBasicOptionsX, .Left + .Width)
                sngOld_EdgeOfMaxX = Max(sngOld_EdgeOfMaxX, .Width)
            End With
            ctlPrev = lbl_Labels(1)
            With lbl_Labels(2)
                .Parent = Me.frameControl(CType(i_Frame_Labels, Short))
                .Text = ("Subtitle")
                .AutoSize = True
                ToolTip1.SetToolTip(lbl_Labels(2), "Set the sub title for the image")
                .Visible = True
                .Left = ctlPrev.Left
                ' Each caption starts two of the previous caption's heights lower. With height 13,
                ' the captions sit at 15, 41, 67, 93, 119 and 145.
                .Top = ctlPrev.Top + (2 * ctlPrev.Height)
                sngOld_EdgeOfBasicOptionsX = Max(sngOld_EdgeOfBasicOptionsX, .Left + .Width)
                sngOld_EdgeOfMaxX = Max(sngOld_EdgeOfMaxX, .Width)
            End With
            ctlPrev = lbl_Labels(2)
            'axes labels
            With lbl_Labels(3)
                .Parent = Me.frameControl(CType(i_Frame_Labels, Short))
                .Text = ("X-Axis")
                .AutoSize = True
                ToolTip1.SetToolTip(lbl_Labels(3), "Set the label for the X-axis")
                .Visible = True
                .Left = ctlPrev.Left
                .Top = ctlPrev.Top + (2 * ctlPrev.Height)
                sngOld_EdgeOfBasicOptionsX = Max(sngOld_EdgeOfBasicOptionsX, .Left + .Width)
                sngOld_EdgeOfMaxX = Max(sngOld_EdgeOfMaxX, .Width)
            End With
            ctlPrev = lbl_Labels(3)
            With lbl_Labels(4)
                .Parent = Me.frameControl(CType(i_Frame_Labels, Short))
                .Text = ("Y-Axis")
                .AutoSize = True
                ToolTip1.SetToolTip(lbl_Labels(4), "Set the label for the Y-axis")
                .Visible = True
                .Left = ctlPrev.Left
                .Top = ctlPrev.Top + (2 * ctlPrev.Height)
                sngOld_EdgeOfBasicOptionsX = Max(sngOld_EdgeOfBasicOptionsX, .Left + .Width)
                sngOld_EdgeOfMaxX = Max(sngOld_EdgeOfMaxX, .Width)
            End With
            ctlPrev = lbl_Labels(4)
            With lbl_Labels(5)
                .Parent = Me.frameControl(CType(i_Frame_Labels, Short))
                .Text = ("Z-Axis")
                .AutoSize = True
                ToolTip1.SetToolTip(lbl_Labels(5), "Set the label for the Z-axis")
                .Visible = True
                .Left = ctlPrev.Left
                .Top = ctlPrev.Top + (2 * ctlPrev.Height)
                sngOld_EdgeOfBasicOptionsX = Max(sngOld_EdgeOfBasicOptionsX, .Left + .Width)
                sngOld_EdgeOfMaxX = Max(sngOld_EdgeOfMaxX, .Width)
            End With
            ctlPrev = lbl_Labels(5)
            With lbl_Labels(6)
                .Parent = Me.frameControl(CType(i_Frame_Labels, Short))
                .Text = ("Axes Font Scale")
                .AutoSize = True
                ' The font-scale caption reuses the tooltip set on the font-scale textbox in the
                ' scaling section. That section must run first, or the copied text would be empty.
                ToolTip1.SetToolTip(lbl_Labels(6), ToolTip1.GetToolTip(txtControl(Index_Scaling(4))))
                .Visible = True
                .Left = ctlPrev.Left
                .Top = ctlPrev.Top + (2 * ctlPrev.Height)
                sngOld_EdgeOfBasicOptionsX = Max(sngOld_EdgeOfBasicOptionsX, .Left + .Width)
                sngOld_EdgeOfMaxX = Max(sngOld_EdgeOfMaxX, .Width)
            End With
            ' AutoSize is switched off so the width can be fixed. All six captions then share the
            ' widest caption's width, which makes the textboxes below start in one column.
            lbl_Labels(1).AutoSize = False
            lbl_Labels(1).Width = sngOld_EdgeOfMaxX
            lbl_Labels(2).AutoSize = False
            lbl_Labels(2).Width = sngOld_EdgeOfMaxX
            lbl_Labels(3).AutoSize = False
            lbl_Labels(3).Width = sngOld_EdgeOfMaxX
            lbl_Labels(4).AutoSize = False
            lbl_Labels(4).Width = sngOld_EdgeOfMaxX
            lbl_Labels(5).AutoSize = False
            lbl_Labels(5).Width = sngOld_EdgeOfMaxX
            lbl_Labels(6).AutoSize = False
            lbl_Labels(6).Width = sngOld_EdgeOfMaxX
            'ongoing textboxes
            src = lbl_Labels(1)
            With txt_Labels(1)
                .Parent = Me.frameControl(CType(i_Frame_Labels, Short))
                ToolTip1.SetToolTip(txt_Labels(1), ToolTip1.GetToolTip(lbl_Labels(1)))
                .Visible = True
                ' The textbox starts 5 pixels past the caption's right edge. The caption widths
                ' are now equal, so all six textboxes share the same Left.
                .Left = 5 + src.Left + src.Width
                ' Centers the textbox vertically on its caption. For a caption at Top 15 with
                ' height 13 and a textbox 20 high, 15 - (10 - 6.5) = 11.5, which rounds to 12.
                .Top = src.Top - ((.Height / 2) - (src.Height / 2))
                ' The width is the docked frame's current width minus the caption width, so the
                ' box stretches to roughly the frame's right side at the moment of arrangement.
                .Width = frameControl(CType(i_Frame_Labels, Short)).Width - src.Width
            End With
            src = lbl_Labels(2)
            With txt_Labels(2)
                .Parent = Me.frameControl(CType(i_Frame_Labels, Short))
                ' src is the matching caption, whose tooltip was set above, so the textbox shows
                ' the same hint.
                ToolTip1.SetToolTip(txt_Labels(2), ToolTip1.GetToolTip(src))
                .Visible = True
                .Left = 5 + src.Left + src.Width
                .Top = src.Top - ((.Height / 2) - (src.Height / 2))
                .Width = frameControl(CType(i_Frame_Labels, Short)).Width - src.Width
            End With
            src = lbl_Labels(3)
            With txt_Labels(3)
                .Parent = Me.frameControl(CType(i_Frame_Labels, Short))
                ToolTip1.SetToolTip(txt_Labels(3), ToolTip1.GetToolTip(src))
                .Visible = True
                .Left = 5 + src.Left + src.Width
                .Top = src.Top - ((.Height / 2) - (src.Height / 2))
                .Width = frameControl(CType(i_Frame_Labels, Short)).Width - src.Width
            End With
            src = lbl_Labels(4)
            With txt_Labels(4)
                .Parent = Me.frameControl(CType(i_Frame_Labels, Short))
                ToolTip1.SetToolTip(txt_Labels(4), ToolTip1.GetToolTip(src))
                .Visible = True
                .Left = 5 + src.Left + src.Width
                .Top = src.Top - ((.Height / 2) - (src.Height / 2))
                .Width = frameControl(CType(i_Frame_Labels, Short)).Width - src.Width
            End With
            src = lbl_Labels(5)
            With txt_Labels(5)
                .Parent = Me.frameControl(CType(i_Frame_Labels, Short))
                ToolTip1.SetToolTip(txt_Labels(5), ToolTip1.GetToolTip(src))
                .Visible = True
                .Left = 5 + src.Left + src.Width
                .Top = src.Top - ((.Height / 2) - (src.Height / 2))
                .Width = frameControl(CType(i_Frame_Labels, Short)).Width - src.Width
            End With
            src = lbl_Labels(6)
            With txt_Labels(6)
                .Parent = Me.frameControl(CType(i_Frame_Labels, Short))
                ToolTip1.SetToolTip(txt_Labels(6), ToolTip1.GetToolTip(src))
                .Visible = True
                .Left = 5 + src.Left + src.Width
                .Top = src.Top - ((.Height / 2) - (src.Height / 2))
                .Width = frameControl(CType(i_Frame_Labels, Short)).Width - src.Width
            End With

            'basic options
            With frameControl(CType(i_Frame_BasicOptions, Short)) 'Absolute dependency on frameControl
                ' Docking to Fill gives this frame the tab page's size. The checkbox column and
                ' the button columns are then laid out inside it.
                .Visible = True
                .Dock = DockStyle.Fill
            End With
            'reset various items
            sngOld_EdgeOfBasicOptionsX = -1

            'Transparency on of off
            With chkboxControl(CType(Index_Checkbox_Transparency, Short))
                ' The transparency checkbox opens the checkbox column at the frame's top-left. The
                ' right-edge tracker was reset to -1 just before, so this checkbox's right edge
                ' sets it first.
                .Parent = Me.frameControl(CType(i_Frame_BasicOptions, Short))
                ToolTip1.SetToolTip(chkboxControl(CType(Index_Checkbox_Transparency, Short)), "Set transparency of color based on value of block/isosurface level")
                .Visible = True
                .Left = 0
                .Top = 0
                ' Each checkbox adds its right edge to the running edge. After the last one, the
                ' edge marks where the first button column begins.
                sngOld_EdgeOfBasicOptionsX = Max(sngOld_EdgeOfBasicOptionsX, .Left + .Width)
            End With
            ctlPrev = chkboxControl(CType(Index_Checkbox_Transparency, Short)) 'reset previous control
            With chkboxControl(CType(Index_Checkbox_Isosurface, Short))
                .Parent = Me.frameControl(CType(i_Frame_BasicOptions, Short))
                ToolTip1.SetToolTip(chkboxControl(CType(Index_Checkbox_Isosurface, Short)), "Draw isosurface if checked, else draw blocks")
                .Visible = True
                .Left = ctlPrev.Left
                ' Checkboxes stack with no gap: each top is the previous top plus the previous
                ' height.
                .Top = ctlPrev.Top + ctlPrev.Height
                sngOld_EdgeOfBasicOptionsX = Max(sngOld_EdgeOfBasicOptionsX, .Left + .Width)
            End With
            ctlPrev = chkboxControl(CType(Index_Checkbox_Isosurface, Short)) 'reset previous control

            With chkboxControl(CType(Index_Checkbox_DrawCubesMoving, Short))
                .Parent = Me.frameControl(CType(i_Frame_BasicOptions, Short))

                ToolTip1.SetToolTip(chkboxControl(CType(Index_Checkbox_DrawCubesMoving, Short)), "Redraw cubes/isosurface every time the view is changed")
                .Visible = True
                .Left = ctlPrev.Left
                .Top = ctlPrev.Top + ctlPrev.Height
                sngOld_EdgeOfBasicOptionsX = Max(sngOld_EdgeOfBasicOptionsX, .Left + .Width)
            End With
            ctlPrev = chkboxControl(CType(Index_Checkbox_DrawCubesMoving, Short)) 'reset previous control
            With chkboxControl(CType(Index_Checkbox_DrawMapMoving, Short))
                .Parent = Me.frameControl(CType(i_Frame_BasicOptions, Short))


                ToolTip1.SetToolTip(chkboxControl(CType(Index_Checkbox_DrawMapMoving, Short)), "Redraw map(s) every time the view is changed")
                .Visible = True
                .Left = ctlPrev.Left
                .Top = ctlPrev.Top + ctlPrev.Height
                sngOld_EdgeOfBasicOptionsX = Max(sngOld_EdgeOfBasicOptionsX, .Left + .Width)
            End With

            ctlPrev = chkboxControl(CType(Index_Checkbox_DrawMapMoving, Short)) 'reset previous control
            With chkboxControl(CType(Index_Checkbox_DrawNorthArrow, Short))
                .Parent = Me.frameControl(CType(i_Frame_BasicOptions, Short))

                ToolTip1.SetToolTip(chkboxControl(CType(Index_Checkbox_DrawNorthArrow, Short)), "Draw a North Arrow")
                .Visible = True
                .Left = ctlPrev.Left
                .Top = ctlPrev.Top + ctlPrev.Height
                sngOld_EdgeOfBasicOptionsX = Max(sngOld_EdgeOfBasicOptionsX, .Left + .Width)
            End With
            ctlPrev = chkboxControl(CType(Index_Checkbox_DrawNorthArrow, Short)) 'reset previous control

            ' Passes a position just under the north-arrow checkbox, one pixel lower because of
            ' the offset of 1 set earlier, together with the basic-options frame.
            arrangeFrametoViewValue(ctlPrev.Left, sngOld_EdgeOfSubtitleX + ctlPrev.Top + ctlPrev.Height, frameControl(CType(i_Frame_BasicOptions, Short)))

            With cmdBackgroundColor
                .Parent = Me.frameControl(CType(i_Frame_BasicOptions, Short))
                .Visible = True
                .Top = 0
                ' The background-colour button starts a new column at the top, at the running
                ' right edge of the checkboxes. Its own right edge then moves that edge further
                ' right.
                .Left = CType(sngOld_EdgeOfBasicOptionsX, Integer)
                sngOld_EdgeOfBasicOptionsX = Max(sngOld_EdgeOfBasicOptionsX, .Left + .Width)
            End With

            ctlPrev = cmdBackgroundColor
            With cmdNumberDigits
                .Parent = Me.frameControl(CType(i_Frame_BasicOptions, Short))
                .Visible = True
                ' The number-of-digits button stacks directly under the background-colour button,
                ' in the same column.
                .Left = ctlPrev.Left
                .Top = ctlPrev.Top + ctlPrev.Height
                sngOld_EdgeOfBasicOptionsX = Max(sngOld_EdgeOfBasicOptionsX, .Left + .Width)
            End With

            ctlPrev = cmdNumberDigits 'reset previous control
            With cmdZoomIn
                .Parent = Me.frameControl(CType(i_Frame_BasicOptions, Short))

                .Top = 0
                ' The zoom-in button starts a third column at the top, past the wider of the two
                ' buttons in the previous column.
                .Left = CType(sngOld_EdgeOfBasicOptionsX, Integer)
                sngOld_EdgeOfBasicOptionsX = Max(sngOld_EdgeOfBasicOptionsX, .Left + .Width)
            End With
            ctlPrev = cmdZoomIn
            With cmdZoomOut
                .Parent = Me.frameControl(CType(i_Frame_BasicOptions, Short))

                ' Zoom-out stacks under zoom-in. Its right edge extends the tracker, though no
                ' control placed after it reads the tracker.
                .Left = ctlPrev.Left
                .Top = ctlPrev.Top + ctlPrev.Height
                sngOld_EdgeOfBasicOptionsX = Max(sngOld_EdgeOfBasicOptionsX, .Left + .Width)
            End With
            ctlPrev = cmdZoomOut
            ''''''''''''''''
            'End of Basic options
            ''''''''''''''''
            ' Now, draw scaling frame
            ''''''''''''''''
            With frameControl(CType(i_Frame_Scaling, Short)) 'Absolute dependency on frameControl
                ' The scaling frame was sized to fit its rows earlier. Docking it to Fill now
                ' gives it the tab page's size instead, and its children keep the positions
                ' computed before.
                .Visible = True
                .Dock = DockStyle.Fill
            End With

            ' Now, draw frame for perspective
            ''''''''''''''''
            With frameControl(CType(i_Frame_Perspective, Short)) 'Absolute dependency on frameControl
                ' The perspective frame is docked first because the ZFar checkbox reads its width
                ' right after.
                .Visible = True
                .Dock = DockStyle.Fill
            End With

            ' The automatic ZFar checkbox sits at the top-left, and the perspective value rows are
            ' placed below it.
            With chkboxControl(CType(Index_AutoChange_ZFar, Short))
                'enable ZFar
                ToolTip1.SetToolTip(chkboxControl(CType(Index_AutoChange_ZFar, Short)), "Enable/disable automatic updating of front and back clipping planes for 3D view.")
                .Top = 0
                .Left = 0
                ' The checkbox spans the docked frame's width less 30 pixels.
                .Width = frameControl(CType(i_Frame_Perspective, Short)).Width - 30
                ' Re-checked on every call, so each arrangement turns automatic clipping-plane
                ' updates back on, whatever the user chose before.
                .CheckState = System.Windows.Forms.CheckState.Checked
                .Visible = True
            End With
            ctlPrev = chkboxControl(CType(Index_AutoChange_ZFar, Short))
            ' Rows 1 and 2 are field-of-view angle and aspect ratio. Rows 3 and 4 form a second
            ' column beside them.
            For intCounter = 1 To 2
                With lblControl(CType(Index_Perspective(intCounter), Short)) 'label
                    Select Case intCounter
                        Case 1
                            ToolTip1.SetToolTip(lblControl(CType(Index_Perspective(intCounter), Short)), "Set angle (degrees) that determines how wide the field of view is for viewing image.")
                        Case 2
                            ToolTip1.SetToolTip(lblControl(CType(Index_Perspective(intCounter), Short)), "Set aspect ratio for view (must be > 0)")
                    End Select

                    .AutoSize = True
                    .Visible = True
                    .Left = 5
                    ' Rows start under the ZFar checkbox, spaced two label-heights apart. With the
                    ' checkbox at 0 and 17 high and a label height of 13, the rows land at 17 and
                    ' 43.
                    .Top = ctlPrev.Top + ctlPrev.Height + ((intCounter - 1) * 2 * .Height)
                End With
                With txtControl(CType(Index_Perspective(intCounter), Short)) 'textbox
                    ToolTip1.SetToolTip(txtControl(CType(Index_Perspective(intCounter), Short)), ToolTip1.GetToolTip(lblControl(Index_Perspective(intCounter))))
                    .Visible = True
                    .Width = 40
                    ' Both textboxes use the first row's label for their Left, so they form one
                    ' column even if the second label is narrower or wider.
                    .Left = 5 + lblControl(CType(Index_Perspective(1), Short)).Left + lblControl(CType(Index_Perspective(1), Short)).Width
                    .Top = lblControl(CType(Index_Perspective(intCounter), Short)).Top
                    .Height = lblControl(CType(Index_Perspective(intCounter), Short)).Height
                End With
            Next
            'clipping planes
            For intCounter = 3 To 4
                ' The near and far clipping labels start 5 pixels past the first-column textbox.
                ' Each sits level with row 1 or row 2 through the index intCounter - 2.
                With lblControl(CType(Index_Perspective(intCounter), Short)) 'label
                    Select Case intCounter
                        Case 3
                            ToolTip1.SetToolTip(lblControl(CType(Index_Perspective(intCounter), Short)), "Set front clipping region for view (must be >0).  Objects that are closer than this value will not be visible.")
                        Case 4
                            ToolTip1.SetToolTip(lblControl(CType(Index_Perspective(intCounter), Short)), "Set back clipping region for view (must be > ZNear).  Objects that are farther away than this value will not be visible.")
                    End Select

                    .AutoSize = True
                    .Visible = True
                    .Width = 50
                    .Left = 5 + txtControl(CType(Index_Perspective(1), Short)).Left + txtControl(CType(Index_Perspective(1), Short)).Width
                    .Top = txtControl(CType(Index_Perspective(intCounter - 2), Short)).Top
                End With
                With txtControl(CType(Index_Perspective(intCounter), Short)) 'textbox
                    ToolTip1.SetToolTip(txtControl(CType(Index_Perspective(intCounter), Short)), ToolTip1.GetToolTip(lblControl(Index_Perspective(intCounter))))
                    .Width = 80
                    .Height = lblControl(CType(Index_Perspective(intCounter), Short)).Height
                    .Visible = True
                    ' The clipping textboxes are 80 wide, sit 5 pixels past their own label and
                    ' match its height.
                    .Left = 5 + lblControl(CType(Index_Perspective(intCounter), Short)).Left + lblControl(CType(Index_Perspective(intCounter), Short)).Width
                    .Top = lblControl(CType(Index_Perspective(intCounter), Short)).Top
                End With
            Next
            ''''''''''''''''''''''''''''
            'end of perspective
            ''''''''''''''''''''''''''''
            'view
            ''''''''''''''''''''''''''''

            ctlPrev = frameControl(CType(i_Frame_Scaling, Short))

            'start with angles
            With frameControl(CType(i_Frame_Angles, Short))
                ' An empty Text removes the frame caption, so the angle rows can start at Top 0.
                .Text = "" 'don't show text
                .Visible = True
                .Dock = DockStyle.Fill
            End With
            ' Each of the three rows holds an angle label and textbox, followed by a step label
            ' and textbox giving how much the angle changes per move.
            For intCounter = 1 To 3
                With lblControl(CType(Index_Angles(intCounter), Short)) 'label
                    ToolTip1.SetToolTip(lblControl(CType(Index_Angles(intCounter), Short)), "Set rotation about " & strletter(intCounter) & "-axis (in degrees) for viewpoint.")
                    .AutoSize = True
                    .Visible = True
                    .Left = 0
                    ' Rows are two label-heights apart from Top 0. With height 13, that gives 0,
                    ' 26 and 52.
                    .Top = 0 + ((intCounter - 1) * 2 * .Height)
                End With
                With txtControl(CType(Index_Angles(intCounter), Short)) 'textbox
                    ToolTip1.SetToolTip(txtControl(CType(Index_Angles(intCounter), Short)), ToolTip1.GetToolTip(lblControl(Index_Angles(intCounter))))
                    .Visible = True
                    .Height = lblControl(CType(Index_Angles(intCounter), Short)).Height
                    .Width = 50
                    ' The angle textbox is 50 wide and sits 5 pixels past its label.
                    .Left = 5 + lblControl(CType(Index_Angles(intCounter), Short)).Left + lblControl(CType(Index_Angles(intCounter), Short)).Width
                    .Top = lblControl(CType(Index_Angles(intCounter), Short)).Top
                End With
                With lblControl(CType(Index_AngleMove(intCounter), Short)) 'label
                    ToolTip1.SetToolTip(lblControl(CType(Index_AngleMove(intCounter), Short)), "Set value by which angle will change for each move.")
                    .AutoSize = True
                    .Visible = True
                    ' The step label leaves a 15-pixel gap after the angle textbox, which visually
                    ' separates the value pair from the step pair.
                    .Left = 15 + txtControl(CType(Index_Angles(intCounter), Short)).Left + txtControl(CType(Index_Angles(intCounter), Short)).Width
                    .Top = lblControl(CType(Index_Angles(intCounter), Short)).Top
                End With
                With txtControl(CType(Index_AngleMove(intCounter), Short)) 'textbox
                    ToolTip1.SetToolTip(txtControl(CType(Index_AngleMove(intCounter), Short)), ToolTip1.GetToolTip(lblControl(Index_AngleMove(intCounter))))
                    .Visible = True
                    .Height = txtControl(CType(Index_Angles(intCounter), Short)).Height
                    .Width = txtControl(CType(Index_Angles(intCounter), Short)).Width
                    ' The step textbox copies the angle textbox's size and top, so the two stay
                    ' matched if the angle box's size changes.
                    .Left = 5 + lblControl(CType(Index_AngleMove(intCounter), Short)).Left + lblControl(CType(Index_AngleMove(intCounter), Short)).Width
                    .Top = txtControl(CType(Index_Angles(intCounter), Short)).Top
                End With
            Next

            'now on to translations
            With frameControl(CType(i_Frame_Translations, Short))
                .Text = ""
                .Dock = DockStyle.Fill
                .Visible = True
            End With
            ' The translation rows repeat the angle layout, with wider 100-pixel textboxes for the
            ' offset and its per-move step.
            For intCounter = 1 To 3
                With lblControl(CType(Index_Translations(intCounter), Short)) 'label
                    ToolTip1.SetToolTip(lblControl(CType(Index_Translations(intCounter), Short)), "Set offset from " & strletter(intCounter) & "-axis (in degrees) for viewpoint.")
                    .AutoSize = True
                    .Visible = True
                    .Left = 0
                    .Top = 0 + ((intCounter - 1) * 2 * .Height)
                End With
                With txtControl(CType(Index_Translations(intCounter), Short)) 'textbox
                    ToolTip1.SetToolTip(txtControl(CType(Index_Translations(intCounter), Short)), ToolTip1.GetToolTip(lblControl(Index_Translations(intCounter))))
                    .Visible = True
                    .Height = lblControl(CType(Index_Translations(intCounter), Short)).Height
                    .Width = 100
                    .Left = 5 + lblControl(CType(Index_Translations(intCounter), Short)).Left + lblControl(CType(Index_Translations(intCounter), Short)).Width
                    .Top = lblControl(CType(Index_Translations(intCounter), Short)).Top
                End With
                With lblControl(CType(Index_TranslateDiff(intCounter), Short)) 'label
                    ToolTip1.SetToolTip(lblControl(CType(Index_TranslateDiff(intCounter), Short)), "Set value by which translation will change for each move.")
                    .AutoSize = True
                    .Visible = True
                    .Left = 15 + txtControl(CType(Index_Translations(intCounter), Short)).Left + txtControl(CType(Index_Translations(intCounter), Short)).Width
                    .Top = lblControl(CType(Index_Translations(intCounter), Short)).Top
                End With
                With txtControl(CType(Index_TranslateDiff(intCounter), Short)) 'textbox
                    ToolTip1.SetToolTip(txtControl(CType(Index_TranslateDiff(intCounter), Short)), ToolTip1.GetToolTip(lblControl(Index_TranslateDiff(intCounter))))
                    .Visible = True
                    .Height = txtControl(CType(Index_Translations(intCounter), Short)).Height
                    .Width = txtControl(CType(Index_Translations(intCounter), Short)).Width
                    .Left = 5 + lblControl(CType(Index_TranslateDiff(intCounter), Short)).Left + lblControl(CType(Index_TranslateDiff(intCounter), Short)).Width
                    .Top = txtControl(CType(Index_Translations(intCounter), Short)).Top
                End With
            Next
            'Axes labeling
            With frameControl(CType(i_Frame_Axes, Short))
                ToolTip1.SetToolTip(frameControl(CType(i_Frame_Axes, Short)), "Set options on which axes have labels drawn.")
                .Text = "" 'don't show text
                .Visible = True
                .Dock = DockStyle.Fill
            End With
            With frameControl(CType(i_Frame_Mirrors, Short))
                ToolTip1.SetToolTip(frameControl(CType(i_Frame_Mirrors, Short)), "Set options for mirrors.")
                .Text = "" 'don't show text
                .Dock = DockStyle.Fill
            End With
            With frameElevationGrid
                ToolTip1.SetToolTip(frameElevationGrid, "Set options for elevation grids.")
                .Text = "" 'don't show text
                .Dock = DockStyle.Fill
            End With
            With frame2DValueGrid
                ToolTip1.SetToolTip(frame2DValueGrid, "Set options for two-dimensional value grids.")
                .Text = "" 'don't show text
                .BorderStyle = BorderStyle.None
                .Dock = DockStyle.Fill
            End With
            'do the sizing
            Dim sngWidth As Double
            Dim sngHeight As Double
            ' Starting at -1 means any real width or height, including 0, replaces the seed on the
            ' first pass.
            sngWidth = -1 'guaranteed that first width will be bigger...
            sngHeight = -1
            ' Finds the widest and tallest of the first three axes-info headers. The width becomes
            ' the grid's column width, and the height becomes the row pitch.
            For intCounter = 1 To 3
                If lblControl(CType(Index_AxesInfo(intCounter), Short)).Width > sngWidth Then
                    sngWidth = lblControl(CType(Index_AxesInfo(intCounter), Short)).Width
                End If
                If lblControl(CType(Index_AxesInfo(intCounter), Short)).Height > sngHeight Then
                    sngHeight = lblControl(CType(Index_AxesInfo(intCounter), Short)).Height
                End If
            Next

            ' Fixing all three headers to the widest width gives equal columns, so the textboxes
            ' below can be centred in them.
            For intCounter = 1 To 3
                With lblControl(CType(Index_AxesInfo(intCounter), Short))
                    .AutoSize = False
                    .Width = sngWidth
                End With
            Next
            'do the top labeling
            Dim dblLeftSize As Double
            dblLeftSize = 0
            ' These are raw lblControl indices 1 to 6, not the Index_AxesInfo lookups. Each is
            ' centred in a column of width sngWidth, in turn from the left.
            For intCounter = 1 To 6
                With lblControl(CType(intCounter, Short))
                    ' For example, with sngWidth 60 and a label 40 wide, the Left values are 10,
                    ' 70, 130 and so on, which centres each label in its column.
                    .Left = dblLeftSize + (sngWidth / 2) - (.Width / 2)
                    .Top = 0
                    .Visible = True
                    dblLeftSize = dblLeftSize + sngWidth
                End With
            Next

            'top 2 rows can be left at 0
            dblMax = 5 + lblControl(CType(Index_AxesInfo(1), Short)).Top + lblControl(CType(Index_AxesInfo(1), Short)).Height
            'do first column
            For intCounter = 1 To 3
                ' dblMax starts 5 pixels below the first header, then moves down by sngHeight per
                ' axis. Each row gets a name label at the left.
                With lblAxesRowNames(CType(intCounter, Short))
                    .AutoSize = True
                    .Visible = True
                    .Left = 0
                    .Top = dblMax
                    ' The running edge restarts at each row name's right edge, so the columns of
                    ' each row start after that row's own name.
                    sngOld_EdgeOfAxesX = .Left + .Width
                End With
                ' The include-axis header is re-placed on every row pass, so its final position
                ' comes from the third row's name width.
                With lblControl(CType(Index_AxesInfo(4), Short))
                    .Top = 0
                    .Left = CType(sngOld_EdgeOfAxesX, Integer)

                    .AutoSize = True
                    .Visible = True
                End With

                ' The include checkbox has its caption cleared and is narrowed to 20 pixels,
                ' leaving only the box. The header above gives its meaning.
                With chkboxControl(CType(Index_Checkboxes_IncludeAxis(intCounter), Short))
                    .Text = ""
                    .Visible = True
                    .Width = 20
                    .Parent = Me.frameControl(CType(i_Frame_Axes, Short))
                    .Top = CType(dblMax - 3, Integer)
                    ' The box is centred under the include header. With the edge at 50, a header
                    ' 60 wide and a box 20 wide, Left is 50 + 30 - 10 = 70.
                    .Left = CType(sngOld_EdgeOfAxesX + ((lblControl(CType(Index_AxesInfo(4), Short)).Width / 2) - (.Width / 2)), Integer)
                    ' The edge moves a quarter of a box width past the box. In the example, that
                    ' is 70 + 25 = 95.
                    sngOld_EdgeOfAxesX = (.Left + (1.25 * .Width))
                End With 'done

                ' There are three value columns per row. The headers and the textboxes advance
                ' together by sngWidth.
                For intCounter2 = 1 To 3
                    With lblControl(CType(Index_AxesInfo(intCounter2), Short))
                        .TextAlign = ContentAlignment.TopCenter
                        .Visible = True
                        ' The headers are repositioned on each row pass. After the loop they sit
                        ' where the third row put them.
                        .Left = CType(sngOld_EdgeOfAxesX, Integer)
                        .Top = 0
                    End With
                    ' Each textbox is column-wide and centred under its header, at the row's
                    ' dblMax. With Option Strict Off, Double positions are rounded to Integer
                    ' here.
                    With Me.txtAxesInfo(intCounter, intCounter2)
                        .Width = CType(sngWidth, Integer)
                        .Left = CType(sngOld_EdgeOfAxesX + (lblControl(CType(Index_AxesInfo(intCounter2), Short)).Width / 2) - (.Width / 2), Integer)
                        .Top = CType(dblMax, Integer)
                    End With
                    sngOld_EdgeOfAxesX = sngOld_EdgeOfAxesX + sngWidth
                Next

                'do ZMin reference
                With lblControl(CType(Index_AxesInfo(5), Short))
                    .Top = 0
                    .TextAlign = ContentAlignment.TopCenter
                    ' The ZMin header follows directly after the third value header, so its
                    ' position also depends on the last row processed.
                    .Left = lblControl(CType(Index_AxesInfo(3), Short)).Left + lblControl(CType(Index_AxesInfo(3), Short)).Width

                End With
                ' The number-at-ZMin box is 20 wide and centred under the ZMin header. It is
                ' raised 3 pixels like the include box, so the boxes line up with the textboxes.
                With chkboxControl(CType(Index_Checkboxes_NumberAtZMin(intCounter), Short))
                    .Top = CType((dblMax - 3), Integer)
                    .Visible = True
                    .Width = 20
                    .Left = CType(lblControl(CType(Index_AxesInfo(5), Short)).Left + (lblControl(CType(Index_AxesInfo(5), Short)).Width / 2) - (.Width / 2), Integer)

                End With
                With lblControl(CType(Index_AxesInfo(6), Short))
                    .Top = 0
                    .TextAlign = ContentAlignment.TopCenter
                    ' The ZMax header starts a quarter of the ZMin header's width after that
                    ' header ends.
                    .Left = CType(lblControl(CType(Index_AxesInfo(5), Short)).Left + (1.25 * lblControl(CType(Index_AxesInfo(5), Short)).Width), Integer)
                End With
                With chkboxControl(CType(Index_Checkboxes_NumberAtZMax(intCounter), Short))
                    .Top = CType(dblMax - 3, Integer)
                    .Width = 20
                    .Left = CType(lblControl(CType(Index_AxesInfo(6), Short)).Left + (lblControl(CType(Index_AxesInfo(6), Short)).Width / 2) - (.Width / 2), Integer)
                    .Visible = True
                End With

                ' Only after all of a row's controls are placed does dblMax advance, so every
                ' control in the row shares one top.
                dblMax = dblMax + sngHeight
            Next

            'add in closest planes only
            With chkboxControl(CType(Index_CheckBoxes_bClosestAxesOnly, Short))
                ' The closest-axes-only checkbox takes the next row at the left. dblMax then moves
                ' down one more row.
                .Left = 0
                .Top = CType(dblMax, Integer)
                dblMax = dblMax + sngHeight
            End With
            'add in close axes only
            dblMax = dblMax + sngHeight 'leave a space
            ' Another sngHeight was just added, leaving one empty row before the detailed-include
            ' block.
            dblLeftSize = 0
            'create labels
            With lblControl(CType(Index_Label_InfoForDetailedInclude, Short))
                .Left = 0
                .Top = CType(dblMax, Integer)
                ' This sum is discarded: dblLeftSize is reset to 0 at the start of each axis row
                ' below.
                dblLeftSize = dblLeftSize + sngWidth
            End With
            For intCounter = 1 To 3
                ' The detailed rows are 1.5 row-heights apart, which leaves room for the
                ' checkboxes' captions.
                dblMax = dblMax + (1.5 * sngHeight)
                dblLeftSize = 0
                With lblControl(CType(Index_Label_AxesInfo_DetailedInclude(intCounter), Short))
                    .Left = 0
                    .Top = CType(dblMax, Integer)
                    ' sngWidth is reused as scratch from here on: first the row label's width,
                    ' then each checkbox's width. It no longer holds the grid column width.
                    sngWidth = .Width
                    dblLeftSize = dblLeftSize + (2 * sngWidth)
                End With
                For intCounter2 = 1 To 4
                    ' The first box starts at twice the row label's width. The next three are each
                    ' 80 wide and follow with no gap, all raised 6 pixels to sit level with the
                    ' label.
                    With chkboxControl(CType(Index_CheckBoxes_DetailedInclude(intCounter, intCounter2), Short))
                        .Width = 80
                        .Left = CType(dblLeftSize, Integer)
                        .Top = CType(dblMax - 6, Integer)
                        sngWidth = .Width
                        dblLeftSize = dblLeftSize + sngWidth
                        .Visible = True

                        ' Each axis row's four boxes name the min/max combinations of the other
                        ' two axes. For example, on the first row the third box reads
                        ' "(yMin,zMax)".
                        If intCounter = 1 Then 'yMin, zMin
                            Select Case intCounter2
                                Case 1
                                    .Text = "(yMin,zMin)"
                                Case 2
                                    .Text = "(yMax,zMin)"
                                Case 3
                                    .Text = "(yMin,zMax)"
                                Case 4
                                    .Text = "(yMax,zMax)"
                            End Select
                        ElseIf intCounter = 2 Then ' xMin, zMin
                            Select Case intCounter2
                                Case 1
                                    .Text = "(xMin,zMin)"
                                Case 2
                                    .Text = "(xMax,zMin)"
                                Case 3
                                    .Text = "(xMin,zMax)"
                                Case 4
                                    .Text = "(xMax,zMax)"
                            End Select
                        ElseIf intCounter = 3 Then ' xMin, yMin
                            Select Case intCounter2
                                Case 1
                                    .Text = "(xMin,yMin)"
                                Case 2
                                    .Text = "(xMax,yMin)"
                                Case 3
                                    .Text = "(xMin,yMax)"
                                Case 4
                                    .Text = "(xMax,yMax)"
                            End Select
                        Else
                            .Text = "(" & intCounter & ", " & intCounter2 & ")"
                        End If
                    End With
                Next
            Next

            'display
            For Each ctl In Me.Controls
                ' Controls whose TypeName reports CommonDialog or Menu are skipped. Every other
                ' direct child of the form counts toward the lowest bottom edge.
                If TypeName(ctl) = "CommonDialog" Or TypeName(ctl) = "Menu" Then
                    'ignore
                Else
                    With ctl
                        ' Only controls whose bottom exceeds the current value raise dblMaxBottom,
                        ' so it ends as the largest Top + Height among the counted controls.
                        If (.Top + .Height) > dblMaxBottom Then
                            dblMaxBottom = .Top + .Height
                        End If
                    End With
                End If
            Next ctl

            ' Runs after the tooltips above are set. If it sets a tooltip on the same control,
            ' ToolTip.SetToolTip replaces the earlier text.
            Call SetSomeToolTips()

            'texture mapping
            With frameControl(CType(index_frame_TextureOptions, Short))
                ' The texture options frame starts at the tab strip's right edge, level with its
                ' top.
                .Left = tabStripOptionsNet.Left + tabStripOptionsNet.Width
                .Top = tabStripOptionsNet.Top
            End With
            With Me.txtTexture_NumberTimesTextureWidthFitsinBoundingCube
                .Parent = Me.frameControl(CType(index_frame_TextureOptions, Short))
                .Visible = True
                ' The width-fit textbox goes directly under the texture button. The height-fit
                ' textbox and the plane-choice frame stack below it in the same column.
                .Top = cmdTexture.Top + cmdTexture.Height
                .Left = cmdTexture.Left
            End With
            With Me.txtTexture_NumberTimesTextureHeightFitsinBoundingCube
                .Parent = Me.frameControl(CType(index_frame_TextureOptions, Short))
                .Visible = True
                .Top = txtTexture_NumberTimesTextureWidthFitsinBoundingCube.Top + txtTexture_NumberTimesTextureWidthFitsinBoundingCube.Height
                .Left = txtTexture_NumberTimesTextureWidthFitsinBoundingCube.Left
            End With
            With frameControl(CType(index_frame_TextureOptions_WhichPlaneToPasteTextureOn, Short))
                .Top = txtTexture_NumberTimesTextureHeightFitsinBoundingCube.Top + txtTexture_NumberTimesTextureHeightFitsinBoundingCube.Height
                .Left = txtTexture_NumberTimesTextureHeightFitsinBoundingCube.Left
            End With

            'Mirroring

            chkShowMirrors.Parent = Me.frameControl(CType(i_Frame_Mirrors, Short))
            ' The mirror checkbox, the reflection-count label and the textbox are moved into the
            ' mirrors frame before being positioned, so their coordinates are frame-relative.
            chkShowMirrors.Visible = True
            ToolTip1.SetToolTip(chkShowMirrors, "Enable/disable mirrors on opposite sides of bounding cube")

            lblNumberOfMirrors.Parent = Me.frameControl(CType(i_Frame_Mirrors, Short))
            lblNumberOfMirrors.Visible = True
            ToolTip1.SetToolTip(lblNumberOfMirrors, "How many times to reflect the image if mirrors are enabled")

            txtControl(CType(txt_index_NumberOfMirrorReflections, Short)).Parent = Me.frameControl(CType(i_Frame_Mirrors, Short))
            txtControl(CType(txt_index_NumberOfMirrorReflections, Short)).Visible = True
            ' The label's tooltip is set two statements earlier, so the copy picks up the
            ' reflection-count text rather than an empty string.
            ToolTip1.SetToolTip(txtControl(CType(txt_index_NumberOfMirrorReflections, Short)), ToolTip1.GetToolTip(lblNumberOfMirrors))

            ''''''''''''''
            ' Arrange the mirror options first
            ''''''''''''''
            With frameControl(CType(i_Frame_Mirrors, Short))
                'show mirrors
                chkShowMirrors.Left = 0
                ' The three mirror controls stack at the frame's left, each starting at the
                ' previous control's bottom.
                chkShowMirrors.Top = 0
                chkShowMirrors.Text = "Mirrored"
                chkShowMirrors.Visible = True

                With lblNumberOfMirrors 'label
                    .AutoSize = True
                    .Text = "Number of times to reflect in mirror(s)"
                    .Visible = True
                    .Left = 0
                    .Top = chkShowMirrors.Top + chkShowMirrors.Height

                End With
                With txtControl(CType(txt_index_NumberOfMirrorReflections, Short)) 'textbox
                    .Visible = True
                    .Left = 0
                    ' The reflection-count textbox keeps its designed width. Only its position is
                    ' set.
                    .Top = lblNumberOfMirrors.Top + lblNumberOfMirrors.Height
                End With

            End With

            'elevation grids
            With listElevationGrids
                ' The grid list takes the top-left quarter of the docked frame, using the frame's
                ' size at the time of arrangement.
                ToolTip1.SetToolTip(listElevationGrids, "Click on a grid to view/edit its properties")
                .Parent = frameElevationGrid
                .Left = 0
                .Top = 0
                .Height = frameElevationGrid.Height / 2
                .Width = frameElevationGrid.Width / 2
                .Visible = True
            End With

            'draw elevation
            With chkDrawElevationGrid
                .Left = 0
                .Top = listElevationGrids.Top + listElevationGrids.Height
            End With

            'elevation transparency.
            With lblElevationGridTransparency 'label
                ' The transparency label goes under the draw checkbox. Its textbox starts after
                ' 1.2 times the label's width, which leaves a gap of a fifth of that width.
                .Top = chkDrawElevationGrid.Top + chkDrawElevationGrid.Height
                .Left = chkDrawElevationGrid.Left
            End With

            With txtElevationGridTransparency 'textbox
                ToolTip1.SetToolTip(txtElevationGridTransparency, "Set the transparency for the grid (0 to 1)")
                .Left = CType(lblElevationGridTransparency.Left + (1.2 * lblElevationGridTransparency.Width), Integer)
                .Top = lblElevationGridTransparency.Top
            End With

            'choose a color
            With cmdElevationGridColor
                ToolTip1.SetToolTip(cmdElevationGridColor, "Set the color for the grid")

                ' The colour button starts after 1.1 times the list's width, a tenth of the list
                ' width to its right, level with the list's top.
                .Left = CType(listElevationGrids.Left + (1.1 * listElevationGrids.Width), Integer)
                .Top = listElevationGrids.Top
            End With

            'delete elevation grid
            With cmdElevationDeleteGrid
                ToolTip1.SetToolTip(cmdElevationDeleteGrid, "Delete the currently selected elevation grid")

                .Left = cmdElevationGridColor.Left
                ' The delete button is bottom-aligned with the list. With the list at 0, 100 high,
                ' and a 23-high button, Top is 77.
                .Top = listElevationGrids.Top + listElevationGrids.Height - .Height

            End With

            '2D value grids
            With list2DValueGrids
                ' The 2D value grid page mirrors the elevation page: the list fills the top-left
                ' quarter, and the delete button is bottom-aligned beside it.
                ToolTip1.SetToolTip(list2DValueGrids, "Click on a grid to view/edit its properties")
                .Parent = frame2DValueGrid
                .Left = 0
                .Top = 0
                .Height = frame2DValueGrid.Height / 2
                .Width = frame2DValueGrid.Width / 2
                .Visible = True
            End With

            'delete 2D value grid
            With cmd2DValueGridDelete
                ToolTip1.SetToolTip(cmd2DValueGridDelete, "Delete the currently selected value grid")

                .Left = CType(list2DValueGrids.Left + (1.1 * list2DValueGrids.Width), Integer)
                ' The delete button has the same 1.1-width offset and bottom alignment as the
                ' elevation page's delete button.
                .Top = list2DValueGrids.Top + list2DValueGrids.Height - .Height

            End With

            'draw 2D value grid
            With chkDraw2dValueGrid
                .Left = 0
                ' The draw checkbox, then the transparency-based-on-value checkbox, stack directly
                ' under the list.
                .Top = list2DValueGrids.Top + list2DValueGrids.Height
            End With

            'transparency based on value?
            With chk2DValueGrid_TransparencyBasedOnValue
                .Left = chkDraw2dValueGrid.Left
                .Top = chkDraw2dValueGrid.Top + chkDraw2dValueGrid.Height
            End With
            'load and save view
            With frameLoadSaveViews
                ' The load/save frame is borderless, has no caption and fills its page.
                ToolTip1.SetToolTip(frameLoadSaveViews, "Load saved views")
                .Text = "" 'don't show text
                .BorderStyle = BorderStyle.None
                .Dock = DockStyle.Fill
                .Visible = True
            End With
            With frameControl(CType(i_Frame_DataPoints, Short)) 'Absolute dependency on frameControl
                ToolTip1.SetToolTip(frameControl(CType(i_Frame_DataPoints, Short)), "Set options for data points.")
                .Text = "" 'don't show text
                .Visible = True
                .Dock = DockStyle.Fill
            End With

            With listPointGroups
                ' The point-group list takes the top-left quarter of the data-points frame.
                .Parent = frameControl(CType(i_Frame_DataPoints, Short))
                .Left = 0
                .Top = 0
                .Height = frameControl(CType(i_Frame_DataPoints, Short)).Height / 2
                .Width = frameControl(CType(i_Frame_DataPoints, Short)).Width / 2
                .Visible = True
            End With

            With frmPointRanges
                .Parent = frameControl(CType(i_Frame_DataPoints, Short))
                .Left = 0
                .Top = listPointGroups.Top + listPointGroups.Height
                ' The ranges frame fills everything below the list at full width. With a 400x300
                ' frame, it gets Top 150, height 150 and width 400.
                .Height = frameControl(CType(i_Frame_DataPoints, Short)).Height - .Top
                .Width = frameControl(CType(i_Frame_DataPoints, Short)).Width
                .Visible = True
            End With

            With frameControl(CType(i_Frame_DataPoints_Properties, Short))
                .Parent = frameControl(CType(i_Frame_DataPoints, Short))
                ' The properties frame sits right of the list and takes the remaining width. In
                ' the 400x300 example, it gets Left 200 and width 200.
                .Left = listPointGroups.Left + listPointGroups.Width
                .Top = 0
                ' Its height is copied from the ranges frame, so the ranges frame must be sized
                ' first.
                .Height = frmPointRanges.Height
                .Width = frameControl(CType(i_Frame_DataPoints, Short)).Width - .Left
                .Visible = True
            End With

            With chkboxControl(CType(Index_Checkbox_DataPoints_Draw, Short))
                .Parent = frameControl(CType(i_Frame_DataPoints_Properties, Short))
                .Left = 0
                .Top = 0
                ' Each checkbox spans the properties frame's width. The next two copy the width of
                ' the one above, so all three stay equal.
                .Width = frameControl(CType(i_Frame_DataPoints_Properties, Short)).Width - .Left
                .Visible = True
            End With

            With chkboxControl(CType(Index_Checkbox_DataPoints_DrawBorelines, Short))
                .Parent = frameControl(CType(i_Frame_DataPoints_Properties, Short))
                .Left = 0
                .Top = chkboxControl(CType(Index_Checkbox_DataPoints_Draw, Short)).Top + chkboxControl(CType(Index_Checkbox_DataPoints_Draw, Short)).Height
                .Width = chkboxControl(CType(Index_Checkbox_DataPoints_Draw, Short)).Width
                .Visible = True
            End With

            With chkboxControl(CType(Index_Checkbox_DataPoints_TransparencyBasedOnValue, Short))
                .Parent = frameControl(CType(i_Frame_DataPoints_Properties, Short))
                .Left = 0
                .Top = chkboxControl(CType(Index_Checkbox_DataPoints_DrawBorelines, Short)).Top + chkboxControl(CType(Index_Checkbox_DataPoints_DrawBorelines, Short)).Height
                .Width = chkboxControl(CType(Index_Checkbox_DataPoints_DrawBorelines, Short)).Width
                .Visible = True
            End With

            With lblControl(CType(index_label_DataPoints_PointSize_Pixels, Short)) 'label
                .AutoSize = True
                .Text = "Size (pixels)"
                .Parent = frameControl(CType(i_Frame_DataPoints_Properties, Short))
                .Left = 0
                ' The size label goes under the third checkbox. Its combobox and its textbox both
                ' sit flush to its right.
                .Top = chkboxControl(CType(Index_Checkbox_DataPoints_TransparencyBasedOnValue, Short)).Top + chkboxControl(CType(Index_Checkbox_DataPoints_TransparencyBasedOnValue, Short)).Height
                .Visible = True
            End With

            With txtControl(CType(index_txt_DataPoints_PointSize_Pixels, Short)) 'textbox
                .Parent = frameControl(CType(i_Frame_DataPoints_Properties, Short))
                .Left = lblControl(CType(index_label_DataPoints_PointSize_Pixels, Short)).Left + lblControl(CType(index_label_DataPoints_PointSize_Pixels, Short)).Width
                .Top = lblControl(CType(index_label_DataPoints_PointSize_Pixels, Short)).Top
                ' The point-size textbox shares the combobox's spot but stays hidden, so only the
                ' combobox is shown there.
                .Visible = False
            End With

            With cmbPointSize 'combobox
                .Parent = frameControl(CType(i_Frame_DataPoints_Properties, Short))
                .Left = lblControl(CType(index_label_DataPoints_PointSize_Pixels, Short)).Left + lblControl(CType(index_label_DataPoints_PointSize_Pixels, Short)).Width
                .Top = lblControl(CType(index_label_DataPoints_PointSize_Pixels, Short)).Top
                ' Point size is chosen from the combobox.
                ToolTip1.SetToolTip(cmbPointSize, "Select the pixel size for the points for the selected point group.  Note that the maximum size depends on the specifics of your system (e.g, your graphics card).")
                .Visible = True
            End With

            With frameControl(CType(i_Frame_Clipping_Planes, Short))
                .Visible = True
                .Dock = DockStyle.Fill
            End With

            ' FrameClipping fills its own container, separate from the clipping-planes frame that
            ' holds the grid below.
            With FrameClipping 'button frame
                .Dock = DockStyle.Fill
            End With
            ' AutoSize is turned on here because the first row's Top below reads this header's
            ' Height.
            lblClippingPlanes(0).AutoSize = True
            'name each clipping plane
            For intCounter = 0 To 2
                ' Three plane rows. Each name label is at the left, and the rows are one
                ' textbox-height apart.
                With lblClippingPlanesName(intCounter)
                    .Parent = Me.frameControl(CType(i_Frame_Clipping_Planes, Short))

                    .AutoSize = True
                    .Left = 0
                    .Visible = True
                    If intCounter = 0 Then
                        ' The first row sits under the headers and is centred on the textbox
                        ' height. With a header 13 high, a textbox 20 high and a label 13 high,
                        ' Top is 13 + 3.5 = 16.5, which rounds to 16.
                        .Top = CType(0 + lblClippingPlanes(0).Height + ((txtControl(CType(index_txtbox_clippingPlanes_Value(0, 0), Short)).Height - .Height) / 2), Integer)
                    Else
                        ' Each later row is one textbox-height below the previous name.
                        .Top = lblClippingPlanesName(intCounter - 1).Top + txtControl(CType(index_txtbox_clippingPlanes_Value(0, 0), Short)).Height
                    End If
                End With
            Next
            'place the checkboxes
            For intCounter = 0 To 2
                With chkboxControl(CType(index_checkbox_clippingPlanes_Draw(intCounter), Short))
                    .Parent = Me.frameControl(CType(i_Frame_Clipping_Planes, Short))
                    .Left = CType(lblClippingPlanesName(intCounter).Left + (1.25 * lblClippingPlanesName(intCounter).Width), Integer)
                    .Top = CType(lblClippingPlanesName(intCounter).Top + (lblClippingPlanesName(intCounter).Height / 2) - (.Height / 2), Integer)
                    ' The checkbox width is measured by putting "12" into lblForSizing and reading
                    ' its width. The caption is then cleared, so only the box shows.
                    .Text = "12"
                    lblForSizing.Text = .Text
                    .Width = lblForSizing.Width
                    .Text = ""
                    .Visible = True
                End With
                'place the txtboxes
                For intCounter2 = 0 To 3
                    With txtControl(CType(index_txtbox_clippingPlanes_Value(intCounter, intCounter2), Short))
                        .Parent = Me.frameControl(CType(i_Frame_Clipping_Planes, Short))
                        ' Each textbox gets the width lblForSizing reports for "123456789", enough
                        ' for about nine digits.
                        lblForSizing.Text = "123456789"
                        .Width = lblForSizing.Width
                        If intCounter2 = 0 Then
                            ' The first textbox starts after 1.25 checkbox widths. Each later one
                            ' abuts the previous textbox, forming four columns.
                            .Left = CType(chkboxControl(CType(index_checkbox_clippingPlanes_Draw(intCounter), Short)).Left + (1.25 * chkboxControl(CType(index_checkbox_clippingPlanes_Draw(intCounter), Short)).Width), Integer)
                        Else
                            .Left = txtControl(CType(index_txtbox_clippingPlanes_Value(intCounter, intCounter2 - 1), Short)).Left + txtControl(CType(index_txtbox_clippingPlanes_Value(intCounter, intCounter2 - 1), Short)).Width
                        End If
                        ' The textbox is vertically centred on its row's name label.
                        .Top = CType(lblClippingPlanesName(intCounter).Top + (lblClippingPlanesName(intCounter).Height / 2) - (.Height / 2), Integer)
                        .Visible = True
                    End With
                Next
            Next
            'put the label for each txtbox
            For intCounter = 0 To 3
                ' Each column header is centred over the first row's textbox in its column, at Top
                ' 0.
                With lblClippingPlanes(intCounter)
                    .AutoSize = True
                    .Parent = Me.frameControl(CType(i_Frame_Clipping_Planes, Short))
                    .Left = CType(txtControl(CType(index_txtbox_clippingPlanes_Value(0, intCounter), Short)).Left + (txtControl(CType(index_txtbox_clippingPlanes_Value(0, intCounter), Short)).Width / 2) - (.Width / 2), Integer)
                    .Top = 0
                    .Visible = True
                End With
            Next
            'add the label that says "Plane coordinates act like you're standing outside the cube"
            With lblPlaneReminder
                .Parent = Me.frameControl(CType(i_Frame_Clipping_Planes, Short))
                .AutoSize = False
                ' The reminder goes under the third row, a quarter of a textbox height below that
                ' row's textboxes.
                .Top = CType(txtControl(CType(index_txtbox_clippingPlanes_Value(2, 0), Short)).Top + (1.25 * txtControl(CType(index_txtbox_clippingPlanes_Value(2, 0), Short)).Height), Integer)
                .Left = 0
            End With

            'place 3D clipping options on the 3-D view tab
            'first, the shell options

            cmdApplyShellOptions.Parent = frameChairCutsAndShells
            ' The apply button, the shell frame and the cut frame all move under
            ' frameChairCutsAndShells, so enabling that parent affects all three.
            frameShellOptions.Parent = frameChairCutsAndShells

            frameAllCutOptions.Parent = frameChairCutsAndShells

            Dim bChairCutsAndShellsEnabled As Boolean
            ' The object from getSee3D must be a ThreeD._See3D, or CType raises
            ' InvalidCastException. Its blocks-and-isosurface flag is read once per arrangement.
            bChairCutsAndShellsEnabled = CType(cview3d.getSee3D(), ThreeD._See3D).blocksAndIsosurfaceEnabled
            ' The flag is passed to the update method, which keeps the chair-cut and shell
            ' controls in step with the 3D view.
            Me.updateBlocksAndIsosurfaceEnabledBasedOnValue(bChairCutsAndShellsEnabled)

            With Me.tabStripOptionsNet
                .Visible = True
                .Dock = DockStyle.Fill

                ' Brought to front last, so it is not hidden behind any control moved or
                ' reparented above.
                .BringToFront()

            End With

            ' Cleared only after every step has run, so later calls arrange again.
            mvarbCurrentlyArrangingControls = False

        End If
    End Sub
#End Region

End Class
