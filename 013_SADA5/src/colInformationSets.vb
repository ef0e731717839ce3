Option Strict Off
Option Explicit On

Public Class colInformationSets
	Implements System.Collections.IEnumerable
	
	Private mCol As Collection
	Private mclsPrimaryInformationSet As clsInformationSet
	
	Public Sub New()
		MyBase.New()
		mCol = New Collection
	End Sub
	
	''' <summary>
	''' Every set is first unmarked, then each set whose ChemicalID matches is marked. If none
	''' matches, nothing is marked, but PrimaryInformationSet still returns the previous primary
	''' set. If several match, the last one is kept.
	''' </summary>
	Public Sub SetPrimaryInformationSet(ByRef alChemicalId As Integer)
		Dim lclsInformationSet As clsInformationSet
		Dim lbJustStoreThis As Boolean
		For	Each lclsInformationSet In mCol
			
			'MA2968 - Only the primary information set can be elevated to the primary summary statistic calculation, since it's used to set the reporting limit.
			'In the spirit of code reuse, all information sets bear this property, even though they're not going to be the primary information set, and thus
			'the primary summary statistic calculation. This most definitely introduces confusing code, but beats retyping the same code again (as was done with
			'some other classes).
			'This is set in this maner to ensure that it's the only information set that actually disseminates the primary summary statistic calculation to the children.
			'Without this design mechanism, the last information to trigger a change notification would be heard by all the children summary statistic calculations.
			lbJustStoreThis = False
			lclsInformationSet.SetMyISPrimaryValue_UsedOnlyByCollectionOfInformationSets(lbJustStoreThis)
			
			If lclsInformationSet.ChemicalID = alChemicalId Then
				lbJustStoreThis = True
				lclsInformationSet.SetMyISPrimaryValue_UsedOnlyByCollectionOfInformationSets(lbJustStoreThis)
				mclsPrimaryInformationSet = lclsInformationSet
			End If
		Next lclsInformationSet
	End Sub
	
	Public Sub Add(ByRef aclsInformationSet As clsInformationSet, ByRef asChemicalID As String)
		' Keyed by the chemical id text. A duplicate id raises an error.
		mCol.Add(aclsInformationSet, asChemicalID)
	End Sub
	
	'Remove clsInformationSet from collection at the specified index key
	Public Sub Remove(ByRef asChemicalID As String)
		' Removing an absent id is ignored. Removing the primary set does not clear
		' PrimaryInformationSet.
		On Error Resume Next
		mCol.Remove(asChemicalID)
	End Sub
	
	Default Public ReadOnly Property Item(ByVal asChemicalID As String) As clsInformationSet
		Get 
			Item = mCol.Item(asChemicalID)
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
	
	Public Function PrimaryInformationSet() As clsInformationSet
		PrimaryInformationSet = mclsPrimaryInformationSet
	End Function
End Class
