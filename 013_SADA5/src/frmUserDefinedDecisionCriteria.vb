''' <summary>
''' Modal dialog that lets the user choose or type a decision criterion value. Each ShowTheForm
''' overload shows either a combo box of permitted values or a free-text box, waits for the dialog
''' to close, then writes the value back through its ByRef argument only if OK was clicked. Closing
''' the form is blocked until UnloadTheForm is called.
''' </summary>
Public Class frmUserDefinedDecisionCriteria
    Inherits System.Windows.Forms.Form

	Const mclHelpContextID As Integer = 0
	Dim mbAllowUnload As Boolean
	Dim mbOK As Boolean

    Dim mbUsingComboBox As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub ShowTheForm(ByRef asCaption As String, ByRef adDecisionCriteria As Double, ByRef adPermissibleCriteriaValues() As Double, ByRef abOK As Boolean)

        Dim lI As Integer

        Dim lCriteriaIndex As Integer

        mbUsingComboBox = True

        lblUserDefinedCriteria.Text = asCaption

        txtUserDefinedDecisionCriteria.Visible = False
        cmbDecisionCriteria.Visible = True

        cmbDecisionCriteria.Items.Clear()

        lCriteriaIndex = 0

        ' The loop starts at index 1, and combo items start at 0, hence lI - 1. For example,
        ' values (x, 0.5, 1.0, 2.0) with a criterion of 1.0 select item 1. With no match, item 0
        ' is selected.
        For lI = 1 To adPermissibleCriteriaValues.GetUpperBound(0)
            cmbDecisionCriteria.Items.Add((adPermissibleCriteriaValues(lI)))
            If adDecisionCriteria = adPermissibleCriteriaValues(lI) Then
                lCriteriaIndex = lI - 1
            End If
        Next lI
        cmbDecisionCriteria.SelectedIndex = lCriteriaIndex

        ' ShowDialog blocks until OK or Cancel hides the form, so mbOK is cleared first and stays
        ' False unless OK is clicked.
        mbOK = False
        Me.ShowDialog()

        abOK = mbOK

        If mbOK = True Then
            adDecisionCriteria = CDbl(cmbDecisionCriteria.Text)
        End If


    End Sub


    Public Sub ShowTheForm(ByRef asCaption As String, ByRef adDecisionCriteria As Double, ByRef abOk As Boolean)

        mbUsingComboBox = False

        txtUserDefinedDecisionCriteria.Visible = True
        cmbDecisionCriteria.Visible = False

        lblUserDefinedCriteria.Text = asCaption
        txtUserDefinedDecisionCriteria.Text = CStr(adDecisionCriteria)

        mbOK = False
        Me.ShowDialog()

        abOk = mbOK

        If mbOK = True Then
            adDecisionCriteria = CDbl(txtUserDefinedDecisionCriteria.Text)
        End If

    End Sub


    Public Sub UnloadTheForm()
        mbAllowUnload = True
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mbOK = False
        Me.Hide()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click


        ' Only typed text is checked, because combo entries come from the numeric array.
        If Not mbUsingComboBox Then
            If txtUserDefinedDecisionCriteria.Text = "" Then
                MsgBox("You must enter a valid number.")
                Exit Sub
            ElseIf Not IsNumeric(txtUserDefinedDecisionCriteria.Text) Then
                MsgBox("You must enter a valid number.")
                Exit Sub
            End If
        End If

        mbOK = True
        Me.Hide()
    End Sub

    Private Sub frmUserDefinedDecisionCriteria_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' This cancels a user close, so the form survives to be shown again until UnloadTheForm
        ' sets mbAllowUnload.
        e.Cancel = (Not mbAllowUnload)
    End Sub
End Class
