''' <summary>
''' Modal dialog asking which snap option to apply. ShowTheForm presets a canceled state and blocks
''' in ShowDialog until OK or Cancel hides the form. It then reports abOk and, on OK, the chosen
''' option through its ByRef arguments.
''' </summary>
Public Class frmSnapQuestion
    Private mbUserCanceled As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmSnapQuestion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Sub ShowTheForm(ByRef alSnapOption As Integer, ByRef abOk As Boolean, ByRef aclsSADAConstants As clsSADAConstants)
        abOk = False

        ' Preset to canceled so that closing the form by any route other than OK still reports
        ' abOk as False.
        mbUserCanceled = True
        Me.ShowDialog()

        abOk = Not mbUserCanceled

        ' With neither option checked, alSnapOption keeps the caller's value; optAll yields 1 and
        ' optCurrent yields 0.
        If abOk Then
            If optAll.Checked Then
                alSnapOption = 1

            End If

            If optCurrent.Checked Then
                alSnapOption = 0

            End If

        End If

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        mbUserCanceled = False
        Me.Hide()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        mbUserCanceled = True
        Me.Hide()

    End Sub
End Class
