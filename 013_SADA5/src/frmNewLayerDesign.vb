''' <summary>
''' Dialog that takes a name and a starting point, builds a blank or cloned layer design, opens it
''' in frmEditLayerDesign, and adds it to the collection only when that edit is confirmed.
''' </summary>
Friend Class frmNewLayerDesign
	Inherits System.Windows.Forms.Form
   'SADA Version 3.1
   'Form for adding a user created layering design
   '--------------------------------------------------------------------------------------
	Const mclHelpContextID As Integer = 1008
	
   'Reference to the Layer Designs object
   Dim mcolLayerDesigns As colLayerDesigns
	
   'Reference to the Edit Layer Designs window
	Dim mfrmEditLayerDesign As frmEditLayerDesign
	
	'Reference for new polygon levels object: INITIALIZED IN FORMMAIN CLASS
   Dim mcolPolygonLevels As colPolygonLevels
	
   'reference to the site boundaries object
   Dim mclsSiteBoundaries As clsDataSpatialExtent

   'The vertical interpolation point: 0 for interpolating on thickness, 1 on elevation
   Dim mlVerticalInterpolationPoint As Integer

   'Were we OK or canceled?
   Dim mbOK As Boolean

   'Horizontal or vertical orientation of the Layer in PJ
   Dim mlVerticalOrientation As Integer
	
	
	''' <summary>
	''' Shows one message and returns False at the first failed check: empty name, reserved layer
	''' name, more than 20 characters, characters not allowed in an Access field name, a name
	''' already in use, or nothing chosen in Based On.
	''' </summary>
	Public Function CheckForm() As Boolean
      '*-------------------------------------------------------------------------------*
      '| Checks to ensure a name for the new layer has been selected and that a choice |
      '|  of defaults has been made.                                                   |
      '*-------------------------------------------------------------------------------*
      Dim i As Integer
		
		Dim bAllOk As Boolean
      Dim SADAConstants As New clsSADAConstants
		
      bAllOk = True
      If txtbxNewName.Text = "" Then
			MsgBox("Please input a Name for the New Layer Design.")
			bAllOk = False
		Else
         ' Reserved names are indexed from 1 to NumberOfIllegalLayerNames and must match exactly.
         For i = 1 To SADAConstants.LayerConstants.NumberOfIllegalLayerNames
            If txtbxNewName.Text = SADAConstants.LayerConstants.IllegalLayerNames(i) Then
               MsgBox("That is an illegal layer name in SADA. Please try another.")
               bAllOk = False
               Return False
            End If
         Next i
			
			' The length test runs before this result is read, so a long name with bad characters
			' reports only the length.
			bAllOk = StringFragmentCanBeValidAsPartOfAnAccessFieldName((txtbxNewName.Text))
			If txtbxNewName.Text.Length > 20 Then
				MsgBox("Please limit the name to 20 characters.")
            CheckForm = False
				bAllOk = False
			Else
				
				If bAllOk = True Then
					Dim mclsLayerDesign As clsLayerDesign
		            For Each mclsLayerDesign In mcolLayerDesigns
			            ' CompareMethod.Text ignores case, so "Clay" and "clay" count as the same
			            ' name.
			            If StrComp(txtbxNewName.Text, mclsLayerDesign.Name, CompareMethod.Text) = 0 Then
				            MsgBox("The name already exists.  Please input another name.")
				            bAllOk = False
                        CheckForm = False
                        Exit Function
			            End If
		            Next mclsLayerDesign
					If cmbxBasedOn.SelectedIndex < 0 Then
						MsgBox("Please choose what to base the new Layer Design on." & Chr(13) & "If you would like a new Layer Design please select 'New Layer Design'")
						
						bAllOk = False
					End If
				Else
				MsgBox("Name contains illegal characters such a period, exclamation point, accent grave(`), equality signs (<,>,=), brackets, quotation, or leading spaces.")
				
               CheckForm = False
               Exit Function
				End If   ' If bAllOk = True Then
				SADAConstants = Nothing
			End If
		End If
		CheckForm = bAllOk

	End Function
	
	
	''' <summary>
	''' Item 0 is always "New Layer Design" and every later item is a design name. cmbOK_Click
	''' treats index 0 as a blank design and uses the text of any other item to look up the
	''' template.
	''' </summary>
	Public Sub FillForm(ByRef mcolLayerDesigns As Object)
		
		cmbxBasedOn.Items.Clear()
		cmbxBasedOn.Items.Add("New Layer Design")
		
		Dim mclsLayerDesign As clsLayerDesign
		For Each mclsLayerDesign In mcolLayerDesigns
			cmbxBasedOn.Items.Add(mclsLayerDesign.Name)
		Next mclsLayerDesign
		cmbxBasedOn.SelectedIndex = 0
		
	End Sub
	
	
	''' <summary>
	''' Runs modally. abDesignAdded and asAddedDesignName are set only when a design was created and
	''' confirmed. Returns the collection that was passed in, with at most one design added.
	''' </summary>
	Public Function ShowForm(ByRef acolLayerDesigns As colLayerDesigns, ByRef acolPolygonLayers As colPolygonLevels, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef alVerticalInterpolationPoint As Integer, ByRef alVerticalOrientation As Integer, ByRef abDesignAdded As Boolean, ByRef asAddedDesignName As String) As colLayerDesigns
      '*------------------------------------------------------------------------------------------------*
      '| Purpose:                                                                            History:   |
      '|  This object is used to create a new layer or based on some defaults.              3/1/01     |
      '*------------------------------------------------------------------------------------------------*
      mbOK = False
      ' Outputs are reset first so a cancel leaves them False and empty.
      abDesignAdded = False
      asAddedDesignName = ""
      mcolLayerDesigns = acolLayerDesigns
      mcolPolygonLevels = acolPolygonLayers
      mclsSiteBoundaries = aclsSiteBoundaries
      mlVerticalInterpolationPoint = alVerticalInterpolationPoint
      mlVerticalOrientation = alVerticalOrientation
      Me.FillForm(mcolLayerDesigns)

      ' Blocks until either button handler hides the form.
      Me.ShowDialog()

      If mbOK Then
         abDesignAdded = True
         asAddedDesignName = txtbxNewName.Text
      End If
      ShowForm = mcolLayerDesigns
      ' Clear the references so the form keeps none of the caller's objects between calls.
      mcolLayerDesigns = Nothing
      mfrmEditLayerDesign = Nothing
      mcolPolygonLevels = Nothing
	End Function
	
	
	Private Sub cmbFinished_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFinished.Click
      '*---------------------------------------------------------------------------------------------*
      '| Pressing Finished exits the form and lets SADA know the user input is complete              |
      '*---------------------------------------------------------------------------------------------*
      Me.Hide()
   End Sub
	
   ' ********************************************************************************************************
   ' Change history: Sep 2005 created
   '               : Sep 2005 moved code from the Edit Layering Design command button to here.
   '                          Pressing Create 
   ' *****************************************************************************************************
   Private Sub cmbOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOK.Click
      Dim i As Integer 'counter
      Dim mclsLayerDesign As clsLayerDesign  'used to create deep copy or new design

      ' Nothing is built or shown until every check passes.
      If CheckForm() = False Then Exit Sub
      'create a deep copy of the design the user wants to create 
      'based on and run the edit dialog. Add only the designs upon OK

      Dim bOK As Boolean
      ' Index 0 is the "New Layer Design" entry added by FillForm.
      If Me.cmbxBasedOn.SelectedIndex = 0 Then
         'If creating a new one based on nothing
         '   initialize the latop design, create one layer with default z values
         '   in edit form, set editable and Non PJ to true, with z range from 0 to 100
         mclsLayerDesign = New clsLayerDesign
         mclsLayerDesign.VerticalOrientation = mlVerticalOrientation  'set horizontal or vertical flag
         mclsLayerDesign.CurrentNonPJLayerDesign = True
         mclsLayerDesign.Editable = True
         mclsLayerDesign.PartiallyEditable = False
         mclsLayerDesign.HideFromList = False
         mclsLayerDesign.VerticalInterpolationOptionForAllLayers = mlVerticalInterpolationPoint

			'Create the positive volume layer object
         ' and add it to design. zmin.max passed for z range.
         '  THIS STRING IS POPULATED THE FIRST TIME THE EDIT LAYER DESIGN WINDOW GETS LOADED.
         mclsLayerDesign.Name = txtbxNewName.Text
         Dim mclsLayer As clsLayer
         mclsLayer = New clsLayer
         mclsLayer.Interpolate = True
         ' A blank design starts with one layer spanning z from 0 to 100.
         mclsLayer.ZMinimum = 0
         mclsLayer.ZMaximum = 100
         mclsLayer.PolygonLevel = New clsPolygonLevel
         mclsLayer.PolygonLevel.Name = "NewPolygon"
         mclsLayer.ZOrder = 1
         mclsLayerDesign.AddExistingLayer(mclsLayer)  'toplayer
         mclsLayerDesign.Layers.SiteBoundary = mclsSiteBoundaries
      Else   'user selected a layer design to be the new design's 'template'
         ' (use range of Z values from template layer design)
         ' clone layer design based on selection and mark it editable
         mclsLayerDesign = mcolLayerDesigns(cmbxBasedOn.Text).Clone
         mclsLayerDesign.Editable = True
         mclsLayerDesign.PartiallyEditable = False

         mclsLayerDesign.Caption = txtbxNewName.Text
         mclsLayerDesign.HideFromList = False
         mclsLayerDesign.Name = txtbxNewName.Text
      End If

      'UPGRADE_NOTE: Object mfrmEditLayerDesign may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
      mfrmEditLayerDesign = New frmEditLayerDesign
      mfrmEditLayerDesign.ShowTheForm(mclsLayerDesign, mcolPolygonLevels, False, bOK)
      If bOK Then
         mclsLayerDesign.Caption = mclsLayerDesign.Name  'the user has not had a chance to edit the caption, so make sure it is equal to the name
         ' The design is added only when the edit dialog returns OK. Otherwise it is dropped, but
         ' this dialog still closes.
         Call mcolLayerDesigns.Add(mclsLayerDesign)
         ' set an output flag so we still know that a design has been added
         mbOK = True
      End If
      Me.Hide()

   End Sub
	
	
	Private Sub frmNewLayerDesign_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
   End Sub
End Class
