' Copies settings from the current 3D view (the form's cview3d, its See3D scene and its clipping
' info) into this options form, and copies clipping values and some textboxes back into the view.
' The refresh methods rebuild list boxes from name arrays the scene fills in. LoadTextBoxValue
' maps one control-array index to one view value, and the loadXxxInfo methods call it for related
' groups of indexes. loadHingeTestInfo fills the box-chair and hinge cut options, sliders and
' isolevel controls. The shared flag mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore is
' raised while grid controls are written and then put back to its earlier value.
Option Strict Off
Option Explicit On
Imports ThreeD.T3D_Visible_Effect_Enum
Imports ThreeD.CLIP_PLANES
Imports VB = Microsoft.VisualBasic
Imports ThreeD
Partial Public Class frmStepThreeDOptions
	Inherits System.Windows.Forms.Form
	
	'Stuff for a vegetable chopper (aka hinges and boxchairs)
	
	Public Sub updateControlsForCurrentElevationGrid()
		' The earlier flag value is kept and restored at the end, rather than reset to False, so a
		' caller that had already raised the flag still has it raised when this returns.
		Dim bOld As Boolean
		bOld = mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore
		Dim currentlySelectedElevationGrid As CElevationGrid
		currentlySelectedElevationGrid = getCurrentlySelectedElevationGrid
		If Not currentlySelectedElevationGrid Is Nothing Then
			With currentlySelectedElevationGrid
				'UPGRADE_WARNING: Set mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
				mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore = True
				' The grid's colour is an OLE colour and is converted for BackColor, and the
				' visible flag maps to CheckState 1 (Checked) or 0 (Unchecked).
				txtElevationGridTransparency.Text = CStr(.transparency)
				cmdElevationGridColor.BackColor = System.Drawing.ColorTranslator.FromOle(.theColor)
				chkDrawElevationGrid.CheckState = CInt(IIf(.getIsVisible, 1, 0))
			End With
		End If
		' All four grid controls follow the textbox's enabled state, which is set only by whether
		' a grid is selected. With no grid selected the old values stay in the controls and are
		' just disabled.
		txtElevationGridTransparency.Enabled = Not currentlySelectedElevationGrid Is Nothing
		cmdElevationGridColor.Enabled = txtElevationGridTransparency.Enabled
		chkDrawElevationGrid.Enabled = txtElevationGridTransparency.Enabled
		lblElevationGridTransparency.Enabled = txtElevationGridTransparency.Enabled
		'UPGRADE_WARNING: Set mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
		mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore = bOld
	End Sub
	''' <summary>
	''' With no scene the list gets one placeholder item and is disabled. Otherwise getGroupNames
	''' fills grpnames and the loop reads from index 1, so element 0 is never listed.
	''' </summary>
	Public Sub refreshDataPointGroupInfo()
		Dim grpnames() As String
		listPointGroups.Items.Clear()
		If cview3d.getSee3D Is Nothing Then
			listPointGroups.Items.Clear()
			listPointGroups.Items.Add("No Data Points")
			listPointGroups.Enabled = False
		Else
			listPointGroups.Enabled = True
			Dim i As Integer
			' The array gets one element first so UBound is defined. If it comes back with UBound
			' 0, the loop adds nothing and the list stays empty but enabled.
			ReDim grpnames(0)
			cview3d.getSee3D.getPointGroups.getGroupNames(grpnames)
			For i = 1 To UBound(grpnames)
				listPointGroups.Items.Add(grpnames(i))
			Next i
		End If
		listPointGroups.Refresh()
	End Sub
	''' <summary>
	''' Same pattern as the point-group list, for 2D value grid names: a placeholder and a disabled
	''' list without a scene, and names from index 1 to UBound with one.
	''' </summary>
	Public Sub refresh2DValueGridInfo()
		Dim gridnames() As String
		list2DValueGrids.Items.Clear()
		If cview3d.getSee3D Is Nothing Then
			list2DValueGrids.Items.Add("No Value Grids Defined")
			list2DValueGrids.Enabled = False
		Else
			list2DValueGrids.Enabled = True
			Dim i As Integer
			ReDim gridnames(0)
			cview3d.getSee3D.getCValueGrid2Ds.getGridNames(gridnames)
			For i = 1 To UBound(gridnames)
				list2DValueGrids.Items.Add(gridnames(i))
			Next i
		End If
		list2DValueGrids.Refresh()
	End Sub
	
	''' <summary>
	''' Same pattern again for elevation grid names. The names come from getGridNames, and element 0
	''' is skipped as in the other lists.
	''' </summary>
	Public Sub refreshElevationGridInfo()
		Dim gridnames() As String
		listElevationGrids.Items.Clear()
		If cview3d.getSee3D Is Nothing Then
			listElevationGrids.Items.Add("No Elevation Grids Defined")
			listElevationGrids.Enabled = False
		Else
			listElevationGrids.Enabled = True
			Dim i As Integer
			ReDim gridnames(0)
			cview3d.getSee3D.getCElevationGrids.getGridNames(gridnames)
			For i = 1 To UBound(gridnames)
				listElevationGrids.Items.Add(gridnames(i))
			Next i
		End If
		listElevationGrids.Refresh()
	End Sub
	
	
	''' <summary>
	''' Text that is not numeric is thrown away by reloading the stored plane value into the box. A
	''' number is stored negated as the plane's d term, the inverse of LoadClippingTextBoxValue. Any
	''' index other than 0 to 2 changes nothing.
	''' </summary>
	Private Sub updateClippingValueFromTextbox(ByRef Index As Short)
		Dim dNumber As Double
		With txtClipping.Item(Index)
			If Not IsNumeric(.Text) Then
				LoadClippingTextBoxValue(Index)
			Else
				dNumber = CDbl(.Text)
				'figure out value of clipping plane equation
				'and move slider accordingly
				'I think this works.
				With cview3d.clipPlaneInfo
					Select Case Index
						Case 0
							'put in the new clipping plane value
							.setPlane_d(T3D_xMin, -dNumber)
							'move slider
							If cview3d.getSee3D.getCThreeDGrid.xWidth <> 0 Then
								' The slider is placed at the percentage of the grid's x extent.
								' For example, with xMin 10, xWidth 20 and text 15, d becomes -15
								' and the slider gets 100*(15-10)/20 = 25. The width test keeps a
								' flat grid from dividing by zero, and the slider then stays where
								' it was.
								sliderClipping.Item(0).Value = 100 * (-(.getPlane_d(T3D_xMin)) - cview3d.getSee3D.getCThreeDGrid.xMin) / cview3d.getSee3D.getCThreeDGrid.xWidth
							End If
						Case 1
							.setPlane_d(T3D_yMin, -dNumber)
							If cview3d.getSee3D.getCThreeDGrid.yWidth <> 0 Then
								' The y and z cases use the same formula with the grid's y and z
								' minimum and width.
								sliderClipping.Item(1).Value = 100 * (-(.getPlane_d(T3D_yMin)) - cview3d.getSee3D.getCThreeDGrid.yMin) / cview3d.getSee3D.getCThreeDGrid.yWidth
							End If
						Case 2
							.setPlane_d(T3D_zMin, -dNumber)
							If cview3d.getSee3D.getCThreeDGrid.zWidth <> 0 Then
								sliderClipping.Item(2).Value = 100 * (-(.getPlane_d(T3D_zMin)) - cview3d.getSee3D.getCThreeDGrid.zMin) / cview3d.getSee3D.getCThreeDGrid.zWidth
							End If
					End Select
				End With
			End If
		End With
	End Sub
	
	
	''' <summary>
	''' The Enter handler records which grid was selected. If none was recorded, the value is
	''' committed at once. If one was recorded, it is committed only when a grid is still selected
	''' and has the same gridName, so text typed for one grid is not applied to another grid chosen
	''' in the meantime. Grids are matched by name alone.
	''' </summary>
	Private Sub txtElevationGridTransparency_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtElevationGridTransparency.Leave
		Dim theGridNow As CElevationGrid
		theGridNow = getCurrentlySelectedElevationGrid
		If mvarWhichElevationGridWhen_txtElevationGridTransparency_GotFocus Is Nothing Then
			updateElevationGridTransparency()
		Else
			If theGridNow Is Nothing Then
				Exit Sub
			End If
			If mvarWhichElevationGridWhen_txtElevationGridTransparency_GotFocus.gridName = theGridNow.gridName Then
				updateElevationGridTransparency()
			End If
		End If
		
	End Sub
	
	
	''' <summary>
	''' The selection is captured here so the Leave handler can compare it with the selection when
	''' focus leaves.
	''' </summary>
	Private Sub txtElevationGridTransparency_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtElevationGridTransparency.Enter
		mvarWhichElevationGridWhen_txtElevationGridTransparency_GotFocus = getCurrentlySelectedElevationGrid
	End Sub
	
	Private Sub txt_Labels_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Labels.Leave
		' The control-array index is recovered from the sender, and the update is applied to
		' mvarCView3DCurrentlyViewing rather than the form's cview3d field.
		Dim Index As Short = txt_Labels.GetIndex(eventSender)
		updateLabelValuesFromTextBoxes(mvarCView3DCurrentlyViewing, Index)
	End Sub
	
	Private Sub txtControl_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtControl.Leave
		Dim Index As Short = txtControl.GetIndex(eventSender)
		' The update tells updateValuesFromTextBoxes that it comes from LOST_FOCUS.
		updateValuesFromTextBoxes(mvarCView3DCurrentlyViewing, Index, WHY_UPDATING_FROM_TEXTBOX.LOST_FOCUS)
	End Sub
	
	''' <summary>
	''' Shows each clipping plane's d term negated, so a stored d of -15 is displayed as 15. This
	''' matches how updateClippingValueFromTextbox stores the value.
	''' </summary>
	Public Sub LoadClippingTextBoxValue(ByRef Index As Integer)
		With txtClipping.Item(Index)
			Select Case Index
				Case 0
					'xmin
					'UPGRADE_WARNING: Couldn't resolve default property of object cview3d.clipPlaneInfo.getPlane_d(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					.Text = CStr(-cview3d.clipPlaneInfo.getPlane_d(T3D_xMin))
				Case 1
					'ymin
					'UPGRADE_WARNING: Couldn't resolve default property of object cview3d.clipPlaneInfo.getPlane_d(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					.Text = CStr(-cview3d.clipPlaneInfo.getPlane_d(T3D_yMin))
				Case 2
					'zmin
					'UPGRADE_WARNING: Couldn't resolve default property of object cview3d.clipPlaneInfo.getPlane_d(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					.Text = CStr(-cview3d.clipPlaneInfo.getPlane_d(T3D_zMin))
			End Select
		End With
	End Sub
	
	''' <summary>
	''' The parameter cview3d hides the form field of the same name, so values come from the view
	''' passed in. The branches are tested in order and the first matching index wins. An index that
	''' matches no branch leaves the text unchanged.
	''' </summary>
	Public Sub LoadTextBoxValue(ByRef cview3d As CView3D, ByRef Index As Integer)
		With txtControl.Item(Index)
			If (Index = Index_MinView) Then
				.Text = CStr(cview3d.MinimumValuetoView)
			ElseIf (Index = Index_MaxView) Then 
				.Text = CStr(cview3d.MaximumValuetoView)
			ElseIf (Index = Index_Alpha_for_Transparency) Then 
				.Text = CStr(cview3d.Alpha_for_Transparency)
			ElseIf (Index = Index_Angles(1)) Then 
				.Text = CStr(cview3d.getCRotation.getXAngle_Degrees)
			ElseIf (Index = Index_Angles(2)) Then 
				.Text = CStr(cview3d.getCRotation.getYAngle_Degrees)
			ElseIf (Index = Index_Angles(3)) Then 
				.Text = CStr(cview3d.getCRotation.getZAngle_Degrees)
			ElseIf (Index = Index_AngleMove(1)) Then 
				.Text = CStr(cview3d.getCRotation.getXangleDelta_Degrees)
			ElseIf (Index = Index_AngleMove(2)) Then 
				.Text = CStr(cview3d.getCRotation.getYAngleDelta_Degrees)
			ElseIf (Index = Index_AngleMove(3)) Then 
				.Text = CStr(cview3d.getCRotation.getZAngleDelta_Degrees)
			ElseIf (Index = Index_Perspective(1)) Then 
				.Text = CStr(cview3d.getCPerspective.FieldofView)
			ElseIf (Index = Index_Perspective(2)) Then 
				.Text = CStr(cview3d.getCPerspective.Aspect)
			ElseIf (Index = Index_Perspective(3)) Then 
				.Text = CStr(cview3d.getCPerspective.ZNear)
			ElseIf (Index = Index_Perspective(4)) Then 
				.Text = CStr(cview3d.getCPerspective.ZFar)
			ElseIf (Index = Index_Translations(1)) Then 
				.Text = CStr(cview3d.getCTranslation.X.Value)
			ElseIf (Index = Index_Translations(2)) Then 
				.Text = CStr(cview3d.getCTranslation.Y.Value)
			ElseIf (Index = Index_Translations(3)) Then 
				.Text = CStr(cview3d.getCTranslation.Z.Value)
			ElseIf (Index = Index_TranslateDiff(1)) Then 
				.Text = CStr(cview3d.getCTranslation.X.delta)
			ElseIf (Index = Index_TranslateDiff(2)) Then 
				.Text = CStr(cview3d.getCTranslation.Y.delta)
			ElseIf (Index = Index_TranslateDiff(3)) Then 
				.Text = CStr(cview3d.getCTranslation.Z.delta)
			ElseIf (Index = Index_Scaling(1)) Then 
				.Text = CStr(cview3d.getCScaling.X.Value)
			ElseIf (Index = Index_Scaling(2)) Then 
				.Text = CStr(cview3d.getCScaling.Y.Value)
			ElseIf (Index = Index_Scaling(3)) Then 
				.Text = CStr(cview3d.getCScaling.Z.Value)
			ElseIf (Index = Index_Scaling(4)) Then 
				' The fourth scaling slot holds the 3D text font scale factor, not a scaling axis.
				.Text = CStr(cview3d.getClsText3DOpenGL.dFontScaleFactor)
			ElseIf Index = index_txt_DataPoints_PointSize_Pixels Then 
				Dim currentlySelectedPointGroup As PointGroup
				' With no point group selected, the point-size box keeps its old text.
				currentlySelectedPointGroup = getCurrentlySelectedPointGroup
				If Not currentlySelectedPointGroup Is Nothing Then
					.Text = CStr(currentlySelectedPointGroup.PointSize_Pixels)
				End If
			End If
		End With
	End Sub
	
	''' <summary>
	''' This loader and the next three each call LoadTextBoxValue once for every index in one group.
	''' Translation and rotation each load both the values and their step deltas.
	''' </summary>
	Public Sub loadScalingInfo(ByVal cview3d As CView3D)
		LoadTextBoxValue(cview3d, Index_Scaling(1))
		LoadTextBoxValue(cview3d, Index_Scaling(2))
		LoadTextBoxValue(cview3d, Index_Scaling(3))
		LoadTextBoxValue(cview3d, Index_Scaling(4)) '--font scale factor
	End Sub
	
	Public Sub loadTranslationInfo(ByVal cview3d As CView3D)
		LoadTextBoxValue(cview3d, Index_Translations(1))
		LoadTextBoxValue(cview3d, Index_Translations(2))
		LoadTextBoxValue(cview3d, Index_Translations(3))
		LoadTextBoxValue(cview3d, Index_TranslateDiff(1))
		LoadTextBoxValue(cview3d, Index_TranslateDiff(2))
		LoadTextBoxValue(cview3d, Index_TranslateDiff(3))
	End Sub
	
	Public Sub loadRotationInfo(ByVal cview3d As CView3D)
		LoadTextBoxValue(cview3d, Index_Angles(1))
		LoadTextBoxValue(cview3d, Index_Angles(2))
		LoadTextBoxValue(cview3d, Index_Angles(3))
		LoadTextBoxValue(cview3d, Index_AngleMove(1))
		LoadTextBoxValue(cview3d, Index_AngleMove(2))
		LoadTextBoxValue(cview3d, Index_AngleMove(3))
	End Sub
	
	Public Sub loadPerspectiveInfo(ByVal cview3d As CView3D)
		LoadTextBoxValue(cview3d, Index_Perspective(1))
		LoadTextBoxValue(cview3d, Index_Perspective(2))
		LoadTextBoxValue(cview3d, Index_Perspective(3))
		LoadTextBoxValue(cview3d, Index_Perspective(4))
	End Sub
	
	Public Sub loadHingeTestInfo(ByRef cview3d As CView3D)
		Dim theSee3D As ThreeD.See3D
		' The scene is read from the form's cview3d field. The texture counts, shell options and
		' everything else taken from the parameter cview3d may belong to a different view object.
		' Nothing is loaded when there is no scene.
		theSee3D = Me.cview3d.getSee3D
		If theSee3D Is Nothing Then
			Exit Sub
		End If
		Dim props As ThreeD.boxCutProps
		props = theSee3D.getCThreeDGrid.getBoxProps
		
		optionDoBoxCut.Checked = theSee3D.getCThreeDGrid.useBoxChairCut
		optionDoHingeCut.Checked = theSee3D.getCThreeDGrid.useBoxCutWithIsosurfaceShells
		' "None" is checked only when neither the box cut nor the hinge cut is in use.
		optionCutsNone.Checked = Not optionDoBoxCut.Checked And Not optionDoHingeCut.Checked
		txtBoxChairTexture_NumberTimesTextureHeightFitsinBoundingCube.Text = CStr(cview3d.NumberTimesTextureHeightFitsinBoundingCube)
		txtBoxChairTexture_NumberTimesTextureWidthFitsinBoundingCube.Text = CStr(cview3d.NumberTimesTextureWidthFitsinBoundingCube)
		
		' The optBoxChairAtWhich items come in pairs: 0 and 1 for x, 2 and 3 for y, 4 and 5 for z.
		' The even item is the min side.
		If props.chaircut_AtXMin Then
			optBoxChairAtWhich.Item(0).Checked = True
		Else
			optBoxChairAtWhich.Item(1).Checked = True
		End If
		
		If props.chaircut_AtYMin Then
			optBoxChairAtWhich.Item(2).Checked = True
		Else
			optBoxChairAtWhich.Item(3).Checked = True
		End If
		
		If props.chaircut_AtZMin Then
			optBoxChairAtWhich.Item(4).Checked = True
		Else
			optBoxChairAtWhich.Item(5).Checked = True
		End If
		
		If Not (Me.cview3d Is Nothing) Then
			If Not (theSee3D Is Nothing) Then
				If Not (theSee3D.getCThreeDGrid Is Nothing) Then
					' When the grid read positive Z as negative Z during setup, the z choice is
					' shown reversed: chaircut_AtZMin checks item 5 instead of 4.
					If theSee3D.getCThreeDGrid.getBInterpretedPositiveZasNegativeZDuringSetup Then
						If props.chaircut_AtZMin Then
							optBoxChairAtWhich.Item(5).Checked = True
						Else
							optBoxChairAtWhich.Item(4).Checked = True
						End If
					End If
				End If
			End If
		End If
		
		txtBoxChair_x_length.Text = CStr(props.chaircut_xLength)
		txtBoxChair_y_length.Text = CStr(props.chaircut_yLength)
		txtBoxChair_z_length.Text = CStr(props.chaircut_zLength)
		
		Dim xrange As Double
		Dim yrange As Double
		Dim zrange As Double
		' Abs keeps each range positive even if the max and min of the box are swapped.
		xrange = System.Math.Abs(props.box_XMax - props.box_XMin)
		yrange = System.Math.Abs(props.box_YMax - props.box_YMin)
		zrange = System.Math.Abs(props.box_ZMax - props.box_ZMin)
		With sliderBoxChairCut_Length(0)
			.Min = 0
			.Max = 100
			If xrange = 0 Then
				.Value = 0
			Else
				' The length slider shows the cut length as a percentage of the box range. For
				' example, a box from 0 to 50 with a length of 10 gives 20. A zero range sets the
				' slider to 0.
				.Value = 100 * (props.chaircut_xLength / xrange)
			End If
		End With
		With sliderBoxChairCut_Length(1)
			.Min = 0
			.Max = 100
			If yrange = 0 Then
				.Value = 0
			Else
				.Value = 100 * (props.chaircut_yLength / yrange)
			End If
		End With
		With sliderBoxChairCut_Length(2)
			.Min = 0
			.Max = 100
			If zrange = 0 Then
				.Value = 0
			Else
				.Value = 100 * (props.chaircut_zLength / zrange)
			End If
		End With
		
		'slider positions (all sliders from 0 to 100)
		Dim mn As Double
		Dim mx As Double
		Dim mnY As Double
		Dim mxY As Double
		Dim mnZ As Double
		Dim mxZ As Double
		' The hinge minimum and maximum on each axis give the 0 to 100 scale for the six start
		' sliders below.
		With theSee3D.getCThreeDGrid
			mn = .minimumXHingeValue
			mx = .maximumXHingeValue
			mnY = .minimumYHingeValue
			mxY = .maximumYHingeValue
			mnZ = .minimumZHingeValue
			mxZ = .maximumZHingeValue
		End With
		
		With sliderBoxChairCut_start.Item(0)
			.Min = 0
			.Max = 100
			' The slider shows how far box_XMin lies between the hinge min and max. For example,
			' mn 0, mx 200 and box_XMin 50 give 25. CInt rounds the result. When the min equals
			' the max, the slider is set to 100.
			If mn = mx Then .Value = 100 Else .Value = CInt(IIf(mn = mx, 100, 100 * (props.box_XMin - mn) / System.Math.Abs(mx - mn)))
		End With
		
		'which way are the sliders stacked?
		With txtBoxChairCut_start.Item(0)
			.Text = CStr(props.box_XMin)
		End With
		
		With sliderBoxChairCut_start.Item(1)
			.Min = 0
			.Max = 100
			' The box_XMax slider uses the same x hinge range, but sets 0, not 100, when the hinge
			' min equals the max.
			If mn = mx Then .Value = 0 Else .Value = CInt(IIf(mn = mx, 100, 100 * (props.box_XMax - mn) / System.Math.Abs(mx - mn)))
		End With
		
		With txtBoxChairCut_start.Item(1)
			.Text = CStr(props.box_XMax)
		End With
		
		With sliderBoxChairCut_start.Item(2)
			.Min = 0
			.Max = 100
			' The y and z start sliders repeat the formula with their own hinge ranges and use 100
			' when the range is degenerate. Each textbox shows the raw box coordinate beside its
			' slider.
			If mnY = mxY Then .Value = 100 Else .Value = CInt(IIf(mnY = mxY, 100, 100 * (props.box_YMin - mnY) / System.Math.Abs(mxY - mnY)))
		End With
		
		With txtBoxChairCut_start.Item(2)
			.Text = CStr(props.box_YMin)
		End With
		
		With sliderBoxChairCut_start.Item(3)
			.Min = 0
			.Max = 100
			If mnY = mxY Then .Value = 100 Else .Value = CInt(IIf(mnY = mxY, 100, 100 * (props.box_YMax - mnY) / System.Math.Abs(mxY - mnY)))
		End With
		
		With txtBoxChairCut_start.Item(3)
			.Text = CStr(props.box_YMax)
		End With
		
		
		With sliderBoxChairCut_start.Item(4)
			.Min = 0
			.Max = 100
			If mnZ = mxZ Then .Value = 100 Else .Value = CInt(IIf(mnZ = mxZ, 100, 100 * (props.box_ZMin - mnZ) / System.Math.Abs(mxZ - mnZ)))
		End With
		
		With txtBoxChairCut_start.Item(4)
			.Text = CStr(props.box_ZMin)
		End With
		
		
		With sliderBoxChairCut_start.Item(5)
			.Min = 0
			.Max = 100
			If mnZ = mxZ Then .Value = 100 Else .Value = CInt(IIf(mnZ = mxZ, 100, 100 * (props.box_ZMax - mnZ) / System.Math.Abs(mxZ - mnZ)))
		End With
		
		With txtBoxChairCut_start.Item(5)
			.Text = CStr(props.box_ZMax)
		End With
		
		With lblIsoLevel
			ToolTip1.SetToolTip(lblIsoLevel, "Set the current isolevel to view")
			.Visible = True
			.AutoSize = True
		End With
		With txtIsoLevel
			' The textbox reuses the label's tooltip text, so the label's tooltip must be set
			' first.
			ToolTip1.SetToolTip(txtIsoLevel, ToolTip1.GetToolTip(lblIsoLevel))
			.Visible = True
		End With
		With upDownIsoLevel
			ToolTip1.SetToolTip(upDownIsoLevel, "Increase/decrease the current isolevel")
		End With
		
		' Without shell options the max-level box keeps its previous text. The combo box is
		' reloaded in every case.
		If Not cview3d.cShellOptions_ForSingleIsoSurfaceIntersectionWithBoundary Is Nothing Then
			txtSingleIsosurface_MaxLevelForBoundary.Text = CStr(cview3d.cShellOptions_ForSingleIsoSurfaceIntersectionWithBoundary.maxValue)
		End If
		loadNumberShellsIntoComboBox_SingleIsosurfaceForBoundary()
		' The multi-shell check reflects the shell mode of the form's cview3d field, set to 1 for
		' T3D_MULTI_SHELL_MODE and 0 otherwise.
		chkMultiShellMode.CheckState = CInt(IIf(Me.cview3d.currentShellMode = ThreeD.enmShellMode.T3D_MULTI_SHELL_MODE, 1, 0))
		
		Exit Sub
		
	End Sub
	
End Class
