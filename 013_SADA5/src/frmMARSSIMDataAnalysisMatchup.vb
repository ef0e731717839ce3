' Shows a modal list of soil contaminants for a MARSSIM sample design and returns the user's
' choice through ByRef arguments. ShowTheForm fills the list and waits in ShowDialog; each button
' handler sets mbOk or mbSkipped and hides the form, ending the dialog, after which ShowTheForm
' copies the flags out.
Option Strict Off
Option Explicit On

Friend Class frmMARSSIMDataAnalysisMatchup
    Inherits System.Windows.Forms.Form

    Private mlSoil As Integer
    Private mbOk As Boolean
    Private mbSkipped As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The chosen index is written back only on OK without skip; otherwise the caller's value is
    ''' left alone.
    ''' </summary>
    Public Sub ShowTheForm(ByRef asMARSSIMSampleDesignName As String, ByRef asSoilContaminants() As String, ByRef alSelectedSoilContaminant As Integer, ByRef abOk As Boolean, ByRef abSkipped As Boolean)

        Dim ialayer As Integer
        Dim laCount As Integer

        'initialize internal OR return variables
        abOk = False
        mbOk = False
        mbSkipped = False

        lblExplanation.Text = asMARSSIMSampleDesignName

        ' Element 0 is not listed, so an array with UBound 3 gives three rows.
        laCount = UBound(asSoilContaminants)

        lstSoilContaminants.Items.Clear()
        For ialayer = 1 To laCount
            lstSoilContaminants.Items.Add(asSoilContaminants(ialayer))
        Next

        ' This raises SelectedIndexChanged, so mlSoil starts at 1 if the user accepts the default.
        lstSoilContaminants.SelectedIndex = 0

        ShowDialog()

        abSkipped = mbSkipped
        abOk = mbOk

        If mbOk And (Not abSkipped) Then alSelectedSoilContaminant = mlSoil

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        mbOk = True
        Me.Hide()
    End Sub

    Private Sub cmdSkip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSkip.Click
        mbSkipped = True
        mbOk = True

        Me.Hide()

    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Dim response As Integer

        ' Answering No keeps the dialog open.
        response = MsgBox("Canceling will terminate the MARSSIM setup. Are you sure you want to cancel?", CInt(MsgBoxStyle.YesNo))
        If response = CInt(MsgBoxResult.Yes) Then
            mbOk = False
            Me.Hide()
        End If

    End Sub

    Private Sub lstSoilContaminants_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSoilContaminants.SelectedIndexChanged
        ' Row 2 maps back to array element 3.
        mlSoil = lstSoilContaminants.SelectedIndex + 1
    End Sub

    Private Sub lstSoilContaminants_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSoilContaminants.DoubleClick
        mlSoil = lstSoilContaminants.SelectedIndex + 1

        mbOk = True
        Me.Hide()

    End Sub

End Class
