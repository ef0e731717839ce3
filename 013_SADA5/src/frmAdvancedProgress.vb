' Shows a progress window with up to five labelled progress bars, an optional message line,
' Cancel/Skip/Good Enough buttons, and an optional picture box and legend for graphs drawn while
' work runs. Each Set…BarInformation call stores its bar's settings in fields, then calls
' ArrangeTheForm with the stored flags of every bar, so the layout always reflects all bars set so
' far. It then pushes text, range and value to the controls through helpers that only write what
' changed. Callers open it with ShowTheForm and must close it with HideTheForm, because OnClosing
' refuses every other close; the user's choices are left in public fields for the caller to poll.
Option Strict Off
Option Explicit On

Public Class frmAdvancedProgress
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set True only by HideTheForm and False by ShowTheForm; OnClosing cancels the close while it
    ''' is False.
    ''' </summary>
    Private mbPermitFormUnloading As Boolean
    Private mbShowSkipButton As Boolean
    Private mbShowGoodEnoughButton As Boolean

    ''' <summary>
    ''' A new graph structure is created by each Show… drawing method, replacing the previous one.
    ''' </summary>
    Private mTheGraph As clsGraphStructure

    ''' <summary>
    ''' These four objects are created once with the form and passed unchanged to every drawing call
    ''' below.
    ''' </summary>
    Private mclsAnalysisTypes_dummy As New clsAnalysisTypes
    Private mcolCurrentLayers_dummy As New colLayer
    Private mclsMediaData_dummy As New clsMediaData
    Private mclsPictureProperties_dummy As New clsPictureProperties


    ''' <summary>
    ''' Bitmaps and their Graphics are recreated by AllocateBitmap before each drawing; the Graphics
    ''' objects draw into the matching bitmaps.
    ''' </summary>
    Public mProgressViewerBitmap As Bitmap
    Public mProgressViewerGraphics As Graphics
    Public mProgressViewerLegendBitmap As Bitmap
    Public mProgressViewerLegendGraphics As Graphics

    ''' <summary>
    ''' These flags persist between calls, so setting one bar still lets ArrangeTheForm lay out the
    ''' bars set earlier.
    ''' </summary>
    Private mbFirstBarIsUsed As Boolean
    Private mbSecondBarIsUsed As Boolean
    Private mbThirdBarIsUsed As Boolean
    Private mbFourthBarIsUsed As Boolean
    Private mbFifthBarIsUsed As Boolean
    Private mbGeneralTextIsUsed As Boolean

    Private msFirstBarText As String
    Private msSecondBarText As String
    Private msThirdBarText As String
    Private msFourthBarText As String
    Private msFifthBarText As String
    Private msGeneralMessageText As String

    ''' <summary>
    ''' Values arrive as Integer and are kept here as Single alongside the text; the controls
    ''' themselves are updated separately.
    ''' </summary>
    Private mdFirstBarProgressValue As Single
    Private mdSecondBarProgressValue As Single
    Private mdThirdBarProgressValue As Single
    Private mdFourthBarProgressValue As Single
    Private mdFifthBarProgressValue As Single

    Private mdFirstBarMinimumValue As Single
    Private mdSecondBarMinimumValue As Single
    Private mdThirdBarMinimumValue As Single
    Private mdFourthBarMinimumValue As Single
    Private mdFifthBarMinimumValue As Single

    Private mdFirstBarMaximumValue As Single
    Private mdSecondBarMaximumValue As Single
    Private mdThirdBarMaximumValue As Single
    Private mdFourthBarMaximumValue As Single
    Private mdFifthBarMaximumValue As Single

    ''' <summary>
    ''' Like the Skip and Good Enough flags, these are overwritten by every Set…BarInformation call,
    ''' so the last call decides whether the graph area shows.
    ''' </summary>
    Private mbShowProgressWindow As Boolean
    Private mbShowProgressLegend As Boolean

    ''' <summary>
    ''' The caller polls these; ShowTheForm resets only UserCanceled, so the other two stay True
    ''' until the caller clears them.
    ''' </summary>
    Public UserCanceled As Boolean
    Public UserPressedGoodEnough As Boolean
    Public UserPressedSkip As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The flag is stored and the form re-laid out first; when it is False, ArrangeTheForm hides
    ''' the label and its old text is left in place.
    ''' </summary>
    Public Sub SetGeneralMessageInformation(ByRef abUseGeneralMessageText As Boolean, ByRef asText As String)
        mbGeneralTextIsUsed = abUseGeneralMessageText
        Me.ArrangeTheForm(mbFirstBarIsUsed, mbSecondBarIsUsed, mbThirdBarIsUsed, mbFourthBarIsUsed, mbFifthBarIsUsed, mbGeneralTextIsUsed, mbShowSkipButton, mbShowGoodEnoughButton, mbShowProgressWindow, mbShowProgressLegend)

        If abUseGeneralMessageText Then

            ' Writing only on change avoids repainting the label with identical text on every
            ' progress tick.
            If Not (Me.lblGeneralMessage.Text = asText) Then
                Me.lblGeneralMessage.Text = asText
            End If
        End If
    End Sub

    ''' <summary>
    ''' The optional flags default to False, so a call that omits them hides the Skip and Good
    ''' Enough buttons and the graph area even if an earlier call showed them.
    ''' </summary>
    Public Sub SetFirstBarInformation(ByRef abUseFirstBar As Boolean, ByRef asFirstBarText As String, ByRef adFirstBarMinimumValue As Integer, ByRef adFirstBarMaximumValue As Integer, ByRef adFirstBarProgressValue As Integer, Optional ByRef abShowSkipButton As Boolean = False, Optional ByRef abShowGoodEnoughButton As Boolean = False, Optional ByRef abShowProgressWindow As Boolean = False, Optional ByRef abShowProgressLegend As Boolean = False)
        ' Carries the "range changed" result from the Maximum update into the Value update.
        ' Example: bar at 0..100 with value 50, called with 0, 200, 50: Minimum is unchanged,
        ' Maximum changes so the flag is True, and Value 50 is written again although it is equal.
        Dim bYouShouldRefreshTheBar As Boolean

        mbShowSkipButton = abShowSkipButton
        mbShowGoodEnoughButton = abShowGoodEnoughButton
        mbFirstBarIsUsed = abUseFirstBar
        msFirstBarText = asFirstBarText

        mdFirstBarMinimumValue = adFirstBarMinimumValue
        mdFirstBarMaximumValue = adFirstBarMaximumValue
        mdFirstBarProgressValue = adFirstBarProgressValue

        mbShowProgressWindow = abShowProgressWindow
        mbShowProgressLegend = abShowProgressLegend

        ' Layout runs before the controls are updated so the bar is already positioned when it
        ' becomes visible.
        Me.ArrangeTheForm(mbFirstBarIsUsed, mbSecondBarIsUsed, mbThirdBarIsUsed, mbFourthBarIsUsed, mbFifthBarIsUsed, mbGeneralTextIsUsed, mbShowSkipButton, mbShowGoodEnoughButton, mbShowProgressWindow, mbShowProgressLegend)

        If abUseFirstBar Then
            Me.UpdateLabelValue(Me.lblFirstLabel, asFirstBarText)

            ' Minimum, then Maximum, then Value, so the value is assigned against the new range;
            ' an out-of-range value raises an error that UpdateProgressBarValue ignores, leaving
            ' the old value.
            Me.UpdateProgressBarMinimum(Me.pbFirstBar, adFirstBarMinimumValue, bYouShouldRefreshTheBar)

            Me.UpdateProgressBarMaximum(Me.pbFirstBar, adFirstBarMaximumValue, bYouShouldRefreshTheBar)
            Me.UpdateProgressBarValue(Me.pbFirstBar, adFirstBarProgressValue, bYouShouldRefreshTheBar)
            ' Visibility is written only when it changes, which avoids extra repaints during
            ' frequent updates.
            If Not (Me.pbFirstBar.Visible) Then
                Me.pbFirstBar.Visible = True
                Me.lblFirstLabel.Visible = True
            End If

        End If

        ' ArrangeTheForm already hides the first bar when it is unused; this check repeats that
        ' for the case where it was visible.
        If Not (abUseFirstBar) Then
            If Me.pbFirstBar.Visible Then
                Call Me.SetAllControlVisibilityAssociatedWithABarToFalse(Me.pbFirstBar, Me.lblFirstLabel)
            End If
        End If

        ' Repaints the whole form immediately instead of waiting for the message loop to process
        ' paint messages.
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Hides a bar and its label together so they never show separately.
    ''' </summary>
    Public Sub SetAllControlVisibilityAssociatedWithABarToFalse(ByRef apbProgressbar As System.Windows.Forms.ProgressBar, ByRef alblProgresslabel As System.Windows.Forms.Label)
        apbProgressbar.Visible = False
        alblProgresslabel.Visible = False
    End Sub

    ''' <summary>
    ''' Same steps as the first bar; this call also replaces the shared button and graph-area flags.
    ''' </summary>
    Public Sub SetSecondBarInformation(ByRef abUseSecondBar As Boolean, ByRef asSecondBarText As String, ByRef adSecondBarMinimumValue As Integer, ByRef adSecondBarMaximumValue As Integer, ByRef adSecondBarProgressValue As Integer, Optional ByRef abShowSkipButton As Boolean = False, Optional ByRef abShowGoodEnoughButton As Boolean = False, Optional ByRef abShowProgressWindow As Boolean = False, Optional ByRef abShowProgressLegend As Boolean = False)

        Dim bYouShouldRefreshTheBar As Boolean

        mbShowSkipButton = abShowSkipButton
        mbShowGoodEnoughButton = abShowGoodEnoughButton

        mbSecondBarIsUsed = abUseSecondBar
        msSecondBarText = asSecondBarText

        mdSecondBarMinimumValue = adSecondBarMinimumValue
        mdSecondBarMaximumValue = adSecondBarMaximumValue
        mdSecondBarProgressValue = adSecondBarProgressValue

        mbShowProgressWindow = abShowProgressWindow
        mbShowProgressLegend = abShowProgressLegend

        Me.ArrangeTheForm(mbFirstBarIsUsed, mbSecondBarIsUsed, mbThirdBarIsUsed, mbFourthBarIsUsed, mbFifthBarIsUsed, mbGeneralTextIsUsed, mbShowSkipButton, mbShowGoodEnoughButton, mbShowProgressWindow, mbShowProgressLegend)

        If abUseSecondBar Then
            Me.UpdateLabelValue(Me.lblSecondLabel, asSecondBarText)
            Me.UpdateProgressBarMinimum(Me.pbSecondBar, adSecondBarMinimumValue, bYouShouldRefreshTheBar)
            Me.UpdateProgressBarMaximum(Me.pbSecondBar, adSecondBarMaximumValue, bYouShouldRefreshTheBar)
            Me.UpdateProgressBarValue(Me.pbSecondBar, adSecondBarProgressValue, bYouShouldRefreshTheBar)
            If Not (Me.pbSecondBar.Visible) Then
                Me.pbSecondBar.Visible = True
                Me.lblSecondLabel.Visible = True
            End If
        End If

        ' ArrangeTheForm hides only the first bar, so this is the only place the second bar and
        ' label get hidden; until then they keep their old position.
        If Not (abUseSecondBar) Then
            If Me.pbSecondBar.Visible Then
                Call Me.SetAllControlVisibilityAssociatedWithABarToFalse(Me.pbSecondBar, Me.lblSecondLabel)
            End If
        End If

        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Same pattern as the second bar, for the third bar and label.
    ''' </summary>
    Public Sub SetThirdBarInformation(ByRef abUseThirdBar As Boolean, ByRef asThirdBarText As String, ByRef adThirdBarMinimumValue As Integer, ByRef adThirdBarMaximumValue As Integer, ByRef adThirdBarProgressValue As Integer, Optional ByRef abShowSkipButton As Boolean = False, Optional ByRef abShowGoodEnoughButton As Boolean = False, Optional ByRef abShowProgressWindow As Boolean = False, Optional ByRef abShowProgressLegend As Boolean = False)

        Dim bYouShouldRefreshTheBar As Boolean

        mbShowSkipButton = abShowSkipButton
        mbShowGoodEnoughButton = abShowGoodEnoughButton

        mbThirdBarIsUsed = abUseThirdBar
        msThirdBarText = asThirdBarText

        mdThirdBarMinimumValue = adThirdBarMinimumValue
        mdThirdBarMaximumValue = adThirdBarMaximumValue
        mdThirdBarProgressValue = adThirdBarProgressValue

        mbShowProgressWindow = abShowProgressWindow
        mbShowProgressLegend = abShowProgressLegend

        Me.ArrangeTheForm(mbFirstBarIsUsed, mbSecondBarIsUsed, mbThirdBarIsUsed, mbFourthBarIsUsed, mbFifthBarIsUsed, mbGeneralTextIsUsed, mbShowSkipButton, mbShowGoodEnoughButton, mbShowProgressWindow, mbShowProgressLegend)

        If abUseThirdBar Then
            Me.UpdateLabelValue(Me.lblThirdLabel, asThirdBarText)
            Me.UpdateProgressBarMinimum(Me.pbThirdBar, adThirdBarMinimumValue, bYouShouldRefreshTheBar)
            Me.UpdateProgressBarMaximum(Me.pbThirdBar, adThirdBarMaximumValue, bYouShouldRefreshTheBar)
            Me.UpdateProgressBarValue(Me.pbThirdBar, adThirdBarProgressValue, bYouShouldRefreshTheBar)
            If Not Me.pbThirdBar.Visible Then
                Me.pbThirdBar.Visible = True
                Me.lblThirdLabel.Visible = True
            End If
        End If

        ' As with the second bar, hiding happens only here, not in ArrangeTheForm.
        If Not (abUseThirdBar) Then
            If Me.pbThirdBar.Visible Then
                Call Me.SetAllControlVisibilityAssociatedWithABarToFalse(Me.pbThirdBar, Me.lblThirdLabel)
            End If
        End If

        Me.Refresh()

    End Sub
    ''' <summary>
    ''' Same pattern for the fourth bar; the label is made visible before the bar, which has no
    ''' effect on the result.
    ''' </summary>
    Public Sub SetFourthBarInformation(ByRef abUseFourthBar As Boolean, ByRef asFourthBarText As String, ByRef adFourthBarMinimumValue As Integer, ByRef adFourthBarMaximumValue As Integer, ByRef adFourthBarProgressValue As Integer, Optional ByRef abShowSkipButton As Boolean = False, Optional ByRef abShowGoodEnoughButton As Boolean = False, Optional ByRef abShowProgressWindow As Boolean = False, Optional ByRef abShowProgressLegend As Boolean = False)

        Dim bYouShouldRefreshTheBar As Boolean

        mbShowSkipButton = abShowSkipButton
        mbShowGoodEnoughButton = abShowGoodEnoughButton

        mbFourthBarIsUsed = abUseFourthBar
        msFourthBarText = asFourthBarText

        mdFourthBarMinimumValue = adFourthBarMinimumValue
        mdFourthBarMaximumValue = adFourthBarMaximumValue
        mdFourthBarProgressValue = adFourthBarProgressValue

        mbShowProgressWindow = abShowProgressWindow
        mbShowProgressLegend = abShowProgressLegend

        Me.ArrangeTheForm(mbFirstBarIsUsed, mbSecondBarIsUsed, mbThirdBarIsUsed, mbFourthBarIsUsed, mbFifthBarIsUsed, mbGeneralTextIsUsed, mbShowSkipButton, mbShowGoodEnoughButton, mbShowProgressWindow, mbShowProgressLegend)

        If abUseFourthBar Then
            Me.UpdateLabelValue(Me.lblFourthLabel, asFourthBarText)

            Me.UpdateProgressBarMinimum(Me.pbFourthBar, adFourthBarMinimumValue, bYouShouldRefreshTheBar)

            Me.UpdateProgressBarMaximum(Me.pbFourthBar, adFourthBarMaximumValue, bYouShouldRefreshTheBar)

            Me.UpdateProgressBarValue(Me.pbFourthBar, adFourthBarProgressValue, bYouShouldRefreshTheBar)
            If Not Me.pbFourthBar.Visible Then
                Me.lblFourthLabel.Visible = True
                Me.pbFourthBar.Visible = True
            End If
        End If

        If Not (abUseFourthBar) Then
            If Me.pbFourthBar.Visible Then
                Call Me.SetAllControlVisibilityAssociatedWithABarToFalse(Me.pbFourthBar, Me.lblFourthLabel)
            End If
        End If

        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Same pattern for the fifth bar; its width also sets where ArrangeTheForm places the Cancel
    ''' button.
    ''' </summary>
    Public Sub SetFifthBarInformation(ByRef abUseFifthBar As Boolean, ByRef asFifthBarText As String, ByRef adFifthBarMinimumValue As Integer, ByRef adFifthBarMaximumValue As Integer, ByRef adFifthBarProgressValue As Integer, Optional ByRef abShowSkipButton As Boolean = False, Optional ByRef abShowGoodEnoughButton As Boolean = False, Optional ByRef abShowProgressWindow As Boolean = False, Optional ByRef abShowProgressLegend As Boolean = False)

        Dim bYouShouldRefreshTheBar As Boolean

        mbShowSkipButton = abShowSkipButton
        mbShowGoodEnoughButton = abShowGoodEnoughButton

        mbFifthBarIsUsed = abUseFifthBar
        msFifthBarText = asFifthBarText

        mdFifthBarMinimumValue = adFifthBarMinimumValue
        mdFifthBarMaximumValue = adFifthBarMaximumValue
        mdFifthBarProgressValue = adFifthBarProgressValue

        mbShowProgressWindow = abShowProgressWindow
        mbShowProgressLegend = abShowProgressLegend

        Me.ArrangeTheForm(mbFirstBarIsUsed, mbSecondBarIsUsed, mbThirdBarIsUsed, mbFourthBarIsUsed, mbFifthBarIsUsed, mbGeneralTextIsUsed, mbShowSkipButton, mbShowGoodEnoughButton, mbShowProgressWindow, mbShowProgressLegend)

        If abUseFifthBar Then
            Me.UpdateLabelValue(Me.lblFifthLabel, asFifthBarText)

            Me.UpdateProgressBarMinimum(Me.pbFifthBar, adFifthBarMinimumValue, bYouShouldRefreshTheBar)

            Me.UpdateProgressBarMaximum(Me.pbFifthBar, adFifthBarMaximumValue, bYouShouldRefreshTheBar)

            Me.UpdateProgressBarValue(Me.pbFifthBar, adFifthBarProgressValue, bYouShouldRefreshTheBar)
            If Not Me.pbFifthBar.Visible Then
                Me.pbFifthBar.Visible = True
                Me.lblFifthLabel.Visible = True
            End If
        End If

        If Not (abUseFifthBar) Then
            If Me.pbFifthBar.Visible Then
                Call Me.SetAllControlVisibilityAssociatedWithABarToFalse(Me.pbFifthBar, Me.lblFifthLabel)
            End If
        End If

        Me.Refresh()

    End Sub
    ''' <summary>
    ''' Writes the value when it differs from the bar's value or when the caller's range update
    ''' asked for a rewrite, and then reports True back through the flag.
    ''' </summary>
    Private Sub UpdateProgressBarValue(ByRef apbProgressBar As System.Windows.Forms.ProgressBar, ByRef adProgressBarValue As Double, ByRef abYouShouldRefreshTheBar As Boolean)
        On Error Resume Next  'if a progressbar value is updated to the same value, it would crash (only the second time)
        If Not (apbProgressBar.Value = adProgressBarValue) Or abYouShouldRefreshTheBar Then
            apbProgressBar.Value = adProgressBarValue
            abYouShouldRefreshTheBar = True
        End If
    End Sub

    ''' <summary>
    ''' Writes and repaints the label only when the text differs, so repeated identical calls cost
    ''' nothing.
    ''' </summary>
    Private Sub UpdateLabelValue(ByRef alblLabel As System.Windows.Forms.Label, ByRef asText As String)
        If Not (alblLabel.Text = asText) Then
            alblLabel.Text = asText
            alblLabel.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Clears the flag first, so it reports only whether this call changed the minimum.
    ''' </summary>
    Private Sub UpdateProgressBarMinimum(ByRef apbProgressBar As System.Windows.Forms.ProgressBar, ByRef adProgressMinimumValue As Integer, ByRef abYouShouldRefreshTheBar As Boolean)
        abYouShouldRefreshTheBar = False

        If Not (apbProgressBar.Minimum = adProgressMinimumValue) Then
            ' Any error from the assignment, such as a negative minimum, is ignored and the flag
            ' stays True.
            On Error Resume Next
            abYouShouldRefreshTheBar = True
            apbProgressBar.Minimum = adProgressMinimumValue
        End If
    End Sub

    ''' <summary>
    ''' Clears the flag again, so a minimum change alone does not force the value to be rewritten;
    ''' only a maximum change does.
    ''' </summary>
    Private Sub UpdateProgressBarMaximum(ByRef apbProgressBar As System.Windows.Forms.ProgressBar, ByRef adProgressMaximumValue As Integer, ByRef abYouShouldRefreshTheBar As Boolean)
        abYouShouldRefreshTheBar = False

        If Not (apbProgressBar.Maximum = adProgressMaximumValue) Then
            On Error Resume Next
            abYouShouldRefreshTheBar = True
            apbProgressBar.Maximum = adProgressMaximumValue
        End If
    End Sub

    ''' <summary>
    ''' Stacks the visible parts top-down from a running top, spaced by a quarter of the Cancel
    ''' button's height, then resizes the form to fit. Example: Cancel height 24 gives spacing 6;
    ''' the first label starts at 6, and with a 13-high label and 23-high bar the next item starts
    ''' at 6+13+23+6 = 48.
    ''' </summary>
    Private Sub ArrangeTheForm(ByVal abFirstBarIsUsed As Boolean, ByVal abSecondBarIsUsed As Boolean, ByVal abThirdBarIsUsed As Boolean, ByVal abFourthBarIsUsed As Boolean, ByVal abFifthBarIsUsed As Boolean, ByVal abGeneralTextIsUsed As Boolean, ByVal abShowSkipButton As Boolean, ByVal abShowGoodEnoughButton As Boolean, ByVal abShowProgressWindow As Boolean, ByVal abShowProgressLegend As Boolean)

        Dim dLeftmostFormEdge As Double
        Dim sngCurrentTop As Single

        Dim sngVerticalSeparation As Single = 0.25 * Me.cmdCancel.Height

        sngCurrentTop = sngVerticalSeparation

        Me.cmdGoodEnough.Visible = abShowGoodEnoughButton
        Me.cmdSkip.Visible = abShowSkipButton
        ' Unused bars take no vertical space; only the first bar is hidden here, the others by
        ' their own Set…BarInformation method.
        If abFirstBarIsUsed Then
            Call Me.LocateLabelAndBar(sngCurrentTop, Me.lblFirstLabel, Me.pbFirstBar, sngVerticalSeparation)

        Else
            Me.lblFirstLabel.Visible = False
            Me.pbFirstBar.Visible = False
        End If

        If abSecondBarIsUsed Then
            Call Me.LocateLabelAndBar(sngCurrentTop, Me.lblSecondLabel, Me.pbSecondBar, sngVerticalSeparation)
        End If

        If abThirdBarIsUsed Then
            Call Me.LocateLabelAndBar(sngCurrentTop, Me.lblThirdLabel, Me.pbThirdBar, sngVerticalSeparation)
        End If

        If abFourthBarIsUsed Then
            Call Me.LocateLabelAndBar(sngCurrentTop, Me.lblFourthLabel, Me.pbFourthBar, sngVerticalSeparation)
        End If

        If abFifthBarIsUsed Then
            Call Me.LocateLabelAndBar(sngCurrentTop, Me.lblFifthLabel, Me.pbFifthBar, sngVerticalSeparation)
        End If

        ' The message line goes below the last used bar and advances the running top by its height
        ' plus one spacing.
        If (abGeneralTextIsUsed) Then
            Me.lblGeneralMessage.Visible = True
            Me.lblGeneralMessage.Top = sngCurrentTop
            sngCurrentTop = sngCurrentTop + Me.lblGeneralMessage.Height + sngVerticalSeparation
        Else
            Me.lblGeneralMessage.Visible = False
        End If

        ' The buttons share one row below the stack, with Cancel's right edge at the fifth bar's
        ' width, whether or not that bar is shown; Skip and Good Enough keep their designer left
        ' positions.
        Me.cmdCancel.Top = sngCurrentTop
        Me.cmdCancel.Left = Me.pbFifthBar.Width - Me.cmdCancel.Width
        Me.cmdGoodEnough.Top = Me.cmdCancel.Top
        Me.cmdSkip.Top = Me.cmdCancel.Top

        ' The running top now holds the client height the form needs without the graph area.
        sngCurrentTop = (Me.cmdCancel.Top + Me.cmdCancel.Height) + sngVerticalSeparation

        ' With the graph area, the needed width runs to the picture box's right edge and the
        ' needed height is at least the picture box height plus one spacing; the legend widens it
        ' further.
        If abShowProgressWindow Then

            dLeftmostFormEdge = Me.pbxProgress.Left + Me.pbxProgress.Width

            sngCurrentTop = Math.Max(Me.pbxProgress.Height + sngVerticalSeparation, sngCurrentTop)

            Me.pbxProgress.Visible = True

            If abShowProgressLegend Then

                dLeftmostFormEdge = Me.pbxLegend.Left + Me.pbxLegend.Width
                Me.pbxLegend.Visible = True

            End If
        Else

            ' Without the graph area, the picture box's left edge marks the right edge of the bar
            ' column.
            dLeftmostFormEdge = Me.pbxProgress.Left

            Me.pbxProgress.Visible = False
            Me.pbxLegend.Visible = False
        End If

        ' The width moves in steps of two spacings until the client width is between the needed
        ' width and that width plus two spacings. Example: spacing 6, needed 400, client 430:
        ' shrink to 418, then 406, which is within 412, so it stops.
        If Me.ClientSize.Width < dLeftmostFormEdge Then
            Do While Me.ClientSize.Width < dLeftmostFormEdge
                Me.Width = Me.Width + sngVerticalSeparation * 2
            Loop
        ElseIf Me.ClientSize.Width > (dLeftmostFormEdge + 2 * sngVerticalSeparation) Then
            Do While Me.ClientSize.Width > (dLeftmostFormEdge + 2 * sngVerticalSeparation)
                Me.Width = Me.Width - 2 * sngVerticalSeparation
            Loop
        End If

        ' The height is fitted the same way, in steps of four spacings, with a tolerance of four
        ' spacings above the needed height.
        If Me.ClientSize.Height < sngCurrentTop Then
            Do While Me.ClientSize.Height < sngCurrentTop
                Me.Height = Me.Height + sngVerticalSeparation * 4
            Loop
        ElseIf Me.ClientSize.Height > (sngCurrentTop + 4 * sngVerticalSeparation) Then
            Do While Me.ClientSize.Height > (sngCurrentTop + 4 * sngVerticalSeparation)
                Me.Height = Me.Height - sngVerticalSeparation * 4
            Loop
        End If

    End Sub

    ''' <summary>
    ''' Puts the label at the running top and the bar directly under it, then advances the top past
    ''' both plus one spacing. ArrangeTheForm passes a Single here, and the ByRef copy-back is what
    ''' moves its running top forward.
    ''' </summary>
    Public Sub LocateLabelAndBar(ByRef adCurrentTop As Double, ByRef alblLabel As System.Windows.Forms.Label, ByRef apbProgressBar As System.Windows.Forms.ProgressBar, ByRef adVerticalSeparation As Double)

        alblLabel.Top = adCurrentTop
        apbProgressBar.Top = alblLabel.Top + alblLabel.Height
        adCurrentTop = (adCurrentTop + alblLabel.Height) + apbProgressBar.Height + adVerticalSeparation

    End Sub

    ''' <summary>
    ''' Opens the form modelessly inside the given MDI parent, so the caller keeps running and polls
    ''' the result fields. Unloading is blocked until HideTheForm is called.
    ''' </summary>
    Public Sub ShowTheForm(ByRef afrmParentForm As System.Windows.Forms.Form, ByRef asCaption As String)
        Me.UserCanceled = False
        Me.mbPermitFormUnloading = False

        Me.MdiParent = afrmParentForm
        Me.Text = asCaption
        Me.Show()
    End Sub

    ''' <summary>
    ''' Permits closing before hiding, so a later close request is no longer cancelled by OnClosing.
    ''' </summary>
    Public Sub HideTheForm()
        Me.mbPermitFormUnloading = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The form is only hidden, not closed, so a caller can still read UserCanceled and reuse the
    ''' form.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.AskUserForConfirmationOfCancel(Me.UserCanceled)
        If Me.UserCanceled Then

            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Both answers are written back, so choosing No clears an earlier True in the caller's flag.
    ''' </summary>
    Public Sub AskUserForConfirmationOfCancel(ByRef abCancel As Boolean)
        Dim sResponse As Integer

        sResponse = MsgBox("Are you sure you wish to cancel?", MsgBoxStyle.YesNo)

        If sResponse = MsgBoxResult.Yes Then
            abCancel = True
        Else
            abCancel = False
        End If
    End Sub

    ''' <summary>
    ''' Same yes/no prompt as for cancel, used by the Skip button.
    ''' </summary>
    Public Sub AskUserForConfirmationOfSkip(ByRef abSkip As Boolean)
        Dim sResponse As Integer

        sResponse = MsgBox("Are you sure you want to skip this part?", MsgBoxStyle.YesNo)

        If sResponse = MsgBoxResult.Yes Then
            abSkip = True
        Else
            abSkip = False
        End If
    End Sub
    ''' <summary>
    ''' Cancels every close request, including the title-bar close button, unless HideTheForm has
    ''' run since the last ShowTheForm.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        If Me.mbPermitFormUnloading Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Good Enough needs no confirmation and hides the form at once.
    ''' </summary>
    Private Sub cmdGoodEnough_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGoodEnough.Click
        Me.UserPressedGoodEnough = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The skip flag is set only after the user confirms, and the form hides only then.
    ''' </summary>
    Private Sub cmdSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSkip.Click
        Me.AskUserForConfirmationOfSkip(Me.UserPressedSkip)
        If Me.UserPressedSkip Then

            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Frees the old Graphics before reallocating. The old bitmap is disposed only when the call
    ''' left a different bitmap in the field and the picture box no longer displays the old one. A
    ''' fresh Graphics is then opened on whatever bitmap is current, first for the progress box and
    ''' then for the legend.
    ''' </summary>
    Public Sub AllocateBitmap()
        Dim oldBitmap As Bitmap

        If Me.mProgressViewerGraphics IsNot Nothing Then Me.mProgressViewerGraphics.Dispose()
        oldBitmap = Me.mProgressViewerBitmap
        Call AllocateBitmapNew(Me.mProgressViewerBitmap, Me.pbxProgress, True)
        If oldBitmap IsNot Nothing AndAlso oldBitmap IsNot Me.mProgressViewerBitmap AndAlso oldBitmap IsNot Me.pbxProgress.Image Then oldBitmap.Dispose()
        Me.mProgressViewerGraphics = Graphics.FromImage(Me.mProgressViewerBitmap)

        If Me.mProgressViewerLegendGraphics IsNot Nothing Then Me.mProgressViewerLegendGraphics.Dispose()
        oldBitmap = Me.mProgressViewerLegendBitmap
        Call AllocateBitmapNew(Me.mProgressViewerLegendBitmap, Me.pbxLegend, True)
        If oldBitmap IsNot Nothing AndAlso oldBitmap IsNot Me.mProgressViewerLegendBitmap AndAlso oldBitmap IsNot Me.pbxLegend.Image Then oldBitmap.Dispose()
        Me.mProgressViewerLegendGraphics = Graphics.FromImage(Me.mProgressViewerLegendBitmap)

    End Sub

    ''' <summary>
    ''' Turns on double buffering with user painting, and UpdateStyles applies the new styles to the
    ''' existing window.
    ''' </summary>
    Private Sub UseDoubleBuffer()
        SetStyle(ControlStyles.DoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        UpdateStyles()
    End Sub

    ''' <summary>
    ''' Each call builds a new graph structure on freshly allocated bitmaps and draws the histogram
    ''' into the progress picture box.
    ''' </summary>
    Public Sub ShowProgressAsHistogram(ByRef adXValues() As Double, ByRef adYValues() As Integer, ByRef asReferenceName As String)

        Me.mTheGraph = New clsGraphStructure

        Call Me.AllocateBitmap()
        Me.mTheGraph.PictureBox = Me.pbxProgress 'define the area to draw the object

        Me.mTheGraph.PictureBoxBitmap = Me.mProgressViewerBitmap
        Me.mTheGraph.GraphicsCanvas = Me.mProgressViewerGraphics

        ' The shared title and axis format collections are passed together with the per-form
        ' objects created with the form.
        Call DrawAHistogramPlot_AlreadySpecified(clsPictureTypes.ePictureScreen, asReferenceName, "", mclsMediaData_dummy, mcolCurrentLayers_dummy, Me.mTheGraph, gcolTitleFormats, gcolAxisFormats, mclsAnalysisTypes_dummy, mclsPictureProperties_dummy, adXValues, adYValues)

    End Sub

    ''' <summary>
    ''' Same setup as the histogram, but the Y values are Double, and the form is refreshed after
    ''' drawing so the graph appears at once.
    ''' </summary>
    Public Sub ShowProgressAsBarGraph(ByRef adXValues() As Double, ByRef adYValues() As Double, ByRef asReferenceName As String)

        Me.mTheGraph = New clsGraphStructure

        Call Me.AllocateBitmap()

        Me.mTheGraph.PictureBox = Me.pbxProgress 'define the area to draw the object

        Me.mTheGraph.PictureBoxBitmap = Me.mProgressViewerBitmap
        Me.mTheGraph.GraphicsCanvas = Me.mProgressViewerGraphics


        Call DrawABarGraph_AlreadySpecified(clsPictureTypes.ePictureScreen, asReferenceName, "", mclsMediaData_dummy, mcolCurrentLayers_dummy, Me.mTheGraph, gcolTitleFormats, gcolAxisFormats, mclsAnalysisTypes_dummy, mclsPictureProperties_dummy, adXValues, adYValues)

        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Draws a rose diagram, attaching the legend box, bitmap and canvas to the graph structure as
    ''' well as the main picture box. A new error-report object is created for each call.
    ''' </summary>
    Public Sub ShowRoseProgress(ByRef adRoseValues(,,,) As Double, ByRef asReferenceName As String, ByRef adZAngleIndex As Integer, ByRef aclsRoseParameters As clsRoseParameters, ByRef alChemicalID As Integer)
        Dim bValueFound As Boolean
        Dim clsErrorHandler As clsErrorReport

        clsErrorHandler = New clsErrorReport()

        Me.mTheGraph = New clsGraphStructure

        Call Me.AllocateBitmap()

        Me.mTheGraph.PictureBox = Me.pbxProgress 'define the area to draw the object

        'now assign bitmaps and their graphics objects to the instantaneous evaluator
        Me.mTheGraph.PictureBoxBitmap = Me.mProgressViewerBitmap
        Me.mTheGraph.GraphicsCanvas = Me.mProgressViewerGraphics

        'the legend is carried separately
        Me.mTheGraph.LegendPictureBox = Me.pbxLegend
        Me.mTheGraph.LegendBitmap = Me.mProgressViewerLegendBitmap
        Me.mTheGraph.LegendCanvas = Me.mProgressViewerLegendGraphics

        ' The legend key is looked up by rose-diagram picture type and the given chemical ID.
        Call DrawARoseDiagram(Me.mTheGraph, gcolTitleFormats, gcolAxisFormats, adRoseValues, asReferenceName, "", mclsMediaData_dummy, mcolCurrentLayers_dummy, clsErrorHandler, mclsPictureProperties_dummy, gcolLegends, gsLegendKey(clsPictureTypes.RoseVariographyDiagram, alChemicalID), mclsAnalysisTypes_dummy, adZAngleIndex, bValueFound, aclsRoseParameters)

        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Double buffering is turned on when the form loads.
    ''' </summary>
    Private Sub frmAdvancedProgress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Me.UseDoubleBuffer()
    End Sub

End Class
