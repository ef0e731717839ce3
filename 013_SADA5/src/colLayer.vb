Option Strict Off
Option Explicit On

''' <summary>
''' Layers are keyed by the text of their ZOrder, for example key "2" for ZOrder 2.
''' </summary>
Public Class colLayer
	Implements System.Collections.IEnumerable
	
	'The collection should be personalized with two general properties:
	'The vertical minimum and maximum, explicitly for the sampling layer.
	
	Private mCol As Collection
	
	'The mlCurrentLayerZOrder variable will relate the current layer index assigned to a given layer.
	
	Private mlCurrentLayerZOrder As Integer
	
	Private mlLayerBeingInterpolatedID As Integer
	
	'SADA Flag
	Private mbFixed As Boolean
	Private mclsSiteBoundary As clsDataSpatialExtent
	
	'The mlVerticalOrientation variable designates whether "high" elevation
	'translates to a large zorder - more of a bottom up coordinate system when the
	'property value is one, ADVISoR's value - and otherwise - any other value, here 0,
	'would designate a higher elevation associated with a smaller ZOrder.  The latter is
	'the top down coordinate system designated by SbFence1, RNames and the
	'V3SampleDoc sub program after these were imported into SADA.  The top row
	'or zindex of these fences represented the top surface of the data.
	Private mlVerticalOrientation As Integer
	
	Public Sub ReturnDepthVariableThresholdsAsArray(ByRef adDepthVariableThresholds() As Double)
		
		Dim lclsCurrentLayer As clsLayer
		
		' Sized Count + 1 so ZOrder can index directly. Element 0 stays 0, and every ZOrder must
		' lie in 1 to Count.
		ReDim adDepthVariableThresholds(mCol.Count)
		For	Each lclsCurrentLayer In mCol
			adDepthVariableThresholds(lclsCurrentLayer.ZOrder) = lclsCurrentLayer.DecisionThreshold
		Next lclsCurrentLayer
	End Sub
	
	Public Function LayerCollectionsAreStructurallyIdentical(ByRef acolLayersToCompareWith As colLayer) As Boolean
		
		Dim lcurrentLayer As clsLayer
		Dim lcompareToLayer As clsLayer
		Dim lCoordinateIsInSystem As Boolean
		
		LayerCollectionsAreStructurallyIdentical = False
		
		' Scalar properties are compared first, so the nested layer comparison runs only when they
		' all agree.
		If Me.NumberOfLayers <> acolLayersToCompareWith.NumberOfLayers Then
			Exit Function
		End If
		
		If Me.VerticalOrientation <> acolLayersToCompareWith.VerticalOrientation Then
			Exit Function
		End If
		
		If Me.VerticalMinimum <> acolLayersToCompareWith.VerticalMinimum Then
			Exit Function
		End If
		
		If Me.VerticalMaximum <> acolLayersToCompareWith.VerticalMaximum Then
			Exit Function
		End If
		
		'Begin check for boundary
		For	Each lcurrentLayer In Me
			lCoordinateIsInSystem = False
			For	Each lcompareToLayer In acolLayersToCompareWith
				If lcurrentLayer.LayersAreEquivalent(lcompareToLayer) Then
					lCoordinateIsInSystem = True
					Exit For
				End If
			Next lcompareToLayer
			If Not lCoordinateIsInSystem Then
				Exit Function
			End If
		Next lcurrentLayer
		'End check for boundary
		
		LayerCollectionsAreStructurallyIdentical = True
	End Function
	
	Public Function Clone() As colLayer
		Dim DuplicatecolLayer As New colLayer
		Dim clsLayer_ToAdd As clsLayer
		Dim clsLayer_ToClone As clsLayer
		' AddExistingLayer stamps each copy with the new collection's default orientation. The
		' real orientation is applied afterwards, when it is assigned to the clone.
		For	Each clsLayer_ToClone In mCol
			clsLayer_ToAdd = clsLayer_ToClone.Clone
			DuplicatecolLayer.AddExistingLayer(clsLayer_ToAdd)
		Next clsLayer_ToClone
		DuplicatecolLayer.CurrentLayerZOrder = mlCurrentLayerZOrder
		DuplicatecolLayer.LayerBeingInterpolatedID = mlLayerBeingInterpolatedID
		' SiteBoundary must not be Nothing, or this call fails.
		DuplicatecolLayer.SiteBoundary = mclsSiteBoundary.Clone
		DuplicatecolLayer.VerticalOrientation = mlVerticalOrientation
		
		Clone = DuplicatecolLayer
	End Function
	
	Public Function IsEqualInterval() As Boolean
		Dim clsCurrentLayer As clsLayer
		Dim dOriginalInterval As Double
		
		IsEqualInterval = True
		' Requires a layer keyed "1", so an empty collection raises. Thicknesses are compared
		' exactly: 1.0 and 0.9999 count as unequal.
		dOriginalInterval = Me.Item((1)).ZThickness
		
		For	Each clsCurrentLayer In Me
			If clsCurrentLayer.ZThickness <> dOriginalInterval Then
				IsEqualInterval = False
				Exit For
			End If
		Next clsCurrentLayer
	End Function
	
	
	Public Sub AddExistingLayer(ByRef aclsLayer As clsLayer)
		' The layer takes this collection's orientation. Two layers with the same ZOrder raise an
		' error on Add.
		aclsLayer.VerticalOrientation = mlVerticalOrientation
		mCol.Add(aclsLayer, CStr(aclsLayer.ZOrder))
	End Sub
	
	
	Public Function Create(ByRef adZMinimum() As Double, ByRef adZMaximum() As Double, ByRef aclsPolygonLayers() As clsPolygonLevel, ByRef abInterpolate() As Boolean, ByRef alVerticalOrientation As Integer) As clsLayer
		'The default behavior for this procedure is to set the VerticalOrientation variable to one (ADVISoR type
		'coordinate system), anything else implies a top down coordinate system designated by SbFence1, RNames and the
		'V3SampleDoc sub program after these were imported into SADA.  That is, data that fell within the depth intervals
		'of [adZMinimum(1), adZMaximum(1)], would be assigned a grid order of 1.  In ADVISoR, data that fell within the
		'same interval of [adZMinimum(1), adZMaximum(1)], would be assigned a grid order of n, where n designated the
		'total number of sampling intervals.
		
		Dim LayerIndex As Integer
		Dim nLayers As Integer
		Dim lclsLayer As clsLayer
		
		'Added to handle top down or bottom up coordinate system.  (4/30/2001)
		Dim lclsSADAConstants As New clsSADAConstants
		
		'I have to reset the entire collection when I generate layers.
		mCol = New Collection
		
		' The arrays are read from index 1, and index 0 is ignored. Every array must reach
		' UBound(adZMinimum).
		nLayers = UBound(adZMinimum)
		For LayerIndex = 1 To nLayers
			lclsLayer = New clsLayer
			
			lclsLayer.ZOrder = LayerIndex
			lclsLayer.ZMaximum = adZMaximum(LayerIndex)
			lclsLayer.ZMinimum = adZMinimum(LayerIndex)
			If aclsPolygonLayers(LayerIndex) Is Nothing = False Then
				lclsLayer.PolygonLevel = aclsPolygonLayers(LayerIndex)
			End If
			' Orientation 2 reverses the order: with 3 layers, index 1 gets ZOrder 3. Any other
			' value keeps ZOrder equal to the index. The key is always the ZOrder, not the index.
			If alVerticalOrientation = lclsSADAConstants.TopIsUp Then
				lclsLayer.ZOrder = LayerIndex
			End If
			If alVerticalOrientation = lclsSADAConstants.TopIsDown Then
				lclsLayer.ZOrder = nLayers - LayerIndex + 1
			End If
			lclsLayer.Interpolate = abInterpolate(LayerIndex)
			mCol.Add(lclsLayer, CStr(lclsLayer.ZOrder))
		Next LayerIndex
		lclsSADAConstants = Nothing
	End Function
	
	Public ReadOnly Property CurrentLayer() As clsLayer
		Get 
			' Raises an error when no layer is keyed by the current z-order, which defaults to 1.
			CurrentLayer = mCol.Item(CStr(mlCurrentLayerZOrder))
		End Get
	End Property
	
	Public Property CurrentLayerZOrder() As Integer
		Get 
			'When this layer changes, you need to convolute the data to produce hit or miss flags.
			CurrentLayerZOrder = mlCurrentLayerZOrder
		End Get
		Set(ByVal Value As Integer)
			mlCurrentLayerZOrder = Value
		End Set
	End Property
	
	Default Public ReadOnly Property Item(ByVal vntIndexKey As String) As clsLayer
		Get 
			Item = mCol.Item(vntIndexKey)
		End Get
	End Property
	
	Public ReadOnly Property Layer(ByVal alPosition As Integer) As clsLayer
		Get 
			' The layer at position alPosition (1 to Count), in the order the layers were added.
			Layer = mCol.Item(alPosition)
		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get 
			Count = mCol.Count
		End Get
	End Property
	
	Public ReadOnly Property LayerBeingInterpolated() As clsLayer
		Get 
			LayerBeingInterpolated = mCol.Item(CStr(mlLayerBeingInterpolatedID))
		End Get
	End Property
	
	Public Property LayerBeingInterpolatedID() As Integer
		Get 
			LayerBeingInterpolatedID = mlLayerBeingInterpolatedID
		End Get
		Set(ByVal Value As Integer)
			mlLayerBeingInterpolatedID = Value
		End Set
	End Property
	
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		GetEnumerator = mCol.GetEnumerator
	End Function
	
	Public ReadOnly Property NumberOfLayers() As Integer
		Get 
			NumberOfLayers = mCol.Count
		End Get
	End Property
	
	Public Property SiteBoundary() As clsDataSpatialExtent
		Get 
			SiteBoundary = mclsSiteBoundary
		End Get
		Set(ByVal Value As clsDataSpatialExtent)
			mclsSiteBoundary = Value
		End Set
	End Property
	
	Public ReadOnly Property VerticalMaximum() As Double
		Get 
			Dim lclsLayer As clsLayer
			Dim ldMaximum As Double
			
			' Sentinel start value: an empty collection returns -1E20 here and 1E20 from
			' VerticalMinimum.
			VerticalMaximum = -1.0E+20
			For	Each lclsLayer In mCol
				ldMaximum = lclsLayer.ZMaximum
				VerticalMaximum = Max(VerticalMaximum, ldMaximum)
			Next lclsLayer
		End Get
	End Property
	
	Public ReadOnly Property VerticalMinimum() As Double
		Get 
			Dim lclsLayer As clsLayer
			Dim ldMinimum As Double
			
			VerticalMinimum = 1.0E+20
			For	Each lclsLayer In mCol
				ldMinimum = lclsLayer.ZMinimum
				VerticalMinimum = Min(VerticalMinimum, ldMinimum)
			Next lclsLayer
		End Get
	End Property
	
	Public Property VerticalOrientation() As Integer
		Get 
			'The default value is one, but setting the value will reset the orientation for all of the layers.
			VerticalOrientation = mlVerticalOrientation
		End Get
		Set(ByVal Value As Integer)
			Dim lclsLayer As clsLayer
			
			' Setting this pushes the value to every existing layer.
			mlVerticalOrientation = Value
			For	Each lclsLayer In mCol
				lclsLayer.VerticalOrientation = Value
			Next lclsLayer
		End Set
	End Property
	
	
	Public Function InsideSiteBoundary(ByRef adEasting As Double, ByRef adNorthing As Double) As Boolean
		
		InsideSiteBoundary = False
		' All four edges count as inside.
		If adEasting >= mclsSiteBoundary.EastingMinimum And adEasting <= mclsSiteBoundary.EastingMaximum Then
			If adNorthing >= mclsSiteBoundary.NorthingMinimum And adNorthing <= mclsSiteBoundary.NorthingMaximum Then
				InsideSiteBoundary = True
			End If
		End If
		
	End Function
	
	Public Function LayerWherePointIsFound(ByRef adZValue As Double) As clsLayer
		Dim lclsLayer As clsLayer
		LayerWherePointIsFound = Nothing
		' The loop does not stop at the first match. Where layers share a boundary, the last
		' matching layer wins. Nothing is returned if no layer matches.
		For	Each lclsLayer In mCol
			If lclsLayer.PointIsInTheLayer(adZValue) Then
				LayerWherePointIsFound = lclsLayer
			End If
		Next lclsLayer
	End Function
	
	Public Sub New()
		MyBase.New()
		Dim lclsSADAConstants As New clsSADAConstants
		mCol = New Collection
		mclsSiteBoundary = New clsDataSpatialExtent
		' Defaults: current layer 1 and bottom-up orientation 1.
		mlCurrentLayerZOrder = 1
		mlVerticalOrientation = lclsSADAConstants.TopIsUp
		lclsSADAConstants = Nothing
	End Sub
End Class
