' Modal dialog for editing a point as easting and northing text. ShowTheForm fills the boxes from
' the given point, blocks on ShowDialog, and writes the entered values back through its ByRef
' arguments only after a valid OK.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Public Class frmGetTwoPointCoordinateFromUser
	Inherits System.Windows.Forms.Form
    Private mclsMapCoordinate As New clsPoint
    Private mbOk As Boolean

	
	Public Sub ShowTheForm(ByRef aclsMapCoordinate As System.Drawing.PointF, ByRef abOk As Boolean)
		' Reset on every call, because a reused form would otherwise still hold True from an
		' earlier OK.
		mbOk = False


		txtEasting.Text = CStr(aclsMapCoordinate.X)
		txtNorthing.Text = CStr(aclsMapCoordinate.Y)

		Me.ShowDialog()

		abOk = mbOk

		If mbOk = True Then
            ' PointF holds Singles, so precision is lost: an easting of 1234567.89 comes back as
            ' 1234567.875.
            aclsMapCoordinate = New PointF
            aclsMapCoordinate.X = CSng(mclsMapCoordinate.X)
            aclsMapCoordinate.Y = CSng(mclsMapCoordinate.Y)
		End If

	End Sub
	
	
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		' On blank or non-numeric text the dialog stays open, so the user can correct the entry.
		If txtEasting.Text = "" Or txtNorthing.Text = "" Then
			MsgBox("You must enter valid numerical coordinates.")
			Exit Sub
		ElseIf IsNumeric(txtEasting.Text) = False Or IsNumeric(txtNorthing.Text) = False Then 
			MsgBox("You must enter valid numerical coordinates.")
			Exit Sub
		End If
		
		mclsMapCoordinate.X = CDbl(txtEasting.Text)
		mclsMapCoordinate.Y = CDbl(txtNorthing.Text)
		
		mbOk = True
		Me.Hide()
		
		
	End Sub
	
	
	''' <summary>
	''' Hiding ends ShowDialog with mbOk still False, so the caller's point is left unchanged.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		'-------------------------------------------------------------------------------
		'purpose: hides the form when a user clicks on cancel
		'-------------------------------------------------------------------------------
		Me.Hide()
	End Sub
End Class
