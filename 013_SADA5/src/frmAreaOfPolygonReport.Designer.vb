<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAreaOfPolygonReport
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
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Toolbar As System.Windows.Forms.ToolBar
    Friend WithEvents SaveToFileTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents CopyTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents ExportToExcel As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Public WithEvents grdReportGrid As AxBeeGrid10.AxSGGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAreaAccuracy As System.Windows.Forms.TextBox
    Friend WithEvents cmdRecalculate As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAreaOfPolygonReport))
        Me.grdReportGrid = New AxBeeGrid10.AxSGGrid
        Me.cmdOK = New System.Windows.Forms.Button
        Me.Toolbar = New System.Windows.Forms.ToolBar
        Me.SaveToFileTool = New System.Windows.Forms.ToolBarButton
        Me.CopyTool = New System.Windows.Forms.ToolBarButton
        Me.ExportToExcel = New System.Windows.Forms.ToolBarButton
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtAreaAccuracy = New System.Windows.Forms.TextBox
        Me.cmdRecalculate = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        CType(Me.grdReportGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdReportGrid
        '
        Me.grdReportGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdReportGrid.Location = New System.Drawing.Point(0, 48)
        Me.grdReportGrid.Name = "grdReportGrid"
        Me.grdReportGrid.OcxState = CType(resources.GetObject("grdReportGrid.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdReportGrid.Size = New System.Drawing.Size(880, 448)
        Me.grdReportGrid.TabIndex = 14
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(776, 504)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(96, 32)
        Me.cmdOK.TabIndex = 15
        Me.cmdOK.Text = "OK"
        '
        'Toolbar
        '
        Me.Toolbar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.SaveToFileTool, Me.CopyTool, Me.ExportToExcel})
        Me.Toolbar.ButtonSize = New System.Drawing.Size(32, 32)
        Me.Toolbar.CausesValidation = False
        Me.Toolbar.DropDownArrows = True
        Me.Toolbar.ImageList = Me.ImageList2
        Me.Toolbar.Location = New System.Drawing.Point(0, 0)
        Me.Toolbar.Name = "Toolbar"
        Me.Toolbar.ShowToolTips = True
        Me.Toolbar.Size = New System.Drawing.Size(888, 44)
        Me.Toolbar.TabIndex = 17
        '
        'SaveToFileTool
        '
        Me.SaveToFileTool.ImageIndex = 0
        Me.SaveToFileTool.Tag = "SaveToFileTool"
        Me.SaveToFileTool.ToolTipText = "Save To File"
        '
        'CopyTool
        '
        Me.CopyTool.ImageIndex = 1
        Me.CopyTool.Tag = "CopyTool"
        Me.CopyTool.ToolTipText = "Copy"
        '
        'ExportToExcel
        '
        Me.ExportToExcel.ImageIndex = 2
        Me.ExportToExcel.Tag = "ExportToExcel"
        Me.ExportToExcel.ToolTipText = "Export To Excel"
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 504)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 24)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Area Accuracy"
        '
        'txtAreaAccuracy
        '
        Me.txtAreaAccuracy.Location = New System.Drawing.Point(136, 504)
        Me.txtAreaAccuracy.Name = "txtAreaAccuracy"
        Me.txtAreaAccuracy.Size = New System.Drawing.Size(120, 22)
        Me.txtAreaAccuracy.TabIndex = 19
        Me.txtAreaAccuracy.Text = ""
        '
        'cmdRecalculate
        '
        Me.cmdRecalculate.Location = New System.Drawing.Point(648, 504)
        Me.cmdRecalculate.Name = "cmdRecalculate"
        Me.cmdRecalculate.Size = New System.Drawing.Size(112, 32)
        Me.cmdRecalculate.TabIndex = 20
        Me.cmdRecalculate.Text = "Recalculate"
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(536, 504)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(88, 32)
        Me.cmdHelp.TabIndex = 21
        Me.cmdHelp.Tag = "Area_of_A_Polygon.htm"
        Me.cmdHelp.Text = "Help"
        '
        'frmAreaOfPolygonReport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(888, 544)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdRecalculate)
        Me.Controls.Add(Me.txtAreaAccuracy)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Toolbar)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.grdReportGrid)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAreaOfPolygonReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Area/Volume Report"
        CType(Me.grdReportGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
