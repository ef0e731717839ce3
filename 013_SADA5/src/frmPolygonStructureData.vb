Option Strict Off
Option Explicit On
''' <summary>
''' Edits one polygon structure chosen by name from a polygon level's collection, and checks that a
''' renamed polygon does not reuse another polygon's name.
''' </summary>
Public Class frmPolygonStructureData
	Inherits System.Windows.Forms.Form
	
	Const mclHelpContextID As Long = 0
	
	Private mclsPolygonStructure As clsPolygonStructure
	Private mcolPolygons As colPolygons
	'----------------------------------------------------------------------
	'PURPOSE: INITIALIZE: READ THE DATA OF THE POLYGON OPTIONS.
	'CALLS TO : SetHelpContextIDForEveryObjectOnAForm
	'RECEIVES: N/A
	'RETURNS: N/A
	'DATE CREATED: SEPTEMBER 17, 1999
	'DATE LAST MODIFIED: JULY 12, 2001
	'----------------------------------------------------------------------
    Private Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetHelpContextIDForEveryObjectOnAForm(Me, 0)
    End Sub
	'-----------------------------------------------------------------
	'PURPOSE: SET THE NEW POLYGON STRUCTURE NAME AND SPECIFIED FLAG (MULTIPLE TAGS).
	'CALLS TO:
	'RECEIVES: N/A
	'RETURNS: N/A
	'DATE CREATED: SEPTEMBER 17, 1999
	'DATE LAST MODIFIED: JUNE 6, 2000
	'-----------------------------------------------------------------
	Sub CheckTheForm(ByRef abOk As Boolean)
		Dim clsPolygonStructure As clsPolygonStructure
		' abOk is set False first, so an early exit reports failure.
		abOk = False
		
		If mclsPolygonStructure.Name <> txtName.Text Then
			For Each clsPolygonStructure In mcolPolygons
				' The polygon being edited is skipped by reference, so keeping its own name is
				' never flagged.
				If Not clsPolygonStructure Is mclsPolygonStructure Then
					If clsPolygonStructure.Name = txtName.Text Then
						'the polygon name already exists
						MsgBox("The polygon name already exists.")
						Exit Sub
					End If
				End If
			Next clsPolygonStructure
		End If
		
		abOk = True
	End Sub
	'-----------------------------------------------------------------
	'PURPOSE: RECEIVE THE STRUCTURAL DATA TO DISPLAY ON THE FORM.
	'CALLS TO:
	'RECEIVES: N/A
	'RETURNS: N/A
	'DATE CREATED: APRIL 6, 1998
	'DATE LAST MODIFIED: NOVEMBER 12, 1999
	'-----------------------------------------------------------------
	Sub ShowTheForm(ByRef aclsPolygonLevel As clsPolygonLevel, Optional ByRef asPolygonStructureName As String = "")
		Dim lLoop As Integer
		
		mcolPolygons = aclsPolygonLevel.CollectionOfPolygonsAtThisLevel
		mclsPolygonStructure = aclsPolygonLevel.CollectionOfPolygonsAtThisLevel.Item(asPolygonStructureName)
		
		txtName.Text = mclsPolygonStructure.Name
		' The check box shows the inverse of Exclude.
		chkIncludePolygon.Checked = Not mclsPolygonStructure.Exclude
		chkPolygonIsExclusionary.Checked = mclsPolygonStructure.Exclusionary
		
		'if the level is locked then we do not allow editing
		chkIncludePolygon.Enabled = Not aclsPolygonLevel.Locked
		chkPolygonIsExclusionary.Enabled = Not aclsPolygonLevel.Locked
		
		' The grid has 10 rows and 2 columns. Column 0 holds the 1-based item number and column 1
		' holds its value, so row 0 shows 1 and Item(1).
		grdMetaData.DataRowCount = 10
		grdMetaData.DataColCount = 2
		
		For lLoop = 1 To 10
			grdMetaData.Array.Value(lLoop - 1, 0) = lLoop
			grdMetaData.Array.Value(lLoop - 1, 1) = mclsPolygonStructure.Item(lLoop)
		Next lLoop
		
		ShowDialog()
	End Sub
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim bOkayToCloseForm As Boolean
		CheckTheForm(bOkayToCloseForm)
		If bOkayToCloseForm Then
			' LoadTheForm runs only after the name check passes.
			LoadTheForm()
			Me.Hide()
		End If
	End Sub
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Hide()
	End Sub
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		Call ShowHelpFile(Me, cmdHelp.Tag)
	End Sub
	Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		If MsgBox("Are you sure you want to delete this polygon structure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
			' Removal is keyed by the stored Name, not txtName, so unsaved edits to the name do
			' not change which polygon is removed.
			Call mcolPolygons.Remove(mclsPolygonStructure.Name)
			Me.Hide()
		End If
	End Sub
End Class
