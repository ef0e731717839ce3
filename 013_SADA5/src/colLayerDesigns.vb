Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Public Class colLayerDesigns
	Implements System.Collections.IEnumerable
	
	Private mCol As Collection
	
	'Each collection of layers goes by a specific name, which is stored within the clsLayerDesign object.
	'For example, the clsLayerDesign object may contain a collection of clsLayer objects which designate 1, 2, and 3 clsLayer objects.
	'In this specific example, the clsLayerDesign object would have a unique name associated with the layer design.
	'The msCurrentLayerDesignName variable is the name of the layer design that is currently being
	'used by the application.  So, if dialog frmDefineVerticalDataSegments happened to be designating
	'vertical data layers, which at most - might be represented by a clsLayerDesign object (named all layers)
	'that has a clsLayerDesigns.LayerConstants.AllLayerName, this variable would have a value of clsLayerDesigns.AllLayerName.
	Private msLastViewableLayerDesignName As String
	Private msCurrentLayerDesignName As String
	Private mlVerticalInterpolationOptionForAllLayerDesigns As Integer
	Private msLastViewableLayerDesign As String
	Private mclsSADAConstants As New clsSADAConstants
	
	Private mclsCurrentLayerDesign As clsLayerDesign
	
	Public Sub UpdateTheEntireDataLayer(ByRef adNewDataSetVerticalMin As Double, ByRef adNewDataSetVerticalMax As Double)
		
		Dim UnsharedLayerDesign As clsLayerDesign
		
		' Only layer 1 of the all-layers design is widened. That design must be stored under
		' AllLayerName, or the lookup raises.
		UnsharedLayerDesign = mCol.Item(mclsSADAConstants.LayerConstants.AllLayerName)
		' The range only grows. Layer 0 to 10 with new data 2 to 12 becomes 0 to 12.
		UnsharedLayerDesign.Layers.Item(1).ZMinimum = Math.Min(UnsharedLayerDesign.Layers.Item(1).ZMinimum, adNewDataSetVerticalMin)
		UnsharedLayerDesign.Layers.Item(1).ZMaximum = Math.Max(UnsharedLayerDesign.Layers.Item(1).ZMaximum, adNewDataSetVerticalMax)
		' When the new data set's maximum is the top, the top is padded by 5% of the span: 0 to 12
		' becomes 0 to 12.6. A later call with the same maximum does not pad again, since 12.6 no
		' longer equals 12.
		If UnsharedLayerDesign.Layers.Item(1).ZMaximum = adNewDataSetVerticalMax Then
			UnsharedLayerDesign.Layers.Item(1).ZMaximum = UnsharedLayerDesign.Layers.Item(1).ZMaximum + 0.05 * (UnsharedLayerDesign.Layers.Item(1).ZMaximum - UnsharedLayerDesign.Layers.Item(1).ZMinimum)
		End If
	End Sub
	
	Public Sub CloneExistingLayerDesignThenLockTheNewLayerDesignAndAddItToThisCollection(ByRef asExistingLayerDesignName As String, ByRef asNewLockedLayerDesignName As String, ByVal asCaptionComment As String)
		
		Dim lockedLayerDesign As clsLayerDesign
		
		' The existing name must be a key, or this raises. A new name already in use raises on Add
		' after the copy has been made.
		lockedLayerDesign = CType(mCol.Item(asExistingLayerDesignName).Clone, clsLayerDesign)
		
		lockedLayerDesign.Name = asNewLockedLayerDesignName
		' The locked copy is only partially editable and hidden from the list.
		lockedLayerDesign.Editable = False
		lockedLayerDesign.PartiallyEditable = True
		lockedLayerDesign.Caption = asCaptionComment
		lockedLayerDesign.HideFromList = True
		
		mCol.Add(lockedLayerDesign, asNewLockedLayerDesignName)
	End Sub
	
	Public ReadOnly Property CurrentLayerDesign() As clsLayerDesign
		Get
			CurrentLayerDesign = Nothing
			' An empty name gives Nothing. A name no longer in the collection raises an error.
			If msCurrentLayerDesignName <> "" Then
				CurrentLayerDesign = mCol.Item(msCurrentLayerDesignName)
			End If
		End Get
	End Property
	
	Public Property LastViewableLayerDesignName() As String
		Get 
			LastViewableLayerDesignName = msLastViewableLayerDesignName
		End Get
		Set(ByVal Value As String)
			msLastViewableLayerDesignName = Value
		End Set
	End Property
	
	Public Property VerticalInterpolationOptionForAllLayerDesigns() As Integer
		Get 
			VerticalInterpolationOptionForAllLayerDesigns = mlVerticalInterpolationOptionForAllLayerDesigns
		End Get
		Set(ByVal Value As Integer)
			
			'When mlVerticalInterpolationOptionForAllLayerDesigns is being set to a user-defined value, we want to propagate this
			'value to all layer designs.
			Dim thisLayerDesign As clsLayerDesign
			
			'Loop through every layer design and set each layer design's VerticalInterpolationOptionForAllLayers
			'property to the value user just set.
			For Each thisLayerDesign In mCol
				' Only designs present now receive the value. Designs added later are not updated
				' by this setter.
				thisLayerDesign.VerticalInterpolationOptionForAllLayers = Value
			Next thisLayerDesign
			
			mlVerticalInterpolationOptionForAllLayerDesigns = Value
		End Set
	End Property
	
	Public Property CurrentLayerDesignName() As String
		Get 
			CurrentLayerDesignName = msCurrentLayerDesignName
		End Get
		Set(ByVal Value As String)
			msCurrentLayerDesignName = Value
		End Set
	End Property
	
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsLayerDesign
		Get 
			Item = mCol.Item(vntIndexKey)
		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get 
			Count = mCol.Count
		End Get
	End Property
	
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		GetEnumerator = mCol.GetEnumerator
	End Function
	
	Public Function Add(ByRef aclsLayerDesign As clsLayerDesign) As clsLayerDesign
		mCol.Add(aclsLayerDesign, aclsLayerDesign.Name)
		Add = aclsLayerDesign
	End Function
	
	Public Sub Remove(ByRef vntIndexKey As String)
		'used when removing an element from the collection
		'vntIndexKey contains either the Index or Key, which is why
		'it is declared as a Variant
		'Syntax: x.Remove(xyz)
		
		mCol.Remove(vntIndexKey)
		' Removing the current design makes the all-layers design name current.
		If vntIndexKey = msCurrentLayerDesignName Then
			msCurrentLayerDesignName = mclsSADAConstants.LayerConstants.AllLayerName
		End If
	End Sub
	
	
	Public Sub New()
		MyBase.New()
		Dim clsSADAConstants As New clsSADAConstants
		mCol = New Collection
		' New collections start with vertical interpolation option 1.
		mlVerticalInterpolationOptionForAllLayerDesigns = 1
		clsSADAConstants = Nothing
	End Sub
	
	Public Function LayerDesignNameAlreadyExists(ByRef asCandidateLayerDesignName As String) As Boolean
		Dim lclsLayerDesign As clsLayerDesign
		LayerDesignNameAlreadyExists = False
		' This comparison ignores case, as Collection keys do. A name differing only in
		' case returns True here, since Add would raise for it.
		For	Each lclsLayerDesign In mCol
			If String.Compare(lclsLayerDesign.Name, asCandidateLayerDesignName, True) = 0 Then
				LayerDesignNameAlreadyExists = True
				Exit For
			End If
		Next lclsLayerDesign
	End Function
End Class
