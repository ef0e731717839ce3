Option Strict Off
Option Explicit On

''' <summary>
''' Polygon levels keyed by Name. The setter below leaves at most one level flagged as
''' user-selected.
''' </summary>
Public Class colPolygonLevels
	Implements System.Collections.IEnumerable
	
	Private mCol As Collection
	
	Public WriteOnly Property SetTheCurrentUserSelectedPolygonLevel() As String
		Set(ByVal Value As String)
			'The SetTheCurrentUserSelectedPolygonLevel property was created to allow you to set the property of a
			'user of SADA to indicate a particular multilevel polygon that has been selected by the user in the
			'multilevel polygon comboo box in the frmMovieOptions dialog, in the MOVIE run-type, when that
			'dialog or screen is first displayed.  This is used to initialize the value of colPolygonLevels.
			'CurrentUserSelectedPolygonLevel to the previously selected polygon (based on the value in
			'Value - which should be the combo box text).
			'
			'This procedure first sets all the polygon levels in this collection to have a FALSE
			'CurrentUserSelectedLevel property (clsPolygonLevel.CurrentUserSelectedLevel()).  Next, it sets the value of CurrentUserSelectedLevel()
			'to TRUE where the key value - in Value - is the name of the polygon.
			Dim polygonLevel As clsPolygonLevel
			' Every flag is cleared before the lookup, so if Value is not a key, the lookup raises
			' an error with no level selected.
			For Each polygonLevel In mCol
				polygonLevel.CurrentUserSelectedLevel = False
			Next polygonLevel
			mCol.Item((Value)).CurrentUserSelectedLevel = True
		End Set
	End Property
	
	Public ReadOnly Property CurrentUserSelectedPolygonLevel() As clsPolygonLevel
		Get
			'The CurrentUserSelectedPolygonLevel() property() is used to return the selected clsPolygonLevel
			'whose clsPolygonLevel.CurrentUserSelectedLevel() property has a value of TRUE.
			'If no polygon is found, the CurrentUserSelectedPolygonLevel() property() returns NULL.
			Dim polygonLevel As clsPolygonLevel
			CurrentUserSelectedPolygonLevel = Nothing
			' Returns the first flagged level in insertion order, or Nothing when none is flagged.
			For	Each polygonLevel In mCol
				If polygonLevel.CurrentUserSelectedLevel Then
					CurrentUserSelectedPolygonLevel = polygonLevel
					Exit For
				End If
			Next polygonLevel
		End Get
	End Property
	
	Default Public ReadOnly Property Item(ByVal asName As String) As clsPolygonLevel
		Get 
			' An unknown name yields Nothing instead of raising an error.
			On Error Resume Next
			Item = mCol.Item((asName))
			If Err.Number > 0 Then
				Item = Nothing
			End If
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
	
	Public Sub AddExistingPolygonLevel(ByRef aclsPolygonLevel As clsPolygonLevel)
		' Name is the key, so adding a second level with the same name raises an error.
		mCol.Add(aclsPolygonLevel, aclsPolygonLevel.Name)
	End Sub
	
	Public Sub Remove(ByRef asName As String)
		mCol.Remove(asName)
	End Sub
	
	Private Sub Class_Initialize_Renamed()
		mCol = New Collection
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
End Class
