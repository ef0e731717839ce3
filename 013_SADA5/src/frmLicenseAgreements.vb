Option Strict Off
Option Explicit On
Public Class frmLicenseAgreements
  Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
  Sub New()
    MyBase.New()
    'This call is required by the Windows Form Designer.
    InitializeComponent()
  End Sub

#End Region

  Dim msSADAAgreement As String

  ''' <summary>
  ''' OK only hides the form, so the same instance can be shown again.
  ''' </summary>
  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    Me.Hide()
  End Sub

End Class
