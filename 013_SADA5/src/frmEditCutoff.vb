' Modal editor for one numeric cutoff value whose instance stays alive between uses.
' ShowCutoffEditor sets the caption, prefills the text box, shows the dialog and, when the user
' confirms, parses the text back into adCutoffValue. Command1 validates and confirms, Command2
' cancels, and closing the window only hides it until UnloadTheForm allows a real close.
Option Strict Off
Option Explicit On
Friend Class frmEditCutoff
    Inherits System.Windows.Forms.Form
    '===============================================================
    '    Private constants
    '===============================================================

    Private Const mclHelpContextID As Integer = 3506

    Dim mbCanceled As Boolean
    Dim mbAllowUnload As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub ShowCutoffEditor(ByRef asCaption As String, ByRef adCutoffValue As Double, ByRef abCanceled As Boolean)
        Me.Text = asCaption
        ' Defaults to canceled, so closing the window by its close box also reports a cancel.
        mbCanceled = True
        ' When the value equals -1.0E+20 the text box keeps whatever text it already holds.
        If adCutoffValue <> -1.0E+20 Then
            Me.txtValue.Text = CStr(adCutoffValue)
        End If
        Me.ShowDialog()
        abCanceled = mbCanceled
        If mbCanceled = False Then
            ' The text passed the empty and IsNumeric checks in Command1_Click before mbCanceled
            ' became False.
            adCutoffValue = CDbl(Me.txtValue.Text)
        End If
    End Sub

    Public Sub UnloadTheForm()
        mbAllowUnload = True
        Me.Close()
    End Sub
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        '    If the value is empty alert to that and return
        If txtValue.Text = "" Then
            MsgBox("You must enter a valid nu" & "merical value.")
            Exit Sub
        End If
        If Not IsNumeric(txtValue.Text) Then
            MsgBox("You must enter a valid nu" & "merical value.")
            Exit Sub
        End If
        mbCanceled = False
        Me.Hide()
    End Sub
    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        mbCanceled = True
        Me.Hide()

    End Sub
    Private Sub frmEditCutoff_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub frmEditCutoff_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

    End Sub
    Private Sub frmEditCutoff_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Unless UnloadTheForm set mbAllowUnload first, the close is cancelled and the form only
        ' hides, which also ends ShowDialog.
        If mbAllowUnload = False Then
            e.Cancel = True
            Me.Hide()
        End If

    End Sub

End Class
