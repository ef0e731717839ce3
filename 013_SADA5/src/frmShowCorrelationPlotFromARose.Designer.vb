Partial Class frmShowCorrelationPlotFromARose
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmShowCorrelationPlotFromARose))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.pbxPicturebox = New System.Windows.Forms.Panel
		Me.shpReferenceCircle = New System.Windows.Forms.Label
		Me.pbxPicturebox.SuspendLayout()
		Me.SuspendLayout()
		Me.pbxPicturebox.BackColor = System.Drawing.SystemColors.Window
		Me.pbxPicturebox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pbxPicturebox.Controls.Add(Me.shpReferenceCircle)
		Me.pbxPicturebox.Cursor = System.Windows.Forms.Cursors.Default
		Me.pbxPicturebox.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pbxPicturebox.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pbxPicturebox.Location = New System.Drawing.Point(11, 10)
		Me.pbxPicturebox.Name = "pbxPicturebox"
		Me.pbxPicturebox.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pbxPicturebox.Size = New System.Drawing.Size(462, 400)
		Me.pbxPicturebox.TabIndex = 0
		Me.pbxPicturebox.TabStop = True
		Me.shpReferenceCircle.BackColor = System.Drawing.Color.Red
		Me.shpReferenceCircle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.shpReferenceCircle.ForeColor = System.Drawing.Color.Black
		Me.shpReferenceCircle.Location = New System.Drawing.Point(0, 0)
		Me.shpReferenceCircle.Name = "shpReferenceCircle"
		Me.shpReferenceCircle.Size = New System.Drawing.Size(11, 10)
		Me.shpReferenceCircle.TabIndex = 0
		Me.shpReferenceCircle.Text = "shpReferenceCircle"
		Me.shpReferenceCircle.Visible = False
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(488, 422)
		Me.Controls.Add(pbxPicturebox)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(126, 234)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmShowCorrelationPlotFromARose"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Variography Plot"
		Me.pbxPicturebox.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
    Public WithEvents shpReferenceCircle As System.Windows.Forms.Label
    Public WithEvents pbxPicturebox As System.Windows.Forms.Panel
    Private components As System.ComponentModel.IContainer
#End Region 
End Class
