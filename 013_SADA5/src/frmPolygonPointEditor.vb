''' <summary>
''' Modal dialog for editing one easting/northing coordinate pair. ShowTheForm fills the text boxes
''' from the caller's values and blocks in ShowDialog until OK or Cancel hides the form. It then
''' writes the entered values back through the ByRef arguments, but only when OK passed validation.
''' Closing is cancelled unless UnloadTheForm has been called first, so the instance survives
''' repeated use.
''' </summary>
Friend Class frmPolygonPointEditor
    Inherits System.Windows.Forms.Form

    Private mdEasting As Double
    Private mdNorthing As Double
    Private mbOk As Boolean
    Private mbAllowUnload As Boolean

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Both boxes must be non-empty and pass IsNumeric. abOk is cleared first, so any early exit
    ''' reports failure.
    ''' </summary>
    Public Sub CheckForm(ByRef abOk As Boolean)
        abOk = False
        If (Me.txtEasting.Text = "") Then Exit Sub
        If (Me.txtNorthing.Text = "") Then Exit Sub
        If (IsNumeric(Me.txtEasting.Text) = False) Then Exit Sub
        If (IsNumeric(Me.txtNorthing.Text) = False) Then Exit Sub
        abOk = True
    End Sub

    Public Sub ShowTheForm(ByRef adX As Double, ByRef adY As Double, ByRef abOk As Boolean)
        abOk = False

        ' Reset so that an OK from an earlier use of the same instance is not taken as this call's
        ' result.
        mbOk = False
        Me.txtEasting.Text = "" & CStr(adX)
        Me.txtNorthing.Text = "" & CStr(adY)

        Me.ShowDialog()

        ' On Cancel or a window close, adX and adY keep the values the caller passed in.
        If (mbOk = True) Then
            abOk = True
            adX = mdEasting
            adY = mdNorthing
        End If

    End Sub

    Public Sub UnloadTheForm()
        mbAllowUnload = True
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mbOk = False
        Me.Hide()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim bGoodFlag As Boolean

        Call CheckForm(bGoodFlag)
        If (bGoodFlag = False) Then
            MsgBox("You must enter valid coordinates for the easting and northing coordinate.")
        Else

            mdEasting = CDbl(Me.txtEasting.Text)
            mdNorthing = CDbl(Me.txtNorthing.Text)

            mbOk = True
            Me.Hide()

        End If
    End Sub
    Private Sub frmPolygonPointEditor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub frmPolygonPointEditor_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

    End Sub

    Private Sub frmPolygonPointEditor_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Until UnloadTheForm sets mbAllowUnload, closing is cancelled and the form is only
        ' hidden.
        e.Cancel = Not mbAllowUnload
        Me.Hide()

    End Sub
End Class
