' Shows cross-validation error statistics in a modal dialog. ShowTheForm fills four labels from
' the supplied information object, then blocks in ShowDialog over the calling form until OK hides
' the form. Help opens the help file named by the Help button's Tag.
#Region "Option Statements"

Option Strict On
Option Explicit On

#End Region

Public Class frmCrossValidationSummary
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The labels are filled before ShowDialog because that call does not return until the dialog
    ''' is dismissed.
    ''' </summary>
    Public Sub ShowTheForm(ByRef aclsCrossValidationInformation As clsCrossValidationInformation, ByVal afrmCallingForm As System.Windows.Forms.Form)
        ' displays the form.

        lblAbsoluteMean.Text = "Absolute Mean Error: " & CStr(aclsCrossValidationInformation.AbsoluteMeanError)
        lblMean.Text = "Mean Error: " & CStr(aclsCrossValidationInformation.Mean)
        lblMeanSquaredError.Text = "Mean Squared Error: " & CStr(aclsCrossValidationInformation.MeanSquaredError)
        lblUnestimated.Text = "Number Of Unestimated Points: " & CStr(aclsCrossValidationInformation.UnestimatedPoints)

        ' Show the form
        Me.ShowDialog(afrmCallingForm)

    End Sub


    Private Sub frmCrossValidationSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Hiding the dialog ends the modal ShowDialog call, so control returns to ShowTheForm's
        ' caller.
        Me.Hide()

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click

        Dim astrHelp As String 'By Val
        Dim acmdsender As System.Windows.Forms.Button 'By Val

        ' Shows the help file associated with this form
        acmdsender = Me.cmdHelp
        ' The help topic is stored in the button's Tag, not hard-coded here.
        astrHelp = CStr(acmdsender.Tag)
        modHelpManagement.ShowHelpFile(Me, astrHelp)
        acmdsender.Tag = astrHelp

    End Sub
End Class
