' Shows a modal dialog where the user picks which correlation models to autofit, and whether to
' fit single models or both. ShowForm is the single entry point: it loads the caller's ByRef
' choices into the radio buttons and checkboxes, blocks on ShowDialog, then writes the choices
' back. Only the OK handler clears the cancel flag, and it does so only when at least one model
' box is checked. The two radio handlers keep Both and Single mutually exclusive.
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmCorrelationAutofit
    Inherits System.Windows.Forms.Form

    Private Const mclHelpContextID As Integer = 3508
    ''' <summary>
    ''' Preset to True by ShowForm and set by Cancel, so closing the dialog any way other than a
    ''' valid OK reports a cancel.
    ''' </summary>
    Private mbCancel As Boolean

    'Form variables
    Private Const mclSpherical As Integer = 1
    Private Const mclExponential As Integer = 2
    Private Const mclGaussian As Integer = 3

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub cmbCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCancel.Click

        mbCancel = True
        Me.Hide()

    End Sub

    Private Sub cmbOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOK.Click

        ' CheckState 1 means checked. ShowForm does not reset a hidden box, so it can still
        ' satisfy this test with its earlier state.
        If chkbxSpherical.CheckState = 1 Or chkbxExponential.CheckState = 1 Or chkbxGaussian.CheckState = 1 Then
            mbCancel = False
            Me.Hide()
        Else
            MsgBox("At least one of the models must be selected.")
        End If

    End Sub

    ''' <summary>
    ''' abAutoFitModels is read and written at indexes 1 to 3 (spherical, exponential, gaussian), so
    ''' it needs an upper bound of at least 3. The write-back sets all three indexes even for hidden
    ''' models.
    ''' </summary>
    Public Sub ShowForm(ByRef abAutoFitBoth As Boolean, ByRef abAutoFitModels() As Boolean, ByRef abAllowSpherical As Boolean, ByRef abAllowExponential As Boolean, ByRef abAllowGaussian As Boolean, ByRef abAllowNestedModels As Boolean, ByRef abCancel As Boolean)

        mbCancel = True

        rbtnBoth.Checked = abAutoFitBoth
        rbtnBoth.Visible = abAllowNestedModels
        ' When nested models are not allowed, Both is hidden and Single is forced on, whatever
        ' abAutoFitBoth says.
        If abAllowNestedModels Then
            If abAutoFitBoth Then
                rbtnBoth.Checked = True
            Else
                rbtnSingle.Checked = True
            End If
        Else
            rbtnSingle.Checked = True
        End If

        If abAllowSpherical Then
            chkbxSpherical.Visible = True
            If abAutoFitModels(1) Then
                chkbxSpherical.CheckState = 1
            Else
                chkbxSpherical.CheckState = 0
            End If
        Else
            chkbxSpherical.Visible = False
        End If
        If abAllowExponential Then
            chkbxExponential.Visible = True
            If abAutoFitModels(2) Then
                chkbxExponential.CheckState = 1
            Else
                chkbxExponential.CheckState = 0
            End If
        Else
            chkbxExponential.Visible = False
        End If
        If abAllowGaussian Then
            chkbxGaussian.Visible = True
            If abAutoFitModels(3) Then
                chkbxGaussian.CheckState = 1
            Else
                chkbxGaussian.CheckState = 0
            End If
        Else
            chkbxGaussian.Visible = False
        End If
        ' This call blocks until OK or Cancel hides the form.
        Me.ShowDialog()

        ' Choices are written back only if OK closed the dialog.
        abCancel = mbCancel
        If Not abCancel Then
            abAutoFitBoth = rbtnBoth.Checked
            abAutoFitModels(1) = (chkbxSpherical.CheckState = 1)
            abAutoFitModels(2) = (chkbxExponential.CheckState = 1)
            abAutoFitModels(3) = (chkbxGaussian.CheckState = 1)
        End If
    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        ShowHelpFile(Me, cmdHelp.Tag)
    End Sub

    Private Sub frmCorrelationAutofit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub rbtnBoth_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnBoth.CheckedChanged

        ' Unchecking only the other button keeps the pair exclusive.
        If eventSender.Checked Then
            If rbtnBoth.Checked Then
                rbtnSingle.Checked = False
            End If
        End If

    End Sub

    Private Sub rbtnSingle_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnSingle.CheckedChanged

        ' Mirrors rbtnBoth_CheckedChanged.
        If eventSender.Checked Then
            If rbtnSingle.Checked Then
                rbtnBoth.Checked = False
            End If
        End If

    End Sub
End Class
