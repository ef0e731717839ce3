Partial Class frmStepSampleDesign
    Inherits System.Windows.Forms.Form

    Public WithEvents optNumberOfSamples_UserPicks As System.Windows.Forms.RadioButton
    Public WithEvents optNumberOfSamples_SignTest As System.Windows.Forms.RadioButton
    Public WithEvents optNumberOfSamples_Wilcoxon As System.Windows.Forms.RadioButton
    Public WithEvents optGridSpecBySize As System.Windows.Forms.RadioButton
    Public WithEvents optGridSpecByNumber As System.Windows.Forms.RadioButton
    Public WithEvents pbxElipse As System.Windows.Forms.PictureBox
    Public WithEvents iGridType As System.Windows.Forms.PictureBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtZMaxAngle As System.Windows.Forms.TextBox
End Class
