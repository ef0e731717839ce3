#Region "Option Statements"

Option Strict On
Option Explicit On

#End Region

Friend Class frmCreationProgress
    Inherits System.Windows.Forms.Form

#Region "Member Variables"

    ' Holds the computed workbase name since it needs to be passed
    ' back to the calling process.contains info about progress of creating a new SADA file
    Private mvarTheWorkbaseName As String

#End Region


#Region "Constructor"

    ''' <summary>
    ''' As an MDI child of the main form, this form must be shown with Show, because ShowDialog
    ''' raises an error for MDI children.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The MDI parent is the application's main form.
        Me.MdiParent = gfrmTheMainForm

    End Sub


#End Region

    Private Sub frmCreationProgress_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Returns Nothing until a workbase name has been stored in mvarTheWorkbaseName.
    ''' </summary>
    Public ReadOnly Property WorkBaseNameString() As String
        ' This property allows the calling form to retrieve the work-base name, which is a part
        ' of this form's logic, from this form.
        Get

            WorkBaseNameString = mvarTheWorkbaseName

        End Get
    End Property

End Class
