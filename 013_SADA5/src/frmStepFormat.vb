' Provides a step form where the user picks one picture element (main title, horizontal or
' vertical title, horizontal or vertical axis, or legend) and edits its caption text, font, number
' format and axis label rotation. FillInFormatFormParameters copies values from the title and axis
' format objects into the controls, and ReadInFormatFormParameters validates the controls and
' copies them back. Both use global collections keyed by the result name in the results gallery,
' otherwise by the picture content number as text. Switching option buttons commits the old item's
' edits before loading the new one, then lays the controls out again. A public flag gates the
' handlers so that control changes made by code do not restart this cycle.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Public Class frmStepFormat
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Help context number for this step; the help button below uses the button's Tag instead.
    ''' </summary>
    Const mclHelpContextID As Integer = 1011
    ''' <summary>
    ''' Code of the element being edited, one of the cmFormat constants below. It starts at the main
    ''' title and is updated through the ByRef parameter of AFormatOptionWasSelected when a switch
    ''' succeeds.
    ''' </summary>
    Public mlItemToBeFormatted As Integer
    ''' <summary>
    ''' Element codes 1 to 6. SetFormsVisibleAndPositionProperties compares against the literal 3,
    ''' which is the same value as cmFormatLegend.
    ''' </summary>
    Const cmFormatHorizontalAxis As Integer = 1
    Const cmFormatVerticalAxis As Integer = 2
    Const cmFormatLegend As Integer = 3
    Const cmFormatHorizontalTitle As Integer = 4
    Const cmFormatVerticalTitle As Integer = 5
    Const cmFormatMainTitle As Integer = 6
    ''' <summary>
    ''' Every click and checked-changed handler does nothing while this is False.
    ''' FillInFormatFormParameters clears it while it writes into the controls and sets it again at
    ''' the end.
    ''' </summary>
    Public mbThisFormIsPermittedToRespondToEvents As Boolean = False '3/17/09 moved this here and gave it a default value of False. At all costs we want to avoid having this equal True during init and such.
    ''' <summary>
    ''' Stays True until the constructor finishes adding the number format items.
    ''' </summary>
    Public SuppressAllFormsResizeEvent As Boolean = True

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Makes the form a child window of the main MDI form.
        Me.MdiParent = gfrmTheMainForm
        ' A new form starts on the main title, which matches the option the layout code always
        ' shows first.
        mlItemToBeFormatted = cmFormatMainTitle
        ' Built-in names and custom exponent patterns for the number format list.
        ' SetupTheFormatForm clears this list and refills it from CreateValidNumberFormats.
        cmbNumberFormat.Items.Add("General Number")
        cmbNumberFormat.Items.Add("Currency")
        cmbNumberFormat.Items.Add("Fixed")
        cmbNumberFormat.Items.Add("Scientific")
        cmbNumberFormat.Items.Add("Standard")
        cmbNumberFormat.Items.Add("Percent")
        cmbNumberFormat.Items.Add("#.#E+##")
        cmbNumberFormat.Items.Add("#.##E+##")
        cmbNumberFormat.Items.Add("#.###E+##")
        SuppressAllFormsResizeEvent = False
    End Sub


    ''' <summary>
    ''' Commits the selected element's edits and redraws the picture. Nothing is redrawn if
    ''' validation fails.
    ''' </summary>
    Private Sub cmdApplyFormat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApplyFormat.Click
        Dim sPict As String
        Dim bOk As Boolean

        If Me.mbThisFormIsPermittedToRespondToEvents = True Then
            ' Same key rule as everywhere else on this form: the results gallery keys formats by
            ' result name, and other media use the picture content number converted to text.
            If gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia Then
                sPict = gclsResult.Name
            Else
                sPict = CStr(glPictureContent)
            End If
            ' On failure bOk comes back False, and the user has already seen a message from the
            ' read-in or check routine.
            Call Me.ReadInFormatFormParameters(Me.mlItemToBeFormatted, gcolTitleFormats.Item(sPict), gcolAxisFormats.Item(sPict), glPictureContent, gclsAnalysisTypes, gclsEcologicalRiskParameters.DecisionBasis, bOk)
            If bOk = True Then
                If gfrmGraphicsViewer.See3D1.Visible = True Then
                    ' Only a warning; the recorded format is kept either way.
                    MsgBox("Your format changes have been recorded but they will only apply to the 2d viewer (with the exception of the legend format). Please see the 3d options step for formatting the 3d viewer results.")
                End If
                ' The apply path sets this True before redrawing, whereas the cost checkbox
                ' handlers set it False before the same call.
                gbReDrawTrueThreeD = True
                Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows, hides and stacks controls for the picture type and selected element. Each visible
    ''' control is placed at a running top position, which then moves down by that control's height
    ''' plus a spacer, so hidden controls leave no gaps.
    ''' </summary>
    Public Sub SetFormsVisibleAndPositionProperties(ByVal alPictureContent As Integer, ByVal alItemtoBeFormatted As Integer)

        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEED4079133"'
        Dim clsConstants As New clsSADAConstants
        ' True for the three title elements, which use the caption box; axes and the legend use
        ' the number format row instead.
        Dim bTextBoxRelatedOptionSelected As Boolean
        Dim sngCurrentTop As Single
        Dim sngControlSpacer As Single
        Dim sngCurrentLeft As Single

        With Me
            ' The cost options group appears only for a cost-benefit plot or a soft cost-benefit
            ' map.
            .grpCostPictureFormat.Visible = alPictureContent = clsPictureTypes.CostBenefitPlot Or alPictureContent = clsPictureTypes.SoftCostBenefitMap
            .FormatFrame.Left = 0
            .FormatFrame.Top = 0
            ' A spacer of zero packs the option buttons edge to edge in the object frame.
            sngControlSpacer = 0 'based on the former formpicture step form (now called formatpicturestep1) - 5
            bTextBoxRelatedOptionSelected = alItemtoBeFormatted = cmFormatHorizontalTitle Or alItemtoBeFormatted = cmFormatVerticalTitle Or alItemtoBeFormatted = cmFormatMainTitle

            .FormatFrame.Visible = True
            .FormatObjectFrame.Visible = True
            .FormatOptionsFrame.Visible = True
            'First, the object to be formatted frame....
            .optMainTitle.Visible = True
            ' Stacking starts just below the main title option, which is always shown at its
            ' designed position.
            sngCurrentTop = .optMainTitle.Top + .optMainTitle.Height + sngControlSpacer
            ' Rose variography diagrams hide the horizontal and vertical title and axis options,
            ' leaving only the main title and legend.
            .optHorizontalTitle.Visible = alPictureContent <> clsPictureTypes.RoseVariographyDiagram
            If .optHorizontalTitle.Visible = True Then
                .optHorizontalTitle.Top = sngCurrentTop
                sngCurrentTop = sngCurrentTop + .optHorizontalTitle.Height + sngControlSpacer
            End If
            .optVerticalTitle.Visible = alPictureContent <> clsPictureTypes.RoseVariographyDiagram
            If .optVerticalTitle.Visible = True Then
                .optVerticalTitle.Top = sngCurrentTop
                sngCurrentTop = sngCurrentTop + .optVerticalTitle.Height + sngControlSpacer
            End If
            .optHorizontalAxis.Visible = alPictureContent <> clsPictureTypes.RoseVariographyDiagram
            If .optHorizontalAxis.Visible = True Then
                .optHorizontalAxis.Top = sngCurrentTop
                ' The running top moves down by the horizontal title option's height at this step.
                sngCurrentTop = sngCurrentTop + .optHorizontalTitle.Height + sngControlSpacer
            End If
            .optVerticalAxis.Visible = alPictureContent <> clsPictureTypes.RoseVariographyDiagram
            If .optVerticalAxis.Visible = True Then
                .optVerticalAxis.Top = sngCurrentTop
                sngCurrentTop = sngCurrentTop + .optVerticalAxis.Height + sngControlSpacer
            End If
            ' The legend option is hidden for both kinds of CDF picture. As the last option, it
            ' does not move the running top.
            .optLegend.Visible = alPictureContent <> clsPictureTypes.CDFPictureForData And alPictureContent <> clsPictureTypes.CDFPictureForModeledValues
            If .optLegend.Visible = True Then
                .optLegend.Top = sngCurrentTop
            End If
            'Next, format options frame
            sngCurrentTop = .TitleTextBox.Top
            ' In the options frame the gap is 30 percent of the caption label height; for example,
            ' a label 20 high gives a spacer of 6.
            sngControlSpacer = 0.3 * .lblCaption.Height
            '... first part of the options frame...
            .lblCaption.Visible = bTextBoxRelatedOptionSelected
            .TitleTextBox.Visible = bTextBoxRelatedOptionSelected
            If .TitleTextBox.Visible = True Then
                ' The row is as tall as the larger of the text box and its caption. When the
                ' caption row is hidden, the font row reuses the text box's own top.
                sngCurrentTop = .TitleTextBox.Top + System.Math.Max(.TitleTextBox.Height, .lblCaption.Height) + sngControlSpacer
            End If
            'This section tells us whether the font determining stuff should be
            '  seen or not. Basically, this stuff is always seen
            .lblFontLabel.Visible = True
            .lblFont.Visible = True
            .cmdEditFont.Visible = True
            .lblFont.Top = sngCurrentTop
            .lblFontLabel.Top = sngCurrentTop
            .cmdEditFont.Top = sngCurrentTop
            .cmdEditFont.Visible = True
            ' The font row is placed for every element; its height is the tallest of its three
            ' controls.
            sngCurrentTop = sngCurrentTop + System.Math.Max(System.Math.Max(.lblFontLabel.Height, .cmdEditFont.Height), .lblFont.Height) + sngControlSpacer
            'This section tells us whether the number format stuff should be
            '  seen or not.
            .lblNumberFormat.Visible = Not bTextBoxRelatedOptionSelected
            ' The number format row is shown for axes and the legend only.
            .cmbNumberFormat.Visible = Not bTextBoxRelatedOptionSelected
            If .lblNumberFormat.Visible = True Then
                .lblNumberFormat.Top = sngCurrentTop
                .cmbNumberFormat.Top = sngCurrentTop
                sngCurrentTop = sngCurrentTop + System.Math.Max(.lblNumberFormat.Height, .cmbNumberFormat.Height) + sngControlSpacer
            End If
            'Determines if the axis label orientation will be aviable for formatting
            '5/27/09 Made it so that the legend font axis orientation dose not get an option for editing control
            .lblAxisLabelRotation.Visible = Not bTextBoxRelatedOptionSelected And Not alItemtoBeFormatted = 3
            ' Rotation applies to the two axes only: it is hidden for titles and for the legend
            ' (code 3).
            .txtAxisLabelRotation.Visible = Not bTextBoxRelatedOptionSelected And Not alItemtoBeFormatted = 3
            If .txtAxisLabelRotation.Visible = True Then
                .lblAxisLabelRotation.Top = sngCurrentTop
                .txtAxisLabelRotation.Top = sngCurrentTop
                sngCurrentTop = sngCurrentTop + System.Math.Max(.lblAxisLabelRotation.Height, .txtAxisLabelRotation.Height) + sngControlSpacer
            End If
            'Finally, the apply button placement.
            .cmdApplyFormat.Visible = True
        End With
        ' The constants object is released without being read in this method.
        clsConstants = Nothing

    End Sub


    ''' <summary>
    ''' Opens a font dialog seeded with a clone of the selected element's current font. Afterwards,
    ''' a clone of the dialog's font is stored back and its family name is shown in the font label.
    ''' Clones keep the dialog and the format objects from sharing one Font instance.
    ''' </summary>
    Private Sub cmdEditFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditFont.Click
        Dim clsTitleFormats As clsTitles
        Dim clsAxisFormats As clsAxisFormats
        Dim sPict As String

        ' The key is worked out before the event gate is checked, but it is only used inside the
        ' gated block.
        If gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia Then
            sPict = gclsResult.Name
        Else
            sPict = CStr(glPictureContent)
        End If

        If Me.mbThisFormIsPermittedToRespondToEvents = True Then
            clsTitleFormats = gcolTitleFormats.Item(sPict)
            clsAxisFormats = gcolAxisFormats.Item(sPict)

            ' Errors raised from here on jump to L0, which clears them and leaves without changing
            ' any font.
            CommonDialog1.CancelError = True
            On Error GoTo L0
            'UPGRADE_WARNING: Couldn't resolve default property of object CommonDialog1.Flags. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            CommonDialog1.Flags = 3 'Tells common dialog to include selects for both name and size of font
            FontDialog1.FontMustExist = True
            FontDialog1.ShowColor = True

            ' Exactly one of these six lines matches the current element code, so one font seeds
            ' the dialog.
            If Me.mlItemToBeFormatted = cmFormatMainTitle Then FontDialog1.Font = CType(clsTitleFormats.MainTitleFont.Clone, System.Drawing.Font)
            If Me.mlItemToBeFormatted = cmFormatHorizontalTitle Then FontDialog1.Font = CType(clsTitleFormats.XTitleFont.Clone, System.Drawing.Font)
            If Me.mlItemToBeFormatted = cmFormatVerticalTitle Then FontDialog1.Font = CType(clsTitleFormats.YTitleFont.Clone, System.Drawing.Font)
            If Me.mlItemToBeFormatted = cmFormatHorizontalAxis Then FontDialog1.Font = CType(clsAxisFormats.XAxisFont.Clone, System.Drawing.Font)
            If Me.mlItemToBeFormatted = cmFormatVerticalAxis Then FontDialog1.Font = CType(clsAxisFormats.YAxisFont.Clone, System.Drawing.Font)
            If Me.mlItemToBeFormatted = cmFormatLegend Then FontDialog1.Font = CType(clsAxisFormats.LegendAxisFont.Clone, System.Drawing.Font)

            ' Whatever font the dialog holds when ShowDialog returns is copied back by the
            ' matching line below.
            FontDialog1.ShowDialog()

            ' Each line updates both the format object and the font label, joined by colons, so
            ' the label always names the stored family.
            If Me.mlItemToBeFormatted = cmFormatMainTitle Then clsTitleFormats.MainTitleFont = CType(FontDialog1.Font.Clone, System.Drawing.Font) : Me.lblFont.Text = clsTitleFormats.MainTitleFont.FontFamily.Name
            If Me.mlItemToBeFormatted = cmFormatHorizontalTitle Then clsTitleFormats.XTitleFont = CType(FontDialog1.Font.Clone, System.Drawing.Font) : Me.lblFont.Text = clsTitleFormats.XTitleFont.FontFamily.Name
            If Me.mlItemToBeFormatted = cmFormatVerticalTitle Then clsTitleFormats.YTitleFont = CType(FontDialog1.Font.Clone, System.Drawing.Font) : Me.lblFont.Text = clsTitleFormats.YTitleFont.FontFamily.Name
            If Me.mlItemToBeFormatted = cmFormatHorizontalAxis Then clsAxisFormats.XAxisFont = CType(FontDialog1.Font.Clone, System.Drawing.Font) : Me.lblFont.Text = clsAxisFormats.XAxisFont.FontFamily.Name
            If Me.mlItemToBeFormatted = cmFormatVerticalAxis Then clsAxisFormats.YAxisFont = CType(FontDialog1.Font.Clone, System.Drawing.Font) : Me.lblFont.Text = clsAxisFormats.YAxisFont.FontFamily.Name
            If Me.mlItemToBeFormatted = cmFormatLegend Then clsAxisFormats.LegendAxisFont = CType(FontDialog1.Font.Clone, System.Drawing.Font) : Me.lblFont.Text = clsAxisFormats.LegendAxisFont.FontFamily.Name

            End If
        Exit Sub

' Error exit: the error is cleared and the fonts stay as they were.
L0:
        Err.Clear()


    End Sub


    Private Sub cmdEditLegend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditLegend.Click
        'this button handles the activation of the legend editor form


        If Me.mbThisFormIsPermittedToRespondToEvents = True Then
            ' Opens the legend manager by calling the main form's menu handler directly with an
            ' empty EventArgs, as if the menu item had been clicked.
            gfrmTheMainForm.mnuLegendManager_Click(gfrmTheMainForm.mnuLegendManager, New System.EventArgs())
        End If
    End Sub


    ''' <summary>
    ''' Writes the controls for the given element into the format objects and reports success
    ''' through abOk. Titles and the legend format are written before validation; the axis number
    ''' format and rotation are written only after CheckFormatFormParameters passes. Any runtime
    ''' error shows a message and returns abOk False.
    ''' </summary>
    Private Sub ReadInFormatFormParameters(ByVal alFormatSelection As Integer, ByRef aclsTitles As clsTitles, ByRef aclsAxisFormats As clsAxisFormats, ByVal alPictureContent As Integer, ByVal aclsAnalysisTypes As clsAnalysisTypes, ByVal alEcologicalDecisionBasis As Integer, ByRef abOk As Boolean)
        ' Starts as failure so that an early error exit leaves abOk False.
        abOk = False
        On Error GoTo L0

        ' The main and horizontal titles are updated with picture, analysis and decision context;
        ' the vertical title update takes only the text.
        If alFormatSelection = cmFormatMainTitle Then aclsTitles.UpdateMainTitle(Me.TitleTextBox.Text, alPictureContent, aclsAnalysisTypes, alEcologicalDecisionBasis)
        If alFormatSelection = cmFormatHorizontalTitle Then aclsTitles.UpdateXAxisTitle(Me.TitleTextBox.Text, alPictureContent, aclsAnalysisTypes, alEcologicalDecisionBasis)
        If alFormatSelection = cmFormatVerticalTitle Then aclsTitles.UpdateYAxisTitle(Me.TitleTextBox.Text)
        If alFormatSelection = cmFormatLegend Then aclsAxisFormats.UpdateLegendNumberFormat(Me.cmbNumberFormat.Text, alPictureContent, aclsAnalysisTypes, alEcologicalDecisionBasis)

        ' For non-axis elements the check passes unless it raises an error, so a title or legend
        ' change is reported as a success.
        Call CheckFormatFormParameters(alFormatSelection, abOk)
        If abOk = True Then
            ' The number format and rotation are assigned together. CDbl is safe here because the
            ' check has just confirmed the text is numeric and within -90 to 90.
            If alFormatSelection = cmFormatHorizontalAxis Then aclsAxisFormats.XAxisNumberFormat = Me.cmbNumberFormat.Text : aclsAxisFormats.XAxisLabelRotation = CDbl(Me.txtAxisLabelRotation.Text) 'This gets the new axis label rotation if the horizontal axis format option was selected
            If alFormatSelection = cmFormatVerticalAxis Then aclsAxisFormats.YAxisNumberFormat = Me.cmbNumberFormat.Text : aclsAxisFormats.YAxisLabelRotation = CDbl(Me.txtAxisLabelRotation.Text)   'This gets the new axis label rotation if the vertical axis format option was selected
        End If
        Exit Sub

' Shared error exit for any failing update or conversion above.
L0:
        MsgBox("An error exists in your format parameters.")
        abOk = False


    End Sub

    ''' <summary>
    ''' Clears the rotation text when the HalfwayCheckPassesForDoubleParameter check returns False,
    ''' so the check that follows sees an empty string and fails.
    ''' </summary>
    Public Sub CleanUpTheForm()
        Dim lValueInteger As Integer


        'Make sure that the axis label angle textbox is good.
        If HalfwayCheckPassesForDoubleParameter(Me.txtAxisLabelRotation.Text) = False Then Me.txtAxisLabelRotation.Text = ""
    End Sub

    ''' <summary>
    ''' Validates the rotation for the two axis elements only. The value must be numeric and between
    ''' -90 and 90 inclusive. For example, "45" and "-90" pass, while "120", "abc" and "" fail. On
    ''' failure the user is told, the text is reset to "0", and abOk is False.
    ''' </summary>
    Private Sub CheckFormatFormParameters(ByVal alFormatSelection As Integer, ByRef abOk As Boolean)
        On Error GoTo L0


        ' Runs before the range test so that text the helper rejects is treated as empty.
        CleanUpTheForm()

        ' Non-axis elements skip the block below and stay valid.
        abOk = True

        If alFormatSelection = cmFormatHorizontalAxis Or alFormatSelection = cmFormatVerticalAxis Then
            abOk = False
            If txtAxisLabelRotation.Text <> "" Then
                If IsNumeric(txtAxisLabelRotation.Text) = True Then
                    If CDbl(txtAxisLabelRotation.Text) >= -90 And CDbl(txtAxisLabelRotation.Text) <= 90 Then abOk = True
                End If
            End If
        End If
        If abOk = False Then
            MsgBox("The axis label rotation (Format Picture Step) must be between -90 and 90 degrees. Resetting to zero degrees. If it should be something different then you must return and correct this.")
            ' The reset puts a valid value in the box, but this call still returns False. The
            ' caller keeps the stored rotation, and if the user switched elements, the option
            ' button is restored to the old element.
            txtAxisLabelRotation.Text = CStr(0)
        End If

        Exit Sub

L0:
        MsgBox("An error exists in your format parameters.")
        abOk = False

    End Sub
    ''' <summary>
    ''' Called from outside to refresh the form. It rebuilds the number format list and then either
    ''' disables every control, when a null picture is present, or loads the current element's
    ''' values.
    ''' </summary>
    Public Sub SetupTheFormatForm(ByVal abANullPictureIsPresent As Boolean)
        'This form gets the stuff from the format classes and inserts the stuff into the form.
        Dim lLoopIndex As Integer
        Dim sPict As String
        Dim sNumberFormats() As String
        Dim clsTempEcologicalParameters As clsEcologicalRiskParameters
        ' Fills the array through its ByRef parameter.
        Call CreateValidNumberFormats(sNumberFormats)


        With Me.cmbNumberFormat
            .Items.Clear()
            ' Items are taken from index 1 up to the upper bound; element 0 of the array is not
            ' added.
            For lLoopIndex = 1 To sNumberFormats.GetUpperBound(0)
                .Items.Add(sNumberFormats(lLoopIndex))
            Next lLoopIndex
        End With

        If gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia Then
            sPict = gclsResult.Name
        Else
            sPict = CStr(glPictureContent)
        End If
        With Me
            If abANullPictureIsPresent = True Then
                ' With a null picture, no format objects are looked up and the controls keep their
                ' previous contents.
                .SetControlEnabledProperty(False)
            Else
                ' The controls are enabled or disabled according to whether a canvas event is in
                ' progress.
                .FillInFormatFormParameters(mlItemToBeFormatted, gclsCanvasEvents.CanvasEventInProgress, gcolTitleFormats.Item(sPict), gcolAxisFormats.Item(sPict), gclsEcologicalRiskParameters.DecisionBasis, glPictureContent, gclsAnalysisTypes, gclsPictureProperties)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Loads the chosen element's values from the format objects into the controls and sets which
    ''' controls are enabled. The event gate is off for the whole load, so the checkbox and option
    ''' handlers ignore the changes made here. On Error Resume Next lets the load continue past a
    ''' failing step and always reach the line that turns the gate back on.
    ''' </summary>
    Private Sub FillInFormatFormParameters(ByVal alFormatSelection As Integer, ByRef abCanvasEventsInProgress As Boolean, ByRef aclsTitle As clsTitles, ByRef aclsAxisFormats As clsAxisFormats, ByRef alEcologicalDecisionBasis As Integer, ByRef alPictureContent As Integer, ByVal aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsPictureProperties As clsPictureProperties)


        mbThisFormIsPermittedToRespondToEvents = False

        ' Controls are disabled while a canvas event is in progress and enabled otherwise.
        SetControlEnabledProperty(Not abCanvasEventsInProgress)

        On Error Resume Next


        Err.Clear()

        ' The cost checkboxes are loaded for every element, not just the cost pictures.
        Me.chkShowCumulativeCosts.Checked = aclsPictureProperties.ShowCostsAsCumulative
        Me.chkDrawLinesInColor.Checked = aclsPictureProperties.ShowCostLinesInColor


        'Getting info from the form format classes
        'This part of this sub deals with the titles
        If alFormatSelection = cmFormatMainTitle Then
            ' Titles are shown in resolved form for the current picture, analysis type and
            ' decision basis.
            Me.TitleTextBox.Text = aclsTitle.ResolveMainTitle(alPictureContent, aclsAnalysisTypes, alEcologicalDecisionBasis)
            Me.lblFont.Text = aclsTitle.MainTitleFont.FontFamily.Name
        End If

        If alFormatSelection = cmFormatHorizontalTitle Then
            Me.TitleTextBox.Text = aclsTitle.ResolveXAxisTitle(alPictureContent, aclsAnalysisTypes, alEcologicalDecisionBasis)
            Me.lblFont.Text = aclsTitle.XTitleFont.FontFamily.Name
        End If

        If alFormatSelection = cmFormatVerticalTitle Then Me.TitleTextBox.Text = aclsTitle.ResolveYAxisTitle() : Me.lblFont.Text = aclsTitle.YTitleFont.FontFamily.Name
        'This comes with the format controls for the axis labels
        If alFormatSelection = cmFormatHorizontalAxis Then
            ' Axis elements have no caption, so the text box is blanked.
            Me.TitleTextBox.Text = ""    'Change nothing
            ' Only a format already in the list is selected. Anything else shows "General Number",
            ' and that value is saved if the user then applies.
            If Me.cmbNumberFormat.Items.Contains(aclsAxisFormats.XAxisNumberFormat) = True Then
                Me.cmbNumberFormat.Text = aclsAxisFormats.XAxisNumberFormat
            Else
                Me.cmbNumberFormat.Text = "General Number"
            End If
            Me.lblFont.Text = aclsAxisFormats.XAxisFont.FontFamily.Name
            ' The rotation is shown as the Double's ToString text, which CheckFormatFormParameters
            ' later reads back with IsNumeric and CDbl.
            Me.txtAxisLabelRotation.Text = aclsAxisFormats.XAxisLabelRotation.ToString
        End If
        If alFormatSelection = cmFormatVerticalAxis Then
            Me.TitleTextBox.Text = ""
            If Me.cmbNumberFormat.Items.Contains(aclsAxisFormats.YAxisNumberFormat) = True Then
                Me.cmbNumberFormat.Text = aclsAxisFormats.YAxisNumberFormat
            Else
                Me.cmbNumberFormat.Text = "General Number"
            End If
            Me.lblFont.Text = aclsAxisFormats.YAxisFont.FontFamily.Name
            Me.txtAxisLabelRotation.Text = aclsAxisFormats.YAxisLabelRotation.ToString
        End If
        'This section deals with the legend stuff

        If alFormatSelection = cmFormatLegend Then
            Me.TitleTextBox.Text = ""
            ' The legend format is resolved twice, once for the membership test and once to set
            ' the text.
            If Me.cmbNumberFormat.Items.Contains(aclsAxisFormats.ResolveLegendNumberFormat(alPictureContent, aclsAnalysisTypes, alEcologicalDecisionBasis)) = True Then
                Me.cmbNumberFormat.Text = aclsAxisFormats.ResolveLegendNumberFormat(alPictureContent, aclsAnalysisTypes, alEcologicalDecisionBasis)
            Else
                Me.cmbNumberFormat.Text = "General Number"
            End If
            Me.lblFont.Text = aclsAxisFormats.LegendAxisFont.FontFamily.Name
        End If

        ' Turned back on only here, after all control writes are done.
        Me.mbThisFormIsPermittedToRespondToEvents = True

    End Sub
    ''' <summary>
    ''' Enables or disables every format control together. Then, for the current element, it enables
    ''' either the caption row (titles) or the number format row (axes and legend) and forces the
    ''' other row off. With abEnable False, every control ends up disabled.
    ''' </summary>
    Public Sub SetControlEnabledProperty(ByRef abEnable As Boolean)
        On Error Resume Next


        Err.Clear()

        With Me
            .FormatFrame.Enabled = abEnable
            .FormatObjectFrame.Enabled = abEnable
            .FormatOptionsFrame.Enabled = abEnable
            .cmdApplyFormat.Enabled = abEnable
            .optHorizontalAxis.Enabled = abEnable
            .optHorizontalTitle.Enabled = abEnable
            .optLegend.Enabled = abEnable
            .optMainTitle.Enabled = abEnable
            .optVerticalAxis.Enabled = abEnable
            .optVerticalTitle.Enabled = abEnable
            .cmdEditLegend.Enabled = abEnable
            .lblFontLabel.Enabled = abEnable
            .lblFont.Enabled = abEnable
            .cmdEditFont.Enabled = abEnable

            ' Title elements keep the caption box and always disable the number format row.
            If Me.mlItemToBeFormatted = cmFormatMainTitle Then .TitleTextBox.Enabled = abEnable : .cmbNumberFormat.Enabled = False : .lblNumberFormat.Enabled = False : .lblCaption.Enabled = abEnable
            If Me.mlItemToBeFormatted = cmFormatHorizontalTitle Then .TitleTextBox.Enabled = abEnable : .cmbNumberFormat.Enabled = False : .lblNumberFormat.Enabled = False : .lblCaption.Enabled = abEnable
            If Me.mlItemToBeFormatted = cmFormatVerticalTitle Then .TitleTextBox.Enabled = abEnable : .cmbNumberFormat.Enabled = False : .lblNumberFormat.Enabled = False : .lblCaption.Enabled = abEnable
            ' The axis and legend elements enable the number format row and always disable the
            ' caption.
            If Me.mlItemToBeFormatted = cmFormatHorizontalAxis Then .TitleTextBox.Enabled = False : .lblNumberFormat.Enabled = abEnable : .cmbNumberFormat.Enabled = abEnable : .lblCaption.Enabled = False
            If Me.mlItemToBeFormatted = cmFormatVerticalAxis Then .TitleTextBox.Enabled = False : .lblNumberFormat.Enabled = abEnable : .cmbNumberFormat.Enabled = abEnable : .lblCaption.Enabled = False
            If Me.mlItemToBeFormatted = cmFormatLegend Then .lblNumberFormat.Enabled = abEnable : .lblCaption.Enabled = False : .cmbNumberFormat.Enabled = abEnable : .TitleTextBox.Enabled = False
        End With

    End Sub


    ''' <summary>
    ''' The help topic comes from the button's Tag.
    ''' </summary>
    Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click
        ShowHelpFile(Me, Me.cmdStepHelp.Tag)
    End Sub

    Private Sub frmStepFormat_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub frmStepFormat_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
    End Sub


    ''' <summary>
    ''' Handles a switch between elements. It first reads in and validates the element being left.
    ''' If that succeeds, it records the new element in the caller's variable (the form's
    ''' mlItemToBeFormatted, passed ByRef), loads the new values and redoes the layout. If it fails,
    ''' the old element stays current and its option button is checked again.
    ''' </summary>
    Private Sub AFormatOptionWasSelected(ByRef alNewFormatSelection As Integer, ByRef alOldFormatSelection As Integer, ByRef aclsCanvasEvents As clsCanvasEvents, ByRef alPictureContent As Integer, ByRef acolTitleFormats As colTitles, ByRef acolAxisFormats As colAxisFormats, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alEcologicalDecisionBasis As Integer, ByRef aclsPictureProperties As clsPictureProperties)
        'Purpose: To load in the formatting properties for the selected object.
        'Note that prior to loading these properties, the current parameters will
        'be unloaded. This subroutine relies on the object selected as well
        'as completion of the title map definition step of the format wizard.

        Dim bOk As Boolean
        Dim sPict As String
        'if the item alNewFormatSelection is cancelled then we need to reset the form
        If gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia Then
            sPict = gclsResult.Name
        Else
            sPict = CStr(glPictureContent)
        End If
        ' Edits to the element being left are committed before the new one is shown. For example,
        ' leaving the vertical axis with rotation "120" fails here, the text is reset to "0", and
        ' the vertical axis option is checked again.
        Call Me.ReadInFormatFormParameters(alOldFormatSelection, acolTitleFormats.Item(sPict), acolAxisFormats.Item(sPict), alPictureContent, aclsAnalysisTypes, alEcologicalDecisionBasis, bOk)
        If bOk = True Then
            ' Assigning through the ByRef parameter changes the form's current element code.
            alOldFormatSelection = alNewFormatSelection
            Call Me.FillInFormatFormParameters(alNewFormatSelection, aclsCanvasEvents.CanvasEventInProgress, acolTitleFormats.Item(sPict), acolAxisFormats.Item(sPict), alEcologicalDecisionBasis, alPictureContent, aclsAnalysisTypes, aclsPictureProperties)
            ' Layout is done after loading, for the new element.
            Call Me.SetFormsVisibleAndPositionProperties(alPictureContent, alNewFormatSelection)
        Else
            ' Turning the gate off stops the option Click handlers raised by the re-check below
            ' from starting another switch.
            mbThisFormIsPermittedToRespondToEvents = False       'This is here so that the click events that are invoked
            Call Me.ReverseOptionSelectionDuetoError(alOldFormatSelection)
            mbThisFormIsPermittedToRespondToEvents = True

        End If
    End Sub

    ''' <summary>
    ''' Checks the option button for the given element code; a code outside 1 to 6 checks nothing.
    ''' </summary>
    Public Sub ReverseOptionSelectionDuetoError(ByRef alPreviousOptionSelection As Integer)
        If alPreviousOptionSelection = cmFormatHorizontalAxis Then Me.optHorizontalAxis.Checked = True
        If alPreviousOptionSelection = cmFormatVerticalAxis Then Me.optVerticalAxis.Checked = True
        If alPreviousOptionSelection = cmFormatLegend Then Me.optLegend.Checked = True
        If alPreviousOptionSelection = cmFormatHorizontalTitle Then Me.optHorizontalTitle.Checked = True
        If alPreviousOptionSelection = cmFormatVerticalTitle Then Me.optVerticalTitle.Checked = True
        If alPreviousOptionSelection = cmFormatMainTitle Then Me.optMainTitle.Checked = True
    End Sub

    Private Sub optLegend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLegend.Click
        'this sets the attributes for formating a map for saving.
        If Me.mbThisFormIsPermittedToRespondToEvents = True Then
            ' Each option handler passes its own element code as the new selection and the form's
            ' current code as the old one.
            Call Me.AFormatOptionWasSelected(cmFormatLegend, Me.mlItemToBeFormatted, gclsCanvasEvents, glPictureContent, gcolTitleFormats, gcolAxisFormats, gclsAnalysisTypes, gclsEcologicalRiskParameters.DecisionBasis, gclsPictureProperties)
        End If
    End Sub

    Private Sub optVerticalAxis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVerticalAxis.Click
        'this sets the attributes for formating a map for saving.
        If Me.mbThisFormIsPermittedToRespondToEvents = True Then
            Call Me.AFormatOptionWasSelected(cmFormatVerticalAxis, Me.mlItemToBeFormatted, gclsCanvasEvents, glPictureContent, gcolTitleFormats, gcolAxisFormats, gclsAnalysisTypes, gclsEcologicalRiskParameters.DecisionBasis, gclsPictureProperties)
        End If
    End Sub

    Private Sub optVerticalTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVerticalTitle.Click
        'this sets the attributes for formating a map for saving.
        If Me.mbThisFormIsPermittedToRespondToEvents = True Then
            Call Me.AFormatOptionWasSelected(cmFormatVerticalTitle, Me.mlItemToBeFormatted, gclsCanvasEvents, glPictureContent, gcolTitleFormats, gcolAxisFormats, gclsAnalysisTypes, gclsEcologicalRiskParameters.DecisionBasis, gclsPictureProperties)
        End If
    End Sub

    Private Sub optHorizontalAxis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHorizontalAxis.Click
        'this sets the attributes for formating a map for saving.
        If Me.mbThisFormIsPermittedToRespondToEvents = True Then
            Call Me.AFormatOptionWasSelected(cmFormatHorizontalAxis, Me.mlItemToBeFormatted, gclsCanvasEvents, glPictureContent, gcolTitleFormats, gcolAxisFormats, gclsAnalysisTypes, gclsEcologicalRiskParameters.DecisionBasis, gclsPictureProperties)
        End If
    End Sub

    Private Sub optHorizontalTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHorizontalTitle.Click
        'this sets the attributes for formating a map for saving.
        If Me.mbThisFormIsPermittedToRespondToEvents = True Then
            Call Me.AFormatOptionWasSelected(cmFormatHorizontalTitle, Me.mlItemToBeFormatted, gclsCanvasEvents, glPictureContent, gcolTitleFormats, gcolAxisFormats, gclsAnalysisTypes, gclsEcologicalRiskParameters.DecisionBasis, gclsPictureProperties)
        End If
    End Sub


    Private Sub FontDialog1_Apply(ByVal sender As Object, ByVal e As System.EventArgs) Handles FontDialog1.Apply

    End Sub

    Private Sub optMainTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMainTitle.Click
        'this sets the attributes for formating a map for saving.
        If Me.mbThisFormIsPermittedToRespondToEvents = True Then
            Call Me.AFormatOptionWasSelected(cmFormatMainTitle, Me.mlItemToBeFormatted, gclsCanvasEvents, glPictureContent, gcolTitleFormats, gcolAxisFormats, gclsAnalysisTypes, gclsEcologicalRiskParameters.DecisionBasis, gclsPictureProperties)
        End If
    End Sub

    ''' <summary>
    ''' Every close request is cancelled, so this form is not closed through the normal close path.
    ''' </summary>
    Private Sub frmStepFormat_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Stores the cumulative costs choice in the global picture properties and redraws at once. The
    ''' gate stops this when FillInFormatFormParameters sets the checkbox.
    ''' </summary>
    Private Sub chkShowCumulativeCosts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowCumulativeCosts.CheckedChanged
        'click event for this control which will change whether or not the cost pictures will show just the costs at each step
        'or show the cumulative costs
        If Me.mbThisFormIsPermittedToRespondToEvents = True Then
            gclsPictureProperties.ShowCostsAsCumulative = Me.chkShowCumulativeCosts.Checked
            ' The checkbox handlers set this False before redrawing, whereas the apply path sets
            ' it True.
            gbReDrawTrueThreeD = False
            Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the cumulative costs checkbox, for the colour-lines setting.
    ''' </summary>
    Private Sub chkDrawLinesInColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDrawLinesInColor.CheckedChanged
        'click event for this control which will change whether or not the cost pictures lines will be drawn in the same color
        'as the original ecological map
        If Me.mbThisFormIsPermittedToRespondToEvents = True Then
            gclsPictureProperties.ShowCostLinesInColor = Me.chkDrawLinesInColor.Checked
            gbReDrawTrueThreeD = False
            Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        End If

    End Sub
    ''' <summary>
    ''' Forwards this window's bounds so that every step window takes the same size and position.
    ''' The handler does nothing until the step forms collection exists.
    ''' </summary>
    Private Sub frmStepFormat_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If gclsStepForms Is Nothing = False Then
            Call gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub

    ''' <summary>
    ''' Moving the window forwards the bounds in the same way as resizing does.
    ''' </summary>
    Private Sub ThisFormJustGotMovede(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        If gclsStepForms Is Nothing = False Then
            Call gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub

End Class
