' Holds one geometric record: a shape type, eight bounds, points, parts with their types, and
' optional Z and M values per point. The indexed properties share one rule. Each array keeps a
' spare top slot, and getters read only indexes below UBound. Other indexes return a fallback
' (-1E+20, MissingParameterValue or a new clsPoint). Setters grow the array to index + 1 when the
' index reaches UBound. PointNum and PartNum are plain counters, and only SetClass resizes arrays
' from them.
Option Strict Off
Option Explicit On
Public Class clsRecord
	
	Private mlShapeType As Integer
	
	Private mdBounds() As Double
	
	Private mlPointNum As Integer
	Private mclsPoints() As clsPoint
	
	Private mlPartNum As Integer
	Private mlParts() As Integer
	Private mlPartTypes() As Integer
	
	Private mdZArray() As Double
	Private mdMArray() As Double
	
	''' <summary>
	''' Copies another record into this one. Existing points and parts are discarded and rebuilt,
	''' and each point becomes a new clsPoint holding only the source's X and Y.
	''' </summary>
	Public Sub SetClass(ByRef aclsNew As clsRecord)
		
		
		Dim llCounter As Integer
		
		mlShapeType = aclsNew.ShapeType
		
		
		' Bounds always uses entries 0 to 7, so this loop has a fixed length rather than following
		' any count.
		For llCounter = 0 To 7
			mdBounds(llCounter) = aclsNew.Bounds(llCounter)
		Next llCounter
		
		
		mlPointNum = aclsNew.PointNum
		' Sizes the point array to 0..PointNum, which leaves the top slot as the spare that the
		' getters never return.
		RedimPointArray(mlPointNum)
		For llCounter = 0 To mlPointNum - 1
			mclsPoints(llCounter) = New clsPoint
			mclsPoints(llCounter).X = aclsNew.Points(llCounter).X
			mclsPoints(llCounter).Y = aclsNew.Points(llCounter).Y
			' Z values are copied only for shape types 11, 13, 15, 18 and 31, and M values only for
			' 21, 23, 25, 28 and 31. For any other type, this record keeps its current Z and M arrays.
			If mlShapeType = 11 Or mlShapeType = 13 Or mlShapeType = 15 Or mlShapeType = 18 Or mlShapeType = 31 Then ZArray(llCounter) = aclsNew.ZArray(llCounter)
			If mlShapeType = 21 Or mlShapeType = 23 Or mlShapeType = 25 Or mlShapeType = 28 Or mlShapeType = 31 Then MArray(llCounter) = aclsNew.MArray(llCounter)
		Next llCounter
		
		'*************
		
		mlPartNum = aclsNew.PartNum
		' Sizing to PartNum gives slots 0..PartNum, one spare above the copied parts. This matches
		' the getter rule that only indexes below UBound are read.
		ReDim mlParts(mlPartNum)
		ReDim mlPartTypes(mlPartNum)
		
		For llCounter = 0 To mlPartNum - 1
			
			mlParts(llCounter) = aclsNew.Parts(llCounter)
			mlPartTypes(llCounter) = aclsNew.PartTypes(llCounter)
			
		Next llCounter
		
	End Sub
	Public Sub RedimPointArray(ByRef alBound As Integer)
		
		Dim llCounter As Integer
		
		' Slots 0 to alBound - 1 get fresh points, while slot alBound stays Nothing. The Points
		' getter never hands that slot out, because it returns a new point for that index.
		ReDim mclsPoints(alBound)
		For llCounter = 0 To alBound - 1
			mclsPoints(llCounter) = New clsPoint
		Next llCounter
		
	End Sub
	''' <summary>
	''' Unlike RedimPointArray, this discards the parts without refilling them and leaves PartTypes
	''' at its current size.
	''' </summary>
	Public Sub RedimPartArray(ByRef alBound As Integer)
		
		ReDim mlParts(alBound)
		
	End Sub
	
	
	''' <summary>
	''' This is the default property, so record(i) reads or writes a Z value. With the starting
	''' two-slot array, index 0 is stored, reading index 1 gives -1E+20, and writing index 1 grows
	''' the array to 0..2.
	''' </summary>
	Default Public Property ZArray(ByVal alIndex As Integer) As Double
		Get
			
			If alIndex < UBound(mdZArray) Then
				ZArray = mdZArray(alIndex)
			Else
				ZArray = -1.0E+20
			End If
			
		End Get
		Set(ByVal Value As Double)
			
			If alIndex >= UBound(mdZArray) Then
				ReDim Preserve mdZArray(alIndex + 1)
			End If
			mdZArray(alIndex) = Value
			
		End Set
	End Property
	
	Public Property MArray(ByVal alIndex As Integer) As Double
		Get
			
			If alIndex < UBound(mdMArray) Then
				MArray = mdMArray(alIndex)
			Else
				MArray = -1.0E+20
			End If
			
		End Get
		Set(ByVal Value As Double)
			
			' Uses the same growth rule as ZArray. Writing index 5 into a 0..1 array gives 0..6,
			' and the new entries in between hold 0.
			If alIndex >= UBound(mdMArray) Then ReDim Preserve mdMArray(alIndex + 1)
			mdMArray(alIndex) = Value
			
		End Set
	End Property
	
	Public Property PartTypes(ByVal alIndex As Integer) As Integer
		Get
			
			Dim lclsSADAConstants As New clsSADAConstants
			
			If alIndex < UBound(mlPartTypes) Then
				PartTypes = mlPartTypes(alIndex)
			Else
				' A read past the stored parts returns the constants' MissingParameterValue
				' instead of raising an error.
				PartTypes = lclsSADAConstants.MissingParameterValue
			End If
			
			lclsSADAConstants = Nothing
			
		End Get
		Set(ByVal Value As Integer)
			
			If alIndex >= UBound(mlPartTypes) Then ReDim Preserve mlPartTypes(alIndex + 1)
			mlPartTypes(alIndex) = Value
			
		End Set
	End Property
	
	Public Property Parts(ByVal alIndex As Integer) As Integer
		Get
			
			Dim lclsSADAConstants As New clsSADAConstants
			If alIndex < UBound(mlParts) Then
				Parts = mlParts(alIndex)
			Else
				Parts = lclsSADAConstants.MissingParameterValue
			End If
			
			lclsSADAConstants = Nothing
			
		End Get
		Set(ByVal Value As Integer)
			
			Dim llUpperBound As Integer
			If alIndex >= UBound(mlParts) Then ReDim Preserve mlParts(alIndex + 1)
			mlParts(alIndex) = Value
			
			
		End Set
	End Property
	
	Public Property Bounds(ByVal alIndex As Integer) As Double
		Get
			
			' The array is sized 0..8 but only 0 to 7 are used. Any index of 8 or more reads
			' -1E+20, and writes to it are ignored.
			If alIndex < 8 Then Bounds = mdBounds(alIndex) Else Bounds = -1.0E+20
			
		End Get
		Set(ByVal Value As Double)
			
			If alIndex < 8 Then mdBounds(alIndex) = Value
			
		End Set
	End Property
	
	Public Property Points(ByVal alIndex As Integer) As clsPoint
		Get
			
			' An index at or beyond UBound returns a new point that is not stored, so changes made
			' to it are lost.
			If alIndex < UBound(mclsPoints) Then
				Points = mclsPoints(alIndex)
			Else
				Points = New clsPoint
			End If
			
		End Get
		Set(ByVal Value As clsPoint)
			
			' Both branches copy the value's data into the slot through clsPoint.SetClass, so the
			' passed object itself is never kept.
			If IsReference(Value) And Not TypeOf CObj(Value) Is String Then
				If alIndex >= UBound(mclsPoints) Then
					ReDim Preserve mclsPoints(alIndex + 1)
					mclsPoints(alIndex) = New clsPoint
				End If
				mclsPoints(alIndex).SetClass(Value)
				
			Else
				If alIndex >= UBound(mclsPoints) Then
					ReDim Preserve mclsPoints(alIndex + 1)
					mclsPoints(alIndex) = New clsPoint
				End If
				mclsPoints(alIndex).SetClass(Value)
				
			End If
			
		End Set
	End Property
	
	Public Property PointNum() As Integer
		Get
			PointNum = mlPointNum
		End Get
		Set(ByVal Value As Integer)
			mlPointNum = Value
		End Set
	End Property
	
	Public Property PartNum() As Integer
		Get
			PartNum = mlPartNum
		End Get
		Set(ByVal Value As Integer)
			mlPartNum = Value
		End Set
	End Property
	
	Public Property ShapeType() As Integer
		Get
			ShapeType = mlShapeType
		End Get
		Set(ByVal Value As Integer)
			mlShapeType = Value
		End Set
	End Property
	
	Private Sub Class_Initialize_Renamed()
		
		' Each array starts with two slots, so only index 0 can be read before a setter grows it.
		ReDim mclsPoints(1)
		mclsPoints(0) = New clsPoint
		ReDim mlParts(1)
		ReDim mlPartTypes(1)
		ReDim mdMArray(1)
		ReDim mdZArray(1)
	End Sub
	Public Sub New()
		MyBase.New()
		' mdBounds is created here, before Class_Initialize_Renamed runs, because that routine
		' does not touch it.
		ReDim mdBounds(8)
		Class_Initialize_Renamed()
	End Sub
End Class
