Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class frmStepThreeDOptions
    Inherits System.Windows.Forms.Form

#Region "Basic Options Form Load"

    ''' <summary>
    ''' Builds every runtime control of the options dialog, places each group on its own tab, then
    ''' fills the controls from the current view. The Index_ and i_Frame_ variables set here are how
    ''' the rest of the class finds each control, so adding a control earlier in this method
    ''' renumbers everything created after it.
    ''' </summary>
    Private Sub frmOptions_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim j As Integer

        numberTextBoxControlsLoaded = 0
        ReDim Index_AxesInfo(6)

        ' With error handling switched off, any failure while loading or placing a control is
        ' raised out of Load instead of being skipped.
        On Error GoTo 0

        strletter(1) = "X"
        strletter(2) = "Y"
        strletter(3) = "Z"

        i_Index_CheckBoxes = 0

        'Create checkbox for toggle of whether to Redraw the Surfer map behind the GIF image_____
        'every time it is moved   (Slows things considerably down)____________________
        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        ' Slot 0 of the checkbox array is the design-time template; the counter is always raised
        ' before Load, so runtime checkboxes are numbered from 1.
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = "Redraw &Map as moving"
        End With

        ' Other code must reach this checkbox through Index_RedrawGISMapWhenMoving, not a fixed
        ' number, because the numbers depend on the order of creation in this method.
        Index_RedrawGISMapWhenMoving = i_Index_CheckBoxes
        'End of Surfer map redraw toggle_________________________________________________________

        'Create checkbox for toggle to Redraw the cubes as moving_______________________________________

        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = "&Redraw Cubes as moving"
        End With

        Index_RedrawCubesWhenMoving = i_Index_CheckBoxes

        'Create checkbox for "Hide View of View"

        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = "&Hide View of View"
        End With

        Index_HideViewofView = i_Index_CheckBoxes

        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = "&Transparency based on value"
        End With

        Index_TransparencyBasedonValue = i_Index_CheckBoxes

        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = "Auto-ZNear/ZFar"
        End With

        ' This checkbox is created now but only gets a parent once the perspective frame exists
        ' further down.
        Index_AutoChange_ZFar = i_Index_CheckBoxes
        'End of Checkbox for automatically changing the ZFar variable____________________________


        For i = 1 To 3
            i_Index_CheckBoxes = i_Index_CheckBoxes + 1
            chkboxControl.Load(i_Index_CheckBoxes)

            With chkboxControl(i_Index_CheckBoxes)
                .Text = ""
            End With

            ' Index_Checkboxes_IncludeAxis(1) to (3) map to X, Y and Z in that order.
            Index_Checkboxes_IncludeAxis(i) = i_Index_CheckBoxes
            'End of checkbox to hold the include in 3D plot option_____________________________
        Next

        '-----------------------------------------

        lblControl(0).Visible = False
        ' Slot 0 of these arrays is the design-time template. It stays hidden and is never given a
        ' role, so every loaded control is numbered from 1.
        txtControl(0).Visible = False
        UpDownControl(0).Visible = False

        frameControl(0).Visible = False

        i_Frame = i_Frame + 1
        ' Frame 0 is the hidden template; each new frame takes the next number, and its i_Frame_
        ' variable records it.
        frameControl.Load(i_Frame)

        i_Frame_BasicOptions = i_Frame

        'Create a frame to contain the Label controls
        i_Frame = i_Frame + 1
        frameControl.Load(i_Frame)

        i_Frame_Labels = i_Frame

        'Create a frame to contain the Scaling text boxes
        i_Frame = i_Frame + 1
        frameControl.Load(i_Frame)

        i_Frame_Scaling = i_Frame

        'Create a frame to contain the Perspective control textboxes
        i_Frame = i_Frame + 1
        frameControl.Load(i_Frame)

        i_Frame_Perspective = i_Frame

        'Create a frame to contain the angle control textboxes
        i_Frame = i_Frame + 1
        frameControl.Load(i_Frame)

        i_Frame_Angles = i_Frame

        'Create a frame to contain the axes text boxes
        '(x-,y-, and z- minimum and maximum values)____________
        i_Frame = i_Frame + 1
        frameControl.Load(i_Frame)

        i_Frame_Axes = i_Frame

        'Create a frame to contain the mirror text boxes
        i_Frame = i_Frame + 1
        frameControl.Load(i_Frame)

        i_Frame_Mirrors = i_Frame

        'Create a frame to contain data point information
        'for threeD()____________________________________
        i_Frame = i_Frame + 1
        frameControl.Load(i_Frame)

        i_Frame_DataPoints = i_Frame

        'Create a frame to contain the properties of the data points
        i_Frame = i_Frame + 1
        frameControl.Load(i_Frame)

        i_Frame_DataPoints_Properties = i_Frame

        'End of frame to contain the properties of the data points_______________

        'Create a frame to contain clipping plane information__________________
        i_Frame = i_Frame + 1
        frameControl.Load(i_Frame)

        i_Frame_Clipping_Planes = i_Frame
        'End frame to contain clipping plane information_______________________

        'Create labels that tell what the text boxes are 
        ' for___________________________________________

        'Update "numberTextBoxControlsLoaded" to show the
        ' number of text boxes that have already been put on the 
        ' form
        If numberTextBoxControlsLoaded = 0 Then numberTextBoxControlsLoaded = 1
        ' numberTextBoxControlsLoaded is always the next free slot, shared by lblControl and
        ' txtControl. Forcing it to 1 keeps the template slot 0 out of use.
        lblControl.Load(numberTextBoxControlsLoaded)


        ' Index_AxesInfo(4), the "Include?" label, is loaded before slots 1 to 3, so the slot
        ' numbers of Index_AxesInfo do not follow the order of the control numbers.
        Index_AxesInfo(4) = numberTextBoxControlsLoaded
        numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1

        lblControl(Index_AxesInfo(4)).Text = "Include?"
        lblControl(Index_AxesInfo(4)).Parent = frameControl(i_Frame_Axes)

        lblControl(Index_AxesInfo(4)).Visible = True
        lblControl(Index_AxesInfo(4)).AutoSize = True

        ' Only labels are loaded for the axes headings, so the txtControl slots with these numbers
        ' stay unloaded.
        lblControl.Load(numberTextBoxControlsLoaded)

        Index_AxesInfo(1) = numberTextBoxControlsLoaded
        numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1

        lblControl(Index_AxesInfo(1)).Text = "Min."
        lblControl(Index_AxesInfo(1)).Parent = frameControl(i_Frame_Axes)
        lblControl(Index_AxesInfo(1)).Visible = True

        lblControl.Load(numberTextBoxControlsLoaded)

        Index_AxesInfo(2) = numberTextBoxControlsLoaded
        numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1
        lblControl(Index_AxesInfo(2)).Text = "Max."
        lblControl(Index_AxesInfo(2)).Parent = frameControl(i_Frame_Axes)
        lblControl(Index_AxesInfo(2)).Visible = True

        lblControl.Load(numberTextBoxControlsLoaded)

        Index_AxesInfo(3) = numberTextBoxControlsLoaded
        numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1
        lblControl(Index_AxesInfo(3)).Text = "#Ticks"
        lblControl(Index_AxesInfo(3)).Parent = frameControl(i_Frame_Axes)
        lblControl(Index_AxesInfo(3)).Visible = True


        lblControl.Load(numberTextBoxControlsLoaded)
        Index_AxesInfo(5) = numberTextBoxControlsLoaded
        numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1
        lblControl(Index_AxesInfo(5)).Text = "At Min?"
        lblControl(Index_AxesInfo(5)).Parent = frameControl(i_Frame_Axes)
        lblControl(Index_AxesInfo(5)).Visible = True

        lblControl(Index_AxesInfo(5)).AutoSize = True

        lblControl.Load(numberTextBoxControlsLoaded)
        Index_AxesInfo(6) = numberTextBoxControlsLoaded
        numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1
        lblControl(Index_AxesInfo(6)).Text = "At Max?"
        lblControl(Index_AxesInfo(6)).Parent = frameControl(i_Frame_Axes)
        lblControl(Index_AxesInfo(6)).Visible = True

        lblControl(Index_AxesInfo(6)).AutoSize = True

        'End of labels that show what the text boxes in the "Axes" info are for________________________

        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = ""
            ' Six unlabelled checkboxes follow: NumberAtZMin(1..3) and then NumberAtZMax(1..3),
            ' one per axis in X, Y, Z order.
            Index_Checkboxes_NumberAtZMin(1) = i_Index_CheckBoxes
            .Visible = True
            .Parent = frameControl(i_Frame_Axes)
        End With

        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = ""
            Index_Checkboxes_NumberAtZMin(2) = i_Index_CheckBoxes
            .Visible = True
            .Parent = frameControl(i_Frame_Axes)
        End With

        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = ""
            Index_Checkboxes_NumberAtZMin(3) = i_Index_CheckBoxes
            .Visible = True
            .Parent = frameControl(i_Frame_Axes)
        End With

        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = ""
            Index_Checkboxes_NumberAtZMax(1) = i_Index_CheckBoxes
            .Visible = True
            .Parent = frameControl(i_Frame_Axes)
        End With

        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = ""
            Index_Checkboxes_NumberAtZMax(2) = i_Index_CheckBoxes
            .Visible = True
            .Parent = frameControl(i_Frame_Axes)
        End With


        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = ""
            Index_Checkboxes_NumberAtZMax(3) = i_Index_CheckBoxes
            .Visible = True
            .Parent = frameControl(i_Frame_Axes)
        End With

        ' Rows 1 to 3 are the axes. Only columns 1 to 3 are filled below, in the same order as the
        ' Min., Max. and #Ticks labels.
        ReDim txtAxesInfo(3, 6)

        Dim index As Integer

        index = 1

        'Now, create the axes information textboxes
        For j = 1 To 3

            ' lblAxesRowNames and txtControlAxes keep their own numbering, apart from lblControl
            ' and txtControl.
            lblAxesRowNames.Load(j)
            lblAxesRowNames(j).Text = strletter(j)
            lblAxesRowNames(j).Parent = frameControl(i_Frame_Axes)

            For i = 1 To 3

                ' The control number is (j - 1) * 3 + i. For example, row 3 (Z), column 3 uses
                ' control 9.
                txtControlAxes.Load(index)

                txtAxesInfo(j, i) = txtControlAxes(index)

                txtAxesInfo(j, i).Parent = frameControl(i_Frame_Axes)

                txtAxesInfo(j, i).Visible = True
                ' The Tag keeps the control's own array index, so a handler can map a text box
                ' back to its row and column.
                txtAxesInfo(j, i).Tag = txtControlAxes.GetIndex(txtControlAxes(index))
                index = index + 1
            Next

        Next
        'End of creation of textboxes to show the axes limits for
        ' the 3D draw
        '----------------------

        On Error GoTo 0

        'Create the checkbox to tell whether or not to only
        ' show the closest axes__________________________

        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)
        Index_CheckBoxes_bClosestAxesOnly = i_Index_CheckBoxes

        With chkboxControl(i_Index_CheckBoxes)
            .Text = "Show closest axes only (uncheck for control over individual axes)"
            ' The hidden label is given the same text so that its width can size the checkbox. The
            ' 20 extra pixels leave room for the box itself.
            lblForSizing.Text = .Text
            .Visible = True
            .Parent = frameControl(i_Frame_Axes)
            .Width = lblForSizing.Width + 20
            lblForSizing.Visible = False
        End With

        '-------------------------------------
        'Set up label to denote what the detailed
        ' axis by axis check boxes are

        'Always load the next label
        lblControl.Load(numberTextBoxControlsLoaded)

        ' Only a label is loaded in this slot; txtControl has nothing at this number.
        Index_Label_InfoForDetailedInclude = numberTextBoxControlsLoaded
        lblControl(Index_Label_InfoForDetailedInclude).Text = "Control over individual axes"
        numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1
        lblControl(Index_Label_InfoForDetailedInclude).Parent = frameControl(i_Frame_Axes)
        lblControl(Index_Label_InfoForDetailedInclude).Visible = True
        lblControl(Index_Label_InfoForDetailedInclude).AutoSize = True
        '-------------


        For index = 1 To 3

            lblControl.Load(numberTextBoxControlsLoaded)

            ' Each axis gets one label, with no text box at its number.
            Index_Label_AxesInfo_DetailedInclude(index) = numberTextBoxControlsLoaded
            lblControl(Index_Label_AxesInfo_DetailedInclude(index)).Text = strletter(index)
            numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1
            lblControl(Index_Label_AxesInfo_DetailedInclude(index)).Parent = frameControl(i_Frame_Axes)
            lblControl(Index_Label_AxesInfo_DetailedInclude(index)).Visible = True
            lblControl(Index_Label_AxesInfo_DetailedInclude(index)).AutoSize = True
            'End of setting up criteria for which axes are on which index for the detailed criteria
            'for paring down the axis_______________________________________

            For j = 1 To 4
                i_Index_CheckBoxes = i_Index_CheckBoxes + 1
                chkboxControl.Load(i_Index_CheckBoxes)
                ' The detailed-include checkboxes form a 3 x 4 grid: row = axis (X, Y, Z), column
                ' = j from 1 to 4.
                Index_CheckBoxes_DetailedInclude(index, j) = i_Index_CheckBoxes
                With chkboxControl(i_Index_CheckBoxes)
                    .Text = ""
                    .Visible = True
                    .Parent = frameControl(i_Frame_Axes)
                    ' A width of 10 shows only the box, since these checkboxes have no text.
                    .Width = 10
                End With
            Next

        Next

        'End of creating check box for whether or not to only
        ' utilize the "closest axes" in the 3d draw___________

        '_____________________________________

        'End of creating the frame for the axes information textboxes

        'Create labels that tell what the text boxes are for__________
        '(the labels for the angles)
        For j = 1 To 3
            ' From here on, each lblControl and txtControl pair shares one number, so
            ' Index_Angles(j) finds both the label and its text box.
            Index_Angles(j) = numberTextBoxControlsLoaded
            lblControl.Load(numberTextBoxControlsLoaded)
            lblControl(numberTextBoxControlsLoaded).Text = strletter(j) & "-axis"
            txtControl.Load(numberTextBoxControlsLoaded)

            lblControl(numberTextBoxControlsLoaded).Parent = frameControl(i_Frame_Angles)
            txtControl(numberTextBoxControlsLoaded).Parent = frameControl(i_Frame_Angles)
            numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1
        Next

        'End of creating the labels for the angle controls_________
        'Create a label to describe the delta1, delta2, delta3 
        ' variables______

        For j = 1 To 3
            ' Index_AngleMove(1..3) holds the rotation step per axis. These come right after the
            ' three angle pairs.
            Index_AngleMove(j) = numberTextBoxControlsLoaded
            lblControl.Load(numberTextBoxControlsLoaded)
            lblControl(numberTextBoxControlsLoaded).Text = "Delta: " & strletter(j) & "-axis"
            txtControl.Load(numberTextBoxControlsLoaded)

            lblControl(numberTextBoxControlsLoaded).Parent = frameControl(i_Frame_Angles)
            txtControl(numberTextBoxControlsLoaded).Parent = frameControl(i_Frame_Angles)


            numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1
        Next

        'End of creating the "delta" textboxes__________________________

        'Create labels that tell what the text boxes are for___________
        '(the labels for the translations)
        i_Frame = i_Frame + 1
        frameControl.Load(i_Frame)

        i_Frame_Translations = i_Frame

        For j = 1 To 3
            ' Translation pairs go into a frame created here, after the angle controls.
            Index_Translations(j) = numberTextBoxControlsLoaded
            lblControl.Load(numberTextBoxControlsLoaded)
            lblControl(numberTextBoxControlsLoaded).Text = strletter(j) & "-axis"
            txtControl.Load(numberTextBoxControlsLoaded)

            lblControl(numberTextBoxControlsLoaded).Parent = frameControl(i_Frame_Translations)
            txtControl(numberTextBoxControlsLoaded).Parent = frameControl(i_Frame_Translations)
            numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1
        Next

        'End of creating the labels for the Translate controls_________

        'Create labels that tell what the text boxes are for___________
        '(the labels for the "delta" translations)
        For j = 1 To 3
            ' Index_TranslateDiff(j) is read before the counter moves, so the label and text box
            ' share this number.
            Index_TranslateDiff(j) = numberTextBoxControlsLoaded
            lblControl.Load(numberTextBoxControlsLoaded)
            lblControl(Index_TranslateDiff(j)).Text = "Delta " & strletter(j) & "-axis"
            txtControl.Load(Index_TranslateDiff(j))

            lblControl(Index_TranslateDiff(j)).Parent = frameControl(i_Frame_Translations)
            txtControl(Index_TranslateDiff(j)).Parent = frameControl(i_Frame_Translations)

            numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1
        Next

        'End of creating the labels for the Translate difference controls

        'Create labels that tell what the text boxes are for_____________
        '(the labels for the scale text boxes)
        'Scaling is stored in 3x3 matrix--->
        '(1,1),(2,1),(3,1)=xs,ys,zs  (scale factor in X)
        '(1,2),(2,2),(3,2)=xm,ym,zm  (middle of zoomed image)
        i_Frame = i_Frame + 1
        frameControl.Load(i_Frame)

        i_Frame_Scaling = i_Frame

        For j = 1 To 3
            ' Index_Scaling(1..3) are the X, Y and Z scale pairs; Index_Scaling(4) is the font
            ' pair added below.
            Index_Scaling(j) = numberTextBoxControlsLoaded
            lblControl.Load(Index_Scaling(j))
            lblControl(Index_Scaling(j)).Text = strletter(j)
            txtControl.Load(numberTextBoxControlsLoaded)
            numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1
            lblControl(Index_Scaling(j)).Parent = frameControl(i_Frame_Scaling)
            txtControl(Index_Scaling(j)).Parent = frameControl(i_Frame_Scaling)

        Next

        'Add a textbox to hold the font

        Index_Scaling(4) = numberTextBoxControlsLoaded
        lblControl.Load(Index_Scaling(4))
        lblControl(Index_Scaling(4)).Text = "Font"
        txtControl.Load(Index_Scaling(4))
        ' "font" is only the starting text. It is replaced only if a view is loaded at the end of
        ' this method.
        txtControl(Index_Scaling(4)).Text = "font"
        lblControl(Index_Scaling(4)).Parent = frameControl(i_Frame_Scaling)
        txtControl(Index_Scaling(4)).Parent = frameControl(i_Frame_Scaling)
        numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1
        'End of adding in a textbox to include the font________________
        'End of creating the labels for the scale controls__________

        'Create labels that tell what the text boxes are for_____________
        '(the labels for the "Perpective" Text boxes)
        'Create frame to hold the field of view, aspect ratio, 
        ' and Znear and Zfar parameters

        strPerspective(1) = "Field of view (deg.)"
        strPerspective(2) = "Aspect ratio        "
        strPerspective(3) = "Znear"
        strPerspective(4) = "Zfar"

        i_Frame = i_Frame + 1
        frameControl.Load(i_Frame)

        i_Frame_Perspective = i_Frame

        For j = 1 To 4
            ' Index_Perspective(1..4) follow strPerspective: field of view, aspect ratio, Znear,
            ' Zfar.
            Index_Perspective(j) = numberTextBoxControlsLoaded
            lblControl.Load(Index_Perspective(j))
            lblControl(Index_Perspective(j)).Text = strPerspective(j)
            txtControl.Load(Index_Perspective(j))
            numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1
            lblControl(Index_Perspective(j)).Parent = frameControl(i_Frame_Perspective)
            txtControl(Index_Perspective(j)).Parent = frameControl(i_Frame_Perspective)
        Next
        ' The perspective frame now exists, so the Auto-ZNear/ZFar checkbox created at the start
        ' can be placed in it. It starts checked.
        chkboxControl(Index_AutoChange_ZFar).Parent = frameControl(i_Frame_Perspective)

        chkboxControl(Index_AutoChange_ZFar).CheckState = System.Windows.Forms.CheckState.Checked
        '-------------------------------------------------

        Index_Alpha_for_Transparency = numberTextBoxControlsLoaded
        ' The transparency alpha is meant to lie between 0 and 1, as the label says; nothing here
        ' checks the value.
        lblControl.Load(Index_Alpha_for_Transparency)
        lblControl(Index_Alpha_for_Transparency).Text = "Alpha for transparency (0 to 1)"
        txtControl.Load(Index_Alpha_for_Transparency)
        numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1

        'End of creating the labels for the "Perspective" controls_________
        'Dim the array to hold the text values of each of the
        ' controls on this form 
        '(for storage and comparison to the correct values)__________
        ReDim strValueinTextBox(numberTextBoxControlsLoaded)

        'Creation of the frame and label and textboxes
        ' for setting the view value range________________________

        i_Frame = i_Frame + 1
        frameControl.Load(i_Frame)
        ' This frame is kept by reference in FrameSetViewValueRange rather than through an
        ' i_Frame_ variable.
        FrameSetViewValueRange = frameControl(i_Frame)

        Index_MinView = numberTextBoxControlsLoaded
        lblControl.Load(Index_MinView)
        lblControl(Index_MinView).Visible = True
        txtControl.Load(Index_MinView)
        txtControl(Index_MinView).Visible = True
        numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1

        lblControl(Index_MinView).Parent = FrameSetViewValueRange
        txtControl(Index_MinView).Parent = FrameSetViewValueRange

        Index_MaxView = numberTextBoxControlsLoaded
        lblControl.Load(Index_MaxView)
        lblControl(Index_MaxView).Visible = True
        txtControl.Load(Index_MaxView)
        txtControl(Index_MaxView).Visible = True
        numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1

        lblControl(Index_MaxView).Parent = FrameSetViewValueRange
        txtControl(Index_MaxView).Parent = FrameSetViewValueRange


        'End of creation of the frame and label and textboxes
        ' for setting the view value range________________________

        index_txtTexture_NumberTimesTextureWidthFitsinBoundingCube = numberTextBoxControlsLoaded
        ' The two texture text boxes have no labels, and they are also kept by reference in their
        ' own fields.
        txtControl.Load(index_txtTexture_NumberTimesTextureWidthFitsinBoundingCube)
        txtTexture_NumberTimesTextureWidthFitsinBoundingCube = txtControl(index_txtTexture_NumberTimesTextureWidthFitsinBoundingCube)

        numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1
        ' The counter is raised before this Load, so the height box takes the slot right after the
        ' width box.
        txtControl.Load(numberTextBoxControlsLoaded)

        index_txtTexture_NumberTimesTextureHeightFitsinBoundingCube = numberTextBoxControlsLoaded

        numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1
        txtTexture_NumberTimesTextureHeightFitsinBoundingCube = txtControl(index_txtTexture_NumberTimesTextureHeightFitsinBoundingCube)

        '----------------------------
        txtControl.Load(numberTextBoxControlsLoaded)

        ' This text box sits in the mirrors frame; its number is kept in
        ' txt_index_NumberOfMirrorReflections.
        txt_index_NumberOfMirrorReflections = numberTextBoxControlsLoaded
        numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1
        txtControl(txt_index_NumberOfMirrorReflections).Parent = frameControl(i_Frame_Mirrors)

        txtControl(txt_index_NumberOfMirrorReflections).Visible = True

        ' Hide View of View starts checked. Only LoadValuesIntoControls changes it during Load.
        chkboxControl(Index_HideViewofView).CheckState = System.Windows.Forms.CheckState.Checked


        '------------------------------
        'Set up checkboxes for threeD() attributes_______________
        'Checkbox for whether or not mirrors will be used_____
        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = "Use Mirrors"
            Index_Checkbox_UseMirrors = i_Index_CheckBoxes
        End With

        'Checkbox for whether or not transparency will be used_____
        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = "Transparency"
            Index_Checkbox_Transparency = i_Index_CheckBoxes
        End With

        'Checkbox for whether or not isosurface will be drawn_____
        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = "Isosurface"
            Index_Checkbox_Isosurface = i_Index_CheckBoxes
        End With


        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = "Draw Cubes Moving"
            Index_Checkbox_DrawCubesMoving = i_Index_CheckBoxes
        End With

        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = "Draw Map Moving"
            Index_Checkbox_DrawMapMoving = i_Index_CheckBoxes
        End With

        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = "Draw North Arrow"
            Index_Checkbox_DrawNorthArrow = i_Index_CheckBoxes
        End With



        '_______________________________
        '-------------------------------------------
        'Set up input boxes for each label________________

        txt_Labels.Load(1)
        txt_Labels.Load(2)
        txt_Labels.Load(3)
        txt_Labels.Load(4)
        txt_Labels.Load(5)
        txt_Labels.Load(6)

        lbl_Labels.Load(1)
        lbl_Labels.Load(2)
        lbl_Labels.Load(3)
        lbl_Labels.Load(4)
        lbl_Labels.Load(5)
        lbl_Labels.Load(6)

        'End of setting up input boxes for labels____________

        'End of checkboxes for threeD() attributes_____________
        'Set up controls to turn on and off whether or not data
        ' points are drawn___________

        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = "Draw"
            Index_Checkbox_DataPoints_Draw = i_Index_CheckBoxes
        End With


        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = "Draw Borelines"
            Index_Checkbox_DataPoints_DrawBorelines = i_Index_CheckBoxes
        End With

        i_Index_CheckBoxes = i_Index_CheckBoxes + 1
        chkboxControl.Load(i_Index_CheckBoxes)

        With chkboxControl(i_Index_CheckBoxes)
            .Text = "Transparency"
            Index_Checkbox_DataPoints_TransparencyBasedOnValue = i_Index_CheckBoxes
        End With

        '_________________________________________




        lblControl.Load(numberTextBoxControlsLoaded)
        ' The point-size label and text box share one slot, recorded in both index variables.
        txtControl.Load(numberTextBoxControlsLoaded)
        index_label_DataPoints_PointSize_Pixels = numberTextBoxControlsLoaded
        index_txt_DataPoints_PointSize_Pixels = numberTextBoxControlsLoaded
        numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1

        For i = 0 To 2

            i_Index_CheckBoxes = i_Index_CheckBoxes + 1
            chkboxControl.Load(i_Index_CheckBoxes)

            With chkboxControl(i_Index_CheckBoxes)
                .Text = ""
                ' The clipping-plane draw checkboxes are indexed from 0, so
                ' index_checkbox_clippingPlanes_Draw(0..2) match planes 0 to 2.
                index_checkbox_clippingPlanes_Draw(i) = i_Index_CheckBoxes
            End With

        Next

        'Create labels for the names of the clipping planes
        For i = 0 To 2

            ' Slot 0 already exists on the form, so only slots 1 and 2 are loaded; the names run
            ' "Plane 0" to "Plane 2".
            If (i > 0) Then lblClippingPlanesName.Load(i)
            lblClippingPlanesName(i).Text = "Plane " & CStr(i)

        Next

        'Create labels for the column titles of the clipping planes
        For i = 0 To 3

            ' As with the names, slot 0 already exists on the form, so loading starts at slot 1.
            If (i > 0) Then lblClippingPlanes.Load(i)
            index_label_ClippingPlanes_ColumnTitles(i) = i
            ' The column titles are the letters from "a": for example, i = 3 gives "d".
            lblClippingPlanes(i).Text = Chr(Asc("a") + i)

        Next

        For i = 0 To 2

            For j = 0 To 3

                txtControl.Load(numberTextBoxControlsLoaded)
                ' The 12 clipping text boxes take consecutive slots, row by row. Plane i, column j
                ' is at the first slot + i * 4 + j; plane 1, column 2 is 6 past the first.
                index_txtbox_clippingPlanes_Value(i, j) = numberTextBoxControlsLoaded
                numberTextBoxControlsLoaded = numberTextBoxControlsLoaded + 1

            Next

        Next

        '--------------------

        mvarbControlsSetUp = True

        'Control all of the objects with regards to their Parent form
        'and position_______________________________

        ' Each tab page gets its window before its frame goes in, so the frame's window is put inside it (Mono).
        For Each tp As TabPage In New TabPage() {tabBasicOptions, tabHinges, TabClippingPlanes_PlanarOnly, tabLabels, tabViews, TabScaling, TabDataPoints, TabElevationGrids, Tab2DValueGrids, TabMirrors, TabAxes, TabPerspective, TabRotation, TabTranslation, tabClippingPlanes_Other} : tp.Handle.ToString() : Next
        tabBasicOptions.Controls.Add(frameControl(i_Frame_BasicOptions))
        ' Each frame fills its tab. The tabs show in the order of the TabPages.Add calls below.
        frameControl(i_Frame_BasicOptions).Dock = Windows.Forms.DockStyle.Fill
        Me.tabStripOptionsNet.TabPages.Add(Me.tabBasicOptions)
        'End of frame_BasicOptions__________________________________________


        tabHinges.Controls.Add(frameChairCutsAndShells)
        frameChairCutsAndShells.Dock = Windows.Forms.DockStyle.Fill
        Me.tabStripOptionsNet.TabPages.Add(Me.tabHinges)
        'End of frame_hinge_chair__________________________________________

        TabClippingPlanes_PlanarOnly.Controls.Add(FrameClipping)
        FrameClipping.Dock = Windows.Forms.DockStyle.Fill
        Me.tabStripOptionsNet.TabPages.Add(Me.TabClippingPlanes_PlanarOnly)


        tabLabels.Controls.Add(frameControl(i_Frame_Labels))
        frameControl(i_Frame_Labels).Dock = Windows.Forms.DockStyle.Fill
        Me.tabStripOptionsNet.TabPages.Add(Me.tabLabels)
        'End of frame_Labels__________________________________________

        tabViews.Controls.Add(frameLoadSaveViews)
        frameLoadSaveViews.Dock = Windows.Forms.DockStyle.Fill
        Me.tabStripOptionsNet.TabPages.Add(Me.tabViews)
        'End of frame_Views__________________________________________

        TabScaling.Controls.Add(frameControl(i_Frame_Scaling))
        frameControl(i_Frame_Scaling).Dock = Windows.Forms.DockStyle.Fill
        Me.tabStripOptionsNet.TabPages.Add(Me.TabScaling)
        'End of frame_Scaling__________________________________________


        TabDataPoints.Controls.Add(frameControl(i_Frame_DataPoints))
        frameControl(i_Frame_DataPoints).Dock = Windows.Forms.DockStyle.Fill

        'Populate the listboxes before adding the tab on which they are shown
        refreshDataPointGroupInfo()
        ' Setting SelectedIndex to 0 on an empty list would throw, so the first item is selected
        ' only when one exists.
        If Me.listPointGroups.Items.Count > 0 Then Me.listPointGroups.SelectedIndex = 0

        'Add the tab
        Me.tabStripOptionsNet.TabPages.Add(Me.TabDataPoints)
        'End of data point property Pannel

        TabElevationGrids.Controls.Add(Me.frameElevationGrid)
        Me.frameElevationGrid.Dock = Windows.Forms.DockStyle.Fill

        'Populate the listboxes before adding the tab on which they are shown
        refreshElevationGridInfo()
        ' Same guard as for the point groups. The update call below then runs whether or not a
        ' grid was selected.
        If Me.listElevationGrids.Items.Count > 0 Then Me.listElevationGrids.SelectedIndex = 0

        'Update controls based on the current grid
        updateControlsForCurrentElevationGrid()


        'Add the tab
        Me.tabStripOptionsNet.TabPages.Add(Me.TabElevationGrids)
        'End of elevation grid Pannel
        '-------------------------------------------------------------


        Tab2DValueGrids.Controls.Add(Me.frame2DValueGrid)
        Me.frame2DValueGrid.Dock = Windows.Forms.DockStyle.Fill

        'Populate the listboxes before adding the tab on which they are shown
        refresh2DValueGridInfo()
        ' Same guard as for the point groups. The update call below then runs whether or not a
        ' grid was selected.
        If Me.list2DValueGrids.Items.Count > 0 Then Me.list2DValueGrids.SelectedIndex = 0

        'Update controls based on the current grid
        updateControlsForCurrent2DValueGrid()

        'Add the tab
        Me.tabStripOptionsNet.TabPages.Add(Me.Tab2DValueGrids)
        'End of 2D value Grid Pannel

        '------------------------------------------------------------


        TabMirrors.Controls.Add(frameControl(i_Frame_Mirrors))

        '----------------------------------------------
        frameControl(i_Frame_Mirrors).Visible = True

        frameControl(i_Frame_Mirrors).Dock = Windows.Forms.DockStyle.Fill
        Me.TabMirrors.Visible = False
        Me.tabStripOptionsNet.TabPages.Add(Me.TabMirrors)
        'End of frame_Mirrors_____________________________________________________________

        TabAxes.Controls.Add(frameControl(i_Frame_Axes))
        frameControl(i_Frame_Axes).Dock = Windows.Forms.DockStyle.Fill
        Me.tabStripOptionsNet.TabPages.Add(Me.TabAxes)

        'End of frame_Axes________________________________________________________________

        TabPerspective.Controls.Add(frameControl(i_Frame_Perspective))
        frameControl(i_Frame_Perspective).Dock = Windows.Forms.DockStyle.Fill
        Me.tabStripOptionsNet.TabPages.Add(Me.TabPerspective)
        'End of frame_Perspective________________________________________________________________

        TabRotation.Controls.Add(frameControl(i_Frame_Angles))
        frameControl(i_Frame_Angles).Dock = Windows.Forms.DockStyle.Fill
        Me.tabStripOptionsNet.TabPages.Add(Me.TabRotation)

        'End of frame_rotation________________________________________________________________

        TabTranslation.Controls.Add(frameControl(i_Frame_Translations))
        frameControl(i_Frame_Translations).Dock = Windows.Forms.DockStyle.Fill
        Me.tabStripOptionsNet.TabPages.Add(Me.TabTranslation)
        'End of translation frame_________________________________________________________

        tabClippingPlanes_Other.Controls.Add(frameControl(i_Frame_Clipping_Planes))
        frameControl(i_Frame_Clipping_Planes).Dock = Windows.Forms.DockStyle.Fill
        Me.tabStripOptionsNet.TabPages.Add(Me.tabClippingPlanes_Other)
        'End of frame_Clipping_Planes________________________________________________________________

        ArrangeControls()

        'Set the path to the Views directory

        dirViewsDirectories.Path = modMiscellaneousCode.SADADirectoryLocation()


        cmdTexture.Visible = True


        'Transfer any important information from the threed() control
        ' on FormThreeD
        If Not mvarCView3DCurrentlyViewing Is Nothing Then
            ' With no current view, the controls keep the defaults set above, such as
            ' Auto-ZNear/ZFar and Hide View of View checked and the font box showing "font".
            Me.LoadValuesIntoControls(mvarCView3DCurrentlyViewing)
        End If

    End Sub

#End Region

End Class
