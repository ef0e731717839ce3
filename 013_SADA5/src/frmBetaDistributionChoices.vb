' A modal dialog where the user enters the alpha and beta parameters of a beta distribution, sees
' its mean and variance, and previews its plot drawn into an off-screen bitmap. A caller uses
' ShowTheForm, which seeds both text boxes, fills the Mu and Sigma^2 labels, prepares the bitmap
' and graphics, then blocks on ShowDialog. OK and Cancel set mbCanceled and hide the form so
' control returns to ShowTheForm, which writes the typed values back only when not canceled.
' Preview and Paint both check the text before calling DrawTheBetaPlot, which hands the shared
' bitmap and graphics to DrawTheBetaDistributionPlot.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports Microsoft.Office.Interop


Friend Class frmBetaDistributionChoices
    Inherits System.Windows.Forms.Form

    'Made public so it can be deallocated in VB.NET code.
    Public mMyBitmap As Bitmap
    Public mMyGraphics As Graphics

    Const mclHelpContextID As Integer = 1504

    ''' <summary>
    ''' True means the caller must ignore the text box values; only a validated OK sets it False.
    ''' </summary>
    Private mbCanceled As Boolean

    ''' <summary>
    ''' Returns the beta variance a*b/((a+b)^2*(a+b+1)); for a=2, b=3 that is 6/(25*6) = 0.04. A
    ''' non-positive argument returns -10^20 instead.
    ''' </summary>
    Public Function Sigma(ByRef adAlpha As Double, ByRef adBeta As Double) As Double
        If (adAlpha <= 0 Or adBeta <= 0) Then
            Sigma = -10 ^ 20
        Else
            Sigma = adAlpha * adBeta / ((adAlpha + adBeta) ^ 2 * (adAlpha + adBeta + 1))
        End If
    End Function
    ''' <summary>
    ''' Returns the beta mean a/(a+b); for a=2, b=3 that is 0.4. A non-positive argument returns
    ''' -10^20.
    ''' </summary>
    Public Function Mu(ByRef adAlpha As Double, ByRef adBeta As Double) As Double
        If (adAlpha <= 0 Or adBeta <= 0) Then
            Mu = -10 ^ 20
        Else
            Mu = adAlpha / (adAlpha + adBeta)
        End If
    End Function
    Public Sub AddMuAndSigmaCaption(ByRef adMu As Double, ByRef adSigmaSquared As Double)

        ' Means below 0.01 show as 0 and above 0.99 as 1; in between the ".##" format gives two
        ' decimals with no leading zero, so 0.4 shows as ".4".
        If adMu >= 0.01 Then
            If adMu <= 0.99 Then
                lblMu.Text = "Mu = " & Format(adMu, ".##")
            Else
                lblMu.Text = "Mu = 1"
            End If
        Else
            lblMu.Text = "Mu = 0"
        End If

        ' The variance is shown in scientific notation, so 0.04 appears as "4.00E-02".
        lblSigma.Text = "Sigma^2 = " & Format(adSigmaSquared, "Scientific")

    End Sub
    Public Sub ShowTheForm(ByRef adAlpha As Double, ByRef adBeta As Double, ByRef abCanceled As Boolean)
        ' Starts as canceled, so closing the dialog any way other than a validated OK leaves the
        ' caller's values unchanged.
        mbCanceled = True

        ' Non-positive inputs are replaced with 1, so the dialog opens on the valid Beta(1,1)
        ' case.
        If adAlpha <= 0 Then
            adAlpha = 1
        End If

        If adBeta <= 0 Then
            adBeta = 1
        End If

        Text1.Text = CStr(adAlpha)
        Text2.Text = CStr(adBeta)

        'format Mu and Sigma and add them as the captions on the
        'Mu and Sigma labels.
        Dim ldMu As Double
        ldMu = Mu(adAlpha, adBeta)
        Dim ldSigma As Double
        ldSigma = Sigma(adAlpha, adBeta)
        AddMuAndSigmaCaption(ldMu, ldSigma)

        'Settup so we can draw to a bitmap instead of the screen
        'directly.  This is nice so we do not need to redraw on
        'every change of focus, except at startup.

        If mMyGraphics IsNot Nothing Then
            mMyGraphics.Dispose()
        End If
        AllocateBitmapNew(mMyBitmap, pbxProfessionalJudgementEntry, True)
        mMyGraphics = Graphics.FromImage(mMyBitmap)
        ' Blocks until a button handler hides the form or the user closes it.
        Me.ShowDialog()
        If Not mbCanceled Then
            ' Reached only after CheckForm passed in cmdOK_Click, so both texts hold positive
            ' numbers and CDbl succeeds.
            adAlpha = CDbl(Text1.Text)
            adBeta = CDbl(Text2.Text)
        End If

        abCanceled = mbCanceled

    End Sub
    Public Sub DrawTheBetaPlot(ByRef adAlpha As Double, ByRef adBeta As Double, ByRef acolTitleFormats As colTitles, ByRef acolAxisFormats As colAxisFormats)
        Dim moGraphInfo As clsGraphStructure
        Dim larPictureBoxProperties As New clsPictureProperties

        moGraphInfo = New clsGraphStructure
        moGraphInfo.PictureBoxBitmap = mMyBitmap
        moGraphInfo.GraphicsCanvas = mMyGraphics
        moGraphInfo.TheForm = Me
        moGraphInfo.PictureBox = pbxProfessionalJudgementEntry

        DrawTheBetaDistributionPlot(adAlpha, adBeta, moGraphInfo, acolTitleFormats, acolAxisFormats, larPictureBoxProperties)

    End Sub
    Public Sub AllocateBitmap()

        'Settup so we can draw to a bitmap instead of the screen directly.
        If mMyGraphics IsNot Nothing Then
            mMyGraphics.Dispose()
        End If
        AllocateBitmapNew(mMyBitmap, pbxProfessionalJudgementEntry, True)
        mMyGraphics = Graphics.FromImage(mMyBitmap)

    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        mbCanceled = True
        Me.Hide()

    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

        Dim lbOk As Boolean

        CheckForm(lbOk)

        ' On failure CheckForm has already shown its message, and the dialog stays open for
        ' correction.
        If lbOk = True Then
            mbCanceled = False
            Me.Hide()
        End If

    End Sub

    Private Sub cmdPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPreview.Click
        Dim lbOk As Boolean

        CheckForm(lbOk)

        If lbOk Then
            Dim ldAlpha As Double
            Dim ldBeta As Double
            Dim ldMu As Double
            Dim ldSigma As Double

            'Show the graph of the distribution.
            ldAlpha = CDbl(Text1.Text)
            ldBeta = CDbl(Text2.Text)

            ldMu = Mu(ldAlpha, ldBeta)
            ldSigma = Sigma(ldAlpha, ldBeta)
            ' Preview refreshes the labels from the typed values but does not pass them back to
            ' the caller; only OK does that.
            AddMuAndSigmaCaption(ldMu, ldSigma)

            DrawTheBetaPlot(ldAlpha, ldBeta, gcolTitleFormats, gcolAxisFormats)

        End If

    End Sub
    ''' <summary>
    ''' Alpha is checked before beta, and the first empty, non-numeric or non-positive value shows a
    ''' message and returns, leaving abOk False.
    ''' </summary>
    Public Sub CheckForm(ByRef abOk As Boolean)

        'initialize to not OK
        abOk = False

        If Text1.Text = "" Then
            MsgBox("You must enter a valid alpha value.")
            Exit Sub
        Else
            If Not IsNumeric(Text1.Text) Then
                MsgBox("You must enter a valid alpha value.")
                Exit Sub
            Else
                If CDbl(Text1.Text) <= 0 Then
                    MsgBox("You must enter a valid alpha value.")
                    Exit Sub
                End If
            End If
        End If

        If Text2.Text = "" Then
            MsgBox("You must enter a valid beta value.")
            Exit Sub
        Else
            If Not IsNumeric(Text2.Text) Then
                MsgBox("You must enter a valid beta value.")
                Exit Sub
            Else
                If CDbl(Text2.Text) <= 0 Then
                    MsgBox("You must enter a valid beta value.")
                    Exit Sub
                End If
            End If
        End If

        abOk = True
    End Sub
    Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click

        ' The button's Tag carries the help topic passed to ShowHelpFile.
        ShowHelpFile(Me, cmdStepHelp.Tag)

    End Sub
    Private Sub frmBetaDistributionChoices_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        'Make the form draw flicker free.
        UseDoubleBuffer()

        AllocateBitmap()
    End Sub
    Private Sub UseDoubleBuffer()
        ' Combined with drawing into mMyBitmap, this keeps repaints from flickering.
        Me.SetStyle(ControlStyles.DoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()
    End Sub
    Private Sub frmBetaDistributionChoices_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        If IsNumeric(Text1.Text) And IsNumeric(Text2.Text) Then
            ' The text is compared as a number, and DrawTheBetaPlot receives it converted to
            ' Double, so every repaint replots whatever is currently typed.
            If Text1.Text > 0 And Text2.Text > 0 Then
                With Me
                    .DrawTheBetaPlot(.Text1.Text, .Text2.Text, gcolTitleFormats, gcolAxisFormats)
                End With
            End If
        End If

    End Sub
End Class
