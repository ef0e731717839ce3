Partial Class frmInfoGrid
    Inherits System.Windows.Forms.Form

    Public ToolTip1 As System.Windows.Forms.ToolTip
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmInfoGrid))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Toolbar1 = New AxComctlLib.AxToolbar()
        Me.CommonDialog1 = New AxMSComDlg.AxCommonDialog()
        Me.Grid = New AxBeeGrid10.AxSGGrid()
        Me.ImageList2 = New AxComctlLib.AxImageList()
        CType(Me.Toolbar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommonDialog1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageList2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Toolbar1
        '
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Toolbar1.Location = New System.Drawing.Point(0, 0)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.OcxState = CType(resources.GetObject("Toolbar1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Toolbar1.Size = New System.Drawing.Size(812, 33)
        Me.Toolbar1.TabIndex = 0
        '
        'CommonDialog1
        '
        Me.CommonDialog1.Enabled = True
        Me.CommonDialog1.Location = New System.Drawing.Point(397, 123)
        Me.CommonDialog1.Name = "CommonDialog1"
        Me.CommonDialog1.OcxState = CType(resources.GetObject("CommonDialog1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CommonDialog1.Size = New System.Drawing.Size(40, 40)
        Me.CommonDialog1.TabIndex = 1
        '
        'Grid
        '
        Me.Grid.Location = New System.Drawing.Point(304, 72)
        Me.Grid.Name = "Grid"
        Me.Grid.OcxState = CType(resources.GetObject("Grid.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Grid.Size = New System.Drawing.Size(362, 407)
        Me.Grid.TabIndex = 1
        '
        'ImageList2
        '
        Me.ImageList2.Enabled = True
        Me.ImageList2.Location = New System.Drawing.Point(188, 95)
        Me.ImageList2.Name = "ImageList2"
        Me.ImageList2.OcxState = CType(resources.GetObject("ImageList2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ImageList2.Size = New System.Drawing.Size(47, 47)
        Me.ImageList2.TabIndex = 2
        '
        'frmInfoGrid
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(812, 521)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.CommonDialog1)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.ImageList2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(194, 368)
        Me.Name = "frmInfoGrid"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Database Retrieval"
        CType(Me.Toolbar1, System.ComponentModel.ISupportInitialize).EndInit()
        ' The toolbar's buttons (kept in its ocx state, which is not carried here), by the keys
        ' Toolbar1_ButtonClick and ShowInformation use.
        Me.Toolbar1.Buttons.Add(, "PrintTool", "Print")
        Me.Toolbar1.Buttons.Add(, "CopyToFloppyTool", "Save To File")
        Me.Toolbar1.Buttons.Add(, "excel", "Excel")
        Me.Toolbar1.Buttons.Add(, "copy", "Copy")
        Me.Toolbar1.Buttons.Add(, "AddToReport", "Add To Report")
        CType(Me.CommonDialog1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageList2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents Toolbar1 As AxComctlLib.AxToolbar
    Public WithEvents CommonDialog1 As AxMSComDlg.AxCommonDialog
    Public WithEvents Grid As AxBeeGrid10.AxSGGrid
    Public WithEvents ImageList2 As AxComctlLib.AxImageList
End Class
