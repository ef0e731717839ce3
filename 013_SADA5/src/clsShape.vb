''' <summary>
''' Holds a shapefile's header fields (bounding box, file length, version and shape type), a display
''' color and a growable array of clsRecord. Reading Records never fails, since an index past the
''' filled slots returns a fresh record. Writing Records grows the array until the index fits, then
''' hands the value to that slot's record.
''' </summary>
Public Class clsShape
	
	''' <summary>
	''' The array has nine slots (0 to 8), but Bounds reaches only 0 to 7. Those follow the
	''' shapefile header order Xmin, Ymin, Xmax, Ymax, Zmin, Zmax, Mmin, Mmax, which the read-only
	''' properties below rely on.
	''' </summary>
	Private mdBounds(8) As Double
	Private mlFileLength As Integer
	Private mlVersion As Integer
	Private mlShapeType As Integer ' determines type of shapefile
	Private mcColor As System.Drawing.Color
	Private mlNumOfRecs As Integer
	Private mclsRecords() As clsRecord
	
	''' <summary>
	''' Makes alBound+1 slots but fills only 0 to alBound-1, so the top slot stays Nothing. With
	''' alBound 3, slots 0 to 2 get new records and slot 3 stays empty, which matches the Records
	''' getter never reading the last slot.
	''' </summary>
	Public Sub DimRecArray(ByRef alBound As Integer)
		Dim i As Integer
		
		ReDim mclsRecords(alBound)
		
		For i = 0 To alBound - 1
			
			mclsRecords(i) = New clsRecord
			
		Next i
		
	End Sub
	
	
	Default Public Property Bounds(ByVal alIndex As Integer) As Double
		Get
			
			' An index of 8 or more reads as -1.0E+20, and a write to it is ignored.
			If alIndex < 8 Then
				Bounds = mdBounds(alIndex)
			Else
				Bounds = -1.0E+20
			End If
			
		End Get
		Set(ByVal Value As Double)
			If alIndex < 8 Then
				mdBounds(alIndex) = Value
			End If
		End Set
	End Property
	
	
	Public ReadOnly Property Xmin() As Double
		Get
			Xmin = mdBounds(0)
		End Get
	End Property
	
	
	Public ReadOnly Property Xmax() As Double
		Get
			Xmax = mdBounds(2)
		End Get
	End Property
	
	
	Public ReadOnly Property Ymin() As Double
		Get
			Ymin = mdBounds(1)
		End Get
	End Property
	
	
	Public ReadOnly Property Ymax() As Double
		Get
			Ymax = mdBounds(3)
		End Get
	End Property
	
	
	Public ReadOnly Property Zmin() As Double
		Get
			Zmin = mdBounds(4)
		End Get
	End Property
	
	
	Public ReadOnly Property Zmax() As Double
		Get
			Zmax = mdBounds(5)
		End Get
	End Property
	
	
	Public ReadOnly Property Mmin() As Double
		Get
			Mmin = mdBounds(6)
		End Get
	End Property
	
	
	Public ReadOnly Property Mmax() As Double
		Get
			Mmax = mdBounds(7)
		End Get
	End Property
    Public Property Records(ByVal alIndex As Integer) As clsRecord
        Get

            ' An index below UBound returns the stored record; any other index returns a new
            ' clsRecord that is not kept, so changes made to it are lost.
            If alIndex < UBound(mclsRecords) Then
                Records = mclsRecords(alIndex)
            Else
                Records = New clsRecord
            End If

        End Get
        Set(ByVal Value As clsRecord)

            If IsReference(Value) = True And Not TypeOf CObj(Value) Is String Then
                ' Growing sets the upper bound to alIndex+1, and FillRecs fills slots 0 to
                ' alIndex. With UBound 1, writing index 4 gives slots 0 to 5, with 0 to 4 holding
                ' records and 5 left spare. The value is then passed to the slot's SetClass
                ' instead of replacing the slot.
                If alIndex >= UBound(mclsRecords) Then
                    ReDim Preserve mclsRecords(alIndex + 1)
                    Call FillRecs(alIndex)
                End If
                Call mclsRecords(alIndex).SetClass(Value)
            Else
                If alIndex >= UBound(mclsRecords) Then
                    ReDim Preserve mclsRecords(alIndex + 1)
                    Call FillRecs(alIndex)
                End If
                Call mclsRecords(alIndex).SetClass(Value)
            End If

        End Set
    End Property
	
	Public Property Version() As Integer
		Get
			Version = mlVersion
		End Get
		Set(ByVal Value As Integer)
			mlVersion = Value
		End Set
	End Property
	
	Public Property FileLength() As Integer
		Get
			FileLength = mlFileLength
		End Get
		Set(ByVal Value As Integer)
			mlFileLength = Value
		End Set
	End Property
	
	Public Property NumOfRecs() As Integer
		Get
			NumOfRecs = mlNumOfRecs
		End Get
		Set(ByVal Value As Integer)
			mlNumOfRecs = Value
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
	
	Public Property color() As System.Drawing.Color
		Get
			color = mcColor
		End Get
		Set(ByVal Value As System.Drawing.Color)
			mcColor = Value
		End Set
	End Property
	
	''' <summary>
	''' Only slots that are Nothing get a new record, so records already stored keep their contents;
	''' alTo is inclusive.
	''' </summary>
	Private Sub FillRecs(ByVal alTo As Integer)
		Dim i As Integer
		For i = 0 To alTo
			If mclsRecords(i) Is Nothing Then mclsRecords(i) = New clsRecord
		Next i
	End Sub
	
	Public Sub New()
		
		' Creates two slots with slot 0 filled, so Records(0) can be read from the start.
		ReDim mclsRecords(1)
		mclsRecords(0) = New clsRecord
		
	End Sub
End Class
