' Shared routines for editing polygon levels. They delete a polygon level from every layer design
' that uses it after a yes/no prompt, fill combo and list boxes with space definition and polygon
' names, and open the polygon metadata form. The module keeps no state of its own; each routine
' works only on the collections and controls passed in and reaches the layer on screen through
' colLayer.CurrentLayer. The two polygon-name fillers build 1-based name arrays, pass them through
' modGeneral.SimpleAlphabetizeRoutine and then copy the result into the control.
Option Strict Off
Option Explicit On 
Imports Microsoft.VisualBasic.Compatibility
Module modSharedPolygonFunctions

    ''' <summary>
    ''' Deletion is a two-pass process. The first pass lists the layer designs that reference the
    ''' level by name. After the user confirms, the second pass clears the reference in those
    ''' designs and the current layer, then removes the level from acolPolygonLevels. abCanceled
    ''' reports whether the user declined.
    ''' </summary>
    Public Sub DeleteAPolygonLevel(ByRef acolPolygonLevels As colPolygonLevels, _
            ByRef asNameOfLevelToDelete As String, ByRef acolLayerDesigns As colLayerDesigns, _
            ByRef acolCurrentLayers As colLayer, _
            ByRef abCanceled As Boolean)

        Dim response As MsgBoxResult
        Dim clsLayerDesign As clsLayerDesign
        Dim clsLayer As clsLayer
        Dim sThis As String
        Dim iCount As Integer
        Dim sOut As String
        Dim Layers() As String
        Dim bSkip As Boolean
        Dim JJ As Integer
        abCanceled = False


        'Next delete it from all Layer designs that use it
        iCount = 0
        ' Each design is added to Layers at most once. A design whose only match is the current
        ' layer itself is not listed.
        For Each clsLayerDesign In acolLayerDesigns
            bSkip = False
            For Each clsLayer In clsLayerDesign.Layers
                If Not bSkip Then
                    If Not clsLayer.PolygonLevel Is Nothing Then
                        If clsLayer.PolygonLevel.Name = asNameOfLevelToDelete Then
                            'got one
                            If clsLayer Is acolCurrentLayers.CurrentLayer Then
                            Else  'dont remove it in the current layer
                                iCount = iCount + 1
                                ' Layers is 1-based and index 0 is never used, so after three hits
                                ' it holds Layers(1) to Layers(3).
                                ReDim Preserve Layers(iCount)
                                Layers(iCount) = clsLayerDesign.Name
                                bSkip = True
                            End If
                        End If
                    End If
                End If
            Next
        Next
        'if this level is not in any layer design
        '  we will only ask to delete it once
        '  if it is in a layer design we will ask for every one
        '  that uses it
        If iCount > 0 Then
            ' we will ask the user if they want to remove it from each one
            'NOTE: ALSO REMOVE IT FROM THE LAYER THE USER IS LOOKING AT
            '      WITHOUT ASKING

            sThis = Layers(1)
            ' Builds a readable list of names. For the designs A, B and C the loop adds ", B" and
            ' the last step adds " and C", giving "A, B and C".
            If iCount = 2 Then
                sThis = sThis & " and " & Layers(2)
            ElseIf iCount > 2 Then
                For JJ = 2 To iCount - 1
                    sThis = sThis & ", " & Layers(JJ)
                Next JJ
                sThis = sThis & " and " & Layers(iCount)
            End If
            'the level is being deleted from one or more layer designs.
            response = MsgBox("This polygon level is used by the " & sThis & " layer designs. " & _
                   "If you only want to remove it from the layer you are looking at now, " &
                   "select (None) from the polygon layer list. " &
                   "If you want to proceed with the delete then the polygon layer will be " &
                   "permanently deleted from all layers. Do you wish to proceed?", vbYesNo)
            If response = vbYes Then
                ' Every matching layer in each listed design is cleared. This includes the current
                ' layer when it belongs to one of them, because the skip rule only applied to
                ' listing.
                For JJ = 1 To iCount
                    For Each clsLayerDesign In acolLayerDesigns
                        If clsLayerDesign.Name = Layers(JJ) Then
                            'this one
                            For Each clsLayer In clsLayerDesign.Layers
                                If Not clsLayer.PolygonLevel Is Nothing Then
                                    If clsLayer.PolygonLevel.Name = asNameOfLevelToDelete Then
                                        clsLayer.PolygonLevel = Nothing
                                    End If
                                End If
                            Next
                        End If
                    Next
                Next JJ
                'the layer the user is looking at is cleared as well
                If Not acolCurrentLayers.CurrentLayer.PolygonLevel Is Nothing Then
                    ' The level is compared by name before clearing, so a current layer that shows
                    ' a different level keeps it.
                    If acolCurrentLayers.CurrentLayer.PolygonLevel.Name = asNameOfLevelToDelete Then
                        acolCurrentLayers.CurrentLayer.PolygonLevel = Nothing
                    End If
                End If
                'now remove it from the collection
                acolPolygonLevels.Remove(asNameOfLevelToDelete)
            Else
                abCanceled = True
            End If
        Else
            ' we only need to ask once
            response = MsgBox("If you only want to remove it from the layer you are looking at now, " & _
                     "select (None) from the polygon layer list. " & _
                     "If you want to proceed with the delete then the polygon layer will be " & _
                     "permanently deleted. Do you wish to proceed?", vbYesNo)
            If response = vbYes Then
                abCanceled = False
                'remove from the collection
                acolCurrentLayers.CurrentLayer.PolygonLevel = Nothing
                ' The collection is keyed by the level name, so removal uses the same string that
                ' the layers were matched on.
                acolPolygonLevels.Remove(asNameOfLevelToDelete)
            Else
                abCanceled = True
            End If
        End If


    End Sub

    Public Sub PasteThePolygon()

    End Sub
    ''' <summary>
    ''' Item 0 is always "(none)". Counting starts at 1, so each definition's combo index equals its
    ''' position in the enumeration.
    ''' </summary>
    Public Sub FillInSpaceDefinitionsComboBox(ByRef acolSpaceDefinitions As Object, ByRef asCurrentDefinitionName As String, ByRef acmbSpaceDefinitions As System.Windows.Forms.ComboBox)
        Dim iCount As Integer
        Dim clsSpaceDefinition As clsSpaceDefinition
        Dim iIndex As Integer
        acmbSpaceDefinitions.Items.Clear()
        acmbSpaceDefinitions.Items.Add("(none)")
        iCount = 1
        For Each clsSpaceDefinition In acolSpaceDefinitions
            acmbSpaceDefinitions.Items.Add(clsSpaceDefinition.Name)
            If clsSpaceDefinition.Name = asCurrentDefinitionName Then
                ' With duplicate names the last match wins. If nothing matches, iIndex stays 0 and
                ' "(none)" is selected. For example, definitions X and Y with current name Y give
                ' the items (none), X, Y and SelectedIndex 2.
                iIndex = iCount
            End If
            iCount = iCount + 1
        Next
        acmbSpaceDefinitions.SelectedIndex = iIndex
    End Sub
    Public Sub FillPolygonsOnThisLayerBox(ByRef aclsPolygonLevel As clsPolygonLevel, ByRef aListBox As System.Windows.Forms.ListBox)
        Dim iCount As Integer
        Dim clsPolygonStructure As clsPolygonStructure
        Dim JJ As Integer
        Dim iTot As Integer
        Dim sIN() As String
        Dim sOUT() As String
        aListBox.Items.Clear()
        ' A missing level or an empty polygon collection leaves the list box cleared and empty.
        If aclsPolygonLevel Is Nothing Then Exit Sub
        iTot = aclsPolygonLevel.CollectionOfPolygonsAtThisLevel.Count
        If iTot <= 0 Then
            Exit Sub
        End If
        ' The arrays are sized Count so that slots 1 to Count exist. Slot 0 is left unused,
        ' matching the 1-based fill below.
        ReDim sOUT(aclsPolygonLevel.CollectionOfPolygonsAtThisLevel.Count)
        ReDim sIN(aclsPolygonLevel.CollectionOfPolygonsAtThisLevel.Count)

        iCount = 0
        For Each clsPolygonStructure In aclsPolygonLevel.CollectionOfPolygonsAtThisLevel
            iCount = iCount + 1
            sOUT(iCount) = clsPolygonStructure.Name
        Next clsPolygonStructure
        ' sOUT carries the names in collection order. The list box is then filled from sIN, slots
        ' 1 to iCount.
        modGeneral.SimpleAlphabetizeRoutine(gclsDataQueryTools.SADAFile, sOUT, sIN)
        For JJ = 1 To iCount
            aListBox.Items.Add(sIN(JJ))
        Next JJ


    End Sub
    Public Sub FillPolygonsOnThisLayerDropDown(ByRef aclsPolygonLevel As clsPolygonLevel, ByRef aCombo As System.Windows.Forms.ComboBox)
        Dim iCount As Integer
        Dim clsPolygonStructure As clsPolygonStructure
        Dim sIN() As String
        Dim sOUT() As String
        Dim JJ As Integer
        Dim iTot As Integer
        aCombo.Items.Clear()
        If aclsPolygonLevel Is Nothing Then Exit Sub
        iTot = aclsPolygonLevel.CollectionOfPolygonsAtThisLevel.Count
        If iTot <= 0 Then
            Exit Sub
        End If
        iCount = 0
        ' The polygons are counted by enumeration rather than by Count. That same count then sizes
        ' the arrays and bounds the fill loop.
        For Each clsPolygonStructure In aclsPolygonLevel.CollectionOfPolygonsAtThisLevel
            iCount = iCount + 1
        Next clsPolygonStructure

        ReDim sOUT(iCount)
        ReDim sIN(iCount)
        iCount = 0
        For Each clsPolygonStructure In aclsPolygonLevel.CollectionOfPolygonsAtThisLevel
            iCount = iCount + 1
            sOUT(iCount) = clsPolygonStructure.Name
        Next clsPolygonStructure
        modGeneral.SimpleAlphabetizeRoutine(gclsDataQueryTools.SADAFile, sOUT, sIN)
        For JJ = 1 To iCount
            aCombo.Items.Add(sIN(JJ))
        Next JJ
    End Sub
    Public Sub ShowPolygonMetaData(ByRef acolCurrentLayers As colLayer, ByRef asPolygonName As String)

        Dim frmFrmPolygonStructureData As frmPolygonStructureData
        frmFrmPolygonStructureData = New frmPolygonStructureData
        With frmFrmPolygonStructureData
            ' The form is given the current layer's polygon level, so CurrentLayer and its
            ' PolygonLevel must be set before this call.
            .ShowTheForm(acolCurrentLayers.CurrentLayer.PolygonLevel, asPolygonName)
        End With
        frmFrmPolygonStructureData = Nothing
    End Sub

    Public Sub UseSpaceDefinitionEditor(ByRef acolSpaceDefinitions As colSpaceDefinitions, ByRef acmbSpaceDefinitions As System.Windows.Forms.ComboBox)

    End Sub
End Module
