Partial Class frmStepThreeDOptions
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuTitleFont As System.Windows.Forms.MenuItem
    Public WithEvents txtControlAxes As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtPointRange_Between As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtShells_Max As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtShells_Min As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txt_Labels As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents mnuExportImage As System.Windows.Forms.MenuItem
    Public WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Public WithEvents mnuCopytoClipboard As System.Windows.Forms.MenuItem
    Friend WithEvents frameChairCutsAndShells As System.Windows.Forms.Panel
    Friend WithEvents tabStripOptionsNet As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents mnuFormat As System.Windows.Forms.MenuItem
    Public WithEvents mnuAxesFontColor As System.Windows.Forms.MenuItem
    Public WithEvents mnuAxesFontScale As System.Windows.Forms.MenuItem
    Public WithEvents mnuNumberDigits As System.Windows.Forms.MenuItem
    Public WithEvents mnuSaveImagetoFile As System.Windows.Forms.MenuItem
End Class
