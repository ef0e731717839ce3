Partial Class frmLineReader
  Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
  Dim components As System.ComponentModel.IContainer

  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not components Is Nothing Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLineReader))
    Me.grdPointInformation = New AxMSFlexGridLib.AxMSFlexGrid
    CType(Me.grdPointInformation, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'grdPointInformation
    '
    Me.grdPointInformation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
          Or System.Windows.Forms.AnchorStyles.Left) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grdPointInformation.Location = New System.Drawing.Point(0, 0)
    Me.grdPointInformation.Name = "grdPointInformation"
    Me.grdPointInformation.OcxState = CType(resources.GetObject("grdPointInformation.OcxState"), System.Windows.Forms.AxHost.State)
    Me.grdPointInformation.Size = New System.Drawing.Size(504, 264)
    Me.grdPointInformation.TabIndex = 1
    '
    'frmLineReader
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
    Me.AutoScroll = True
    Me.ClientSize = New System.Drawing.Size(502, 263)
    Me.Controls.Add(Me.grdPointInformation)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmLineReader"
    Me.Text = "Line Pointer Tool Results"
    CType(Me.grdPointInformation, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
    Public WithEvents grdPointInformation As AxMSFlexGridLib.AxMSFlexGrid
#End Region
End Class
