' Form class with a fixed help context number and a ShowTheForm entry point. That entry point
' takes a contaminant name and CAS number, media data, a graph, title and axis formats, a picture
' box to plot in, picture properties and the calling form.
Option Strict Off
Option Explicit On

Imports DAO
Friend Class frmShowCorrelationPlotFromARose
	Inherits System.Windows.Forms.Form

	Private Const mclHelpContextID As Integer = 3506

	Public Sub ShowTheForm(ByRef alPictureContent As Integer, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsMediaData As clsMediaData, ByRef aTheGraph As clsGraphStructure, ByRef acolTitleFormats As colTitles, ByRef acolAxisFormats As colAxisFormats, ByRef apbxPictureBoxToPlotIn As System.Windows.Forms.PictureBox, ByRef aclsPictureProperties As clsPictureProperties, ByRef aobjTheFormName As Object)
	End Sub

	Private Sub frmShowCorrelationPlotFromARose_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
	End Sub
End Class
