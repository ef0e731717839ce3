Option Strict Off
Option Explicit On
''' <summary>
''' Always contains a default entry named DefaultName. It is keyed by the value DefaultName had when
''' the collection was constructed.
''' </summary>
Public Class colContinuousToCategory
	Implements System.Collections.IEnumerable
	
    '''<summary>Name of the default range; That is, out of the range defined by the rest of the items</summary>
	Public DefaultName As String = "(no name)"
    'local variable to hold collection
    Private mCol As Collection
    '''<summary> Holds the current selection; Used in custom relations among layers </summary>
	Public CurrentContinuousCategory As clsContinuousToCategory
	
	''' <summary> Fills the array with current Names of choices; If <paramref name="abIncludeDefault"/> is false, then it does not include the DefaultName </summary>
	''' <param name="asNames">The names.</param>
	''' <param name="abIncludeDefault">if set to <c>true</c> [ab include default].</param>
	Public Sub ReturnNamesAsString(ByRef asNames() As String, ByRef abIncludeDefault As Boolean)
		
		Dim lIndex As Integer
		Dim bInclude As Boolean
		Dim klsContinuousToCategory As clsContinuousToCategory
		lIndex = 0
		For	Each klsContinuousToCategory In mCol
			bInclude = False
			' The default entry is included only on request; all other entries are always
			' included.
			If klsContinuousToCategory.Name = DefaultName Then
				bInclude = abIncludeDefault
			Else
				bInclude = True
			End If
			If bInclude Then
				lIndex = lIndex + 1
                ' The array is 1-based and element 0 is not used. If no name qualifies, the array
                ' is left exactly as the caller passed it.
                ReDim Preserve asNames(lIndex)
                asNames(lIndex) = klsContinuousToCategory.Name
			End If
		Next klsContinuousToCategory
	End Sub
	
	
	Public Sub Add(ByRef aclsContinuousCategory As clsContinuousToCategory)
		' Names are the keys, so adding a duplicate name raises an error.
		mCol.Add(aclsContinuousCategory, aclsContinuousCategory.Name)
	End Sub
	
    Default Public ReadOnly Property Item(ByVal asName As String) As clsContinuousToCategory
        Get
            Dim objTemp As clsContinuousToCategory
            objTemp = Nothing
            'UPGRADE_WARNING: Couldn't resolve default property of object mcol(sName). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            On Error Resume Next
            objTemp = mCol.Item(asName)
            ' A missing name returns Nothing.
            If Err.Number Then
                objTemp = Nothing
            End If
            Item = objTemp
        End Get
    End Property
	
	Public ReadOnly Property Count() As Integer
		Get
			Count = mCol.Count()
		End Get
	End Property
	
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		GetEnumerator = mCol.GetEnumerator
	End Function
	
	Public Sub Remove(ByRef asName As String)
		' The default entry can never be removed.
		If asName = DefaultName Then Exit Sub
		' If the current selection is removed, the selection falls back to the default entry.
		If asName = CurrentContinuousCategory.Name Then
			'UPGRADE_WARNING: Couldn't resolve default property of object mCol(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			CurrentContinuousCategory = mCol.Item(DefaultName)
		End If
		mCol.Remove(asName)
	End Sub
	
	Public Sub New()
        Dim clsDefault As New clsContinuousToCategory
        clsDefault.Name = DefaultName
        mCol = New Collection
        mCol.Add(clsDefault, clsDefault.Name)
        CurrentContinuousCategory = mCol.Item(clsDefault.Name)
	End Sub
End Class
