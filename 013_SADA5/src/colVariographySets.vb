Public Class colVariographySets
    Implements System.Collections.IEnumerable

    'MEMBER VARIABLES
    Private mCol As Collection
    ''' <summary>
    ''' Creates a set and keys it by asKey, or by the two IDs when asKey is empty. A duplicate key
    ''' makes Collection.Add raise.
    ''' </summary>
    Public Function AddNew(ByRef alPrimaryVariableID As Integer, ByRef alSecondaryVariableID As Integer, Optional ByRef asKey_if_nothing_use_variables_as_key As String = "") As clsVariographySet
        'DESCRIPTION:   This function creates a new clsVariographySet object and adds it
        '               to the current collection.

        Dim loNewVariographySets As clsVariographySet
        Dim sKey As String
        'CREATE A NEW OBJECT.
        loNewVariographySets = New clsVariographySet

        'SET ITS MEMBER VARIABLES AND ADD TO THE COLLECTION.
        loNewVariographySets.PrimaryVariableID = alPrimaryVariableID
        loNewVariographySets.SecondaryVariableID = alSecondaryVariableID
        If asKey_if_nothing_use_variables_as_key = "" Then
            sKey = StandardKeyValue(alPrimaryVariableID, alSecondaryVariableID)
        Else
            sKey = asKey_if_nothing_use_variables_as_key
        End If
        loNewVariographySets.Key = sKey
        mCol.Add(loNewVariographySets, loNewVariographySets.Key)

        'RETURN A REFERENCE TO THE NEW OBJECT.
        AddNew = loNewVariographySets
        loNewVariographySets = Nothing
    End Function
    Public Sub AddExistingVariographySet(ByRef aclsVariographySet As clsVariographySet)
        mCol.Add(aclsVariographySet, aclsVariographySet.Key)
    End Sub

    ''' <summary>
    ''' Default key built from both IDs. For example, 3 and 7 give "3AND7" and 7 and 3 give "7AND3",
    ''' so the order matters.
    ''' </summary>
    Private Function StandardKeyValue(ByRef alPrimaryVariableID As Integer, ByRef alSecondaryVariableID As Integer) As String
        StandardKeyValue = CStr(alPrimaryVariableID) & "AND" & CStr(alSecondaryVariableID)
    End Function

    ''' <summary>
    ''' Every new collection starts with the 0/0 set under "0AND0", so Count is 1 right after
    ''' construction.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        mCol = New Collection
        Me.AddNew(0, 0, "")
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' A missing key is created and added on first read, so callers can read any ID pair without
    ''' adding it first.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal alPrimaryVariableID As Integer, ByVal alSecondaryVariableID As Integer, Optional ByVal asKey_if_nothing_use_variables_as_key As String = "") As clsVariographySet
        Get
            'UPGRADE_NOTE: Object Item() may not be destroyed until it is explicitly set to Nothing. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            Dim lobjItem As clsVariographySet
            Dim sKey As String

            ' Errors are swallowed so that a missing key can be detected through Err.Number below
            ' instead of propagating.
            On Error Resume Next

            If asKey_if_nothing_use_variables_as_key = "" Then
                sKey = StandardKeyValue(alPrimaryVariableID, alSecondaryVariableID)
            Else
                sKey = asKey_if_nothing_use_variables_as_key
            End If

            lobjItem = mCol.Item(sKey)

            ' Error 5 is the missing-key case. When a custom key was passed, the new set is stored
            ' under that key rather than the ID-based one.
            If Err.Number = 5 Then
                Call AddNew(alPrimaryVariableID, alSecondaryVariableID, sKey)
                lobjItem = mCol.Item(sKey)
            End If

            Item = lobjItem

            'UPGRADE_NOTE: Object lobjItem may not be destroyed until it is explicitly set to Nothing. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            lobjItem = Nothing
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count()
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        'UPGRADE_NOTE: GetEnumerator property was added. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A7AFE6A7-6A4D-4D7C-BE2F-4D5B9EE50C84"'
        Return mCol.GetEnumerator
    End Function

    ''' <summary>
    ''' Uses the same key rule as AddNew. Removing a key that is not present raises.
    ''' </summary>
    Public Sub Remove(ByVal alPrimaryVariableId As Integer, ByVal alSecondaryVariableID As Integer, Optional ByVal asKey_if_nothing_use_variables_as_key As String = "")
        Dim sKey As String
        If asKey_if_nothing_use_variables_as_key = "" Then
            sKey = StandardKeyValue(alPrimaryVariableId, alSecondaryVariableID)
        Else
            sKey = asKey_if_nothing_use_variables_as_key
        End If
        mCol.Remove(sKey)
    End Sub


End Class
