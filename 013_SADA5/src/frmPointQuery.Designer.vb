<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPointQuery
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPointQuery))
        Me.grdPointInformation = New AxMSFlexGridLib.AxMSFlexGrid
        CType(Me.grdPointInformation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdPointInformation
        '
        Me.grdPointInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdPointInformation.Location = New System.Drawing.Point(0, 0)
        Me.grdPointInformation.Name = "grdPointInformation"
        Me.grdPointInformation.OcxState = CType(resources.GetObject("grdPointInformation.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdPointInformation.Size = New System.Drawing.Size(292, 364)
        Me.grdPointInformation.TabIndex = 1
        '
        'frmPointQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(296, 368)
        Me.Controls.Add(Me.grdPointInformation)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPointQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Data Point Query"
        CType(Me.grdPointInformation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents grdPointInformation As AxMSFlexGridLib.AxMSFlexGrid
End Class
