' Collects grid blocks into one region. addBlock marks a block in the caller's 3-D block array
' with this region's ID, adds that block's volume to a running total, and appends the block's i,
' j, k indexes to a list. Set the ID before adding blocks, because m_ID starts at 0 and each block
' is stamped at the moment it is added.
Option Strict Off
Option Explicit On
Public Class clsRegion
	
	Private m_level As Integer
	Private m_ID As Integer
	Private m_Volume As Double
	Private m_StoreIndicesOfBlocks As Boolean
	Private indicesOfBlocks() As blockindex
	
	Public ReadOnly Property getBlockIndices() As blockindex()
		Get
			' Returns the internal array itself. Its slot 0 is never filled, so the entries added
			' by addBlock start at index 1.
			getBlockIndices = indicesOfBlocks
		End Get
	End Property
	
	Public ReadOnly Property volume() As Double
		Get
			volume = m_Volume
		End Get
	End Property
	
	Public Sub New(ByVal storeIndicesOfBlocks As Boolean, ByVal level As Integer)
		MyBase.New()
		m_storeIndicesOfBlocks = storeIndicesOfBlocks
		m_level = level
		ReDim indicesOfBlocks(0)
	End Sub
	
	Public Property storeIndicesOfBlocks() As Boolean
		Get
			storeIndicesOfBlocks = m_StoreIndicesOfBlocks
		End Get
		Set(ByVal Value As Boolean)
			m_storeIndicesOfBlocks = Value
		End Set
	End Property
	
	Public Sub addBlock(ByVal i As Integer, ByVal j As Integer, ByVal k As Integer, ByRef theBlocks(,,) As block, ByRef gridParms As gridParms)
		
		Dim deltaV As Double
		Dim n, indexmax, indexvect As Integer
		Dim ii, jj, kk As Integer
		
		ii = i
		jj = j
		kk = k
		theBlocks(ii, jj, kk).regionID = m_ID
		' Volume is xSize × ySize × zValues(k), so 10 × 10 × 2 adds 200. Adding the same block
		' twice counts it twice, both here and in the index list.
		deltaV = gridParms.xSize * gridParms.ySize * gridParms.zValues(k)
		m_Volume = m_Volume + deltaV
		
		indexmax = UBound(indicesOfBlocks)
		ReDim Preserve indicesOfBlocks(indexmax + 1)
		indexvect = indexmax + 1
		indicesOfBlocks(indexvect).i = i
		indicesOfBlocks(indexvect).j = j
		indicesOfBlocks(indexvect).k = k
		
	End Sub
	
	''' <summary>
	''' ID is typed Object but stored in an Integer field, so the value is converted on assignment,
	''' and a non-numeric value throws.
	''' </summary>
	Public Property ID() As Object
		Get
			ID = m_ID
		End Get
		Set(ByVal Value As Object)
			m_ID = Value
		End Set
	End Property
	
	Public Property Level() As Integer
		Get
			Level = m_level
		End Get
		Set(ByVal Value As Integer)
			m_level = Value
		End Set
	End Property
	
	Public Sub New()
		MyBase.New()
		ReDim indicesOfBlocks(0)
	End Sub
End Class
