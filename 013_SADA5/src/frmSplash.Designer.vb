<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSplash
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSplash))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.Label9 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
        Me.pbxSplash = New System.Windows.Forms.PictureBox()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbxSplash
        '
        Me.pbxSplash.Image = CType(resources.GetObject("pbxSplash.Image"), System.Drawing.Image)
        Me.pbxSplash.Location = New System.Drawing.Point(0, 0)
        Me.pbxSplash.Name = "pbxSplash"
        Me.pbxSplash.Size = New System.Drawing.Size(656, 248)
        Me.pbxSplash.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxSplash.TabIndex = 1
        Me.pbxSplash.TabStop = False
        '
        'frmSplash
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(650, 242)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbxSplash)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(271, 325)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents pbxSplash As System.Windows.Forms.PictureBox
#End Region
#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As frmSplash
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmSplash
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmSplash()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmSplash)
            m_vb6FormDefInstance = Value
        End Set
    End Property
    Public WithEvents Label9 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
#End Region
#Region "Windows SADA Form Designer support code "
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows SADA Form Designer
    'It can be modified using the Windows SADA Form Designer.
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows SADA Form Designer
    Private components As System.ComponentModel.IContainer
#End Region
End Class
