' Manages thirteen variography cutoffs in a fixed array. Slots 0, 11 and 12 hold the non-indicator
' analyses. Slots 1 to 10 hold indicator cutoffs, packed from slot 1 and sorted ascending by
' value; Add, Change and Delete keep that order by copying values between slot objects. The set's
' variable IDs and spatial tolerance are pushed into every slot on change and on each slot read or
' write, except while a stored result is flagged.
Option Strict Off
Option Explicit On
Public Class clsVariographySet
    'This class contains 13 variographic analyses - 1-10 (for indicator transform of the random variable), 11 (for 
    '    the original or normal transform), and 12 (for the lognormal transform)
    '********************************************************************************************************
    Private mclsCutoffs() As clsVariographyCutoff 'This array dimension 12
    ''' <summary>
    ''' Count of used indicator slots; slots 1 to this count hold the cutoffs. Add, Delete and Clear
    ''' change it, while Change, Sort and ReturnArrayOfCutoffValues read it.
    ''' </summary>
    Private mlNumberOfUsedIndicatorTransforms As Integer 'unnecessary value used for comunication with GEOStat
    Private mlCutoffCounter As Integer
    Private mdMissingVal As Double 'used to indicate that his variable is not defined or has not been calculated
    Private mdDefaultMissingVal As Double 'used to store the defalult missing value
    Private mlPrimaryVariableID As Integer
    Private mlSecondaryVariableID As Integer 'used when calculating a crosss variogram for this cutoff 
    Private mdPrimaryAndSecondaryVariableSpatialTolerance As Double
    Private mclsSADAConstants As New clsSADAConstants
    Private mbStoredResult As Boolean
    ''' <summary>
    ''' Compared with CStr(TransformType) &amp; "/" &amp; CStr(Cutoff), for example "2/0.5" for
    ''' indicator cutoff 0.5.
    ''' </summary>
    Private msStoredResultID As String
    Private msKey As String
    Private mlStoreResultPictureType As Integer
    '********************************************************************************************************

    Public Property StoreResultPictureType() As Integer
        Get
            StoreResultPictureType = mlStoreResultPictureType
        End Get
        Set(ByVal lValue As Integer)
            mlStoreResultPictureType = lValue
        End Set
    End Property
    ''' <summary>
    ''' Returns Nothing unless a stored result is flagged and its ID matches this cutoff's type and
    ''' value. Types 0, 1 and 12 map to fixed slots. Type 2 is found by value, since sorting moves
    ''' indicator cutoffs between slots. Any other type returns Nothing.
    ''' </summary>
    Public Function ReturnValidStoredCutoff(ByRef aclsCurrentVariographyCutoff As clsVariographyCutoff) As clsVariographyCutoff
        ReturnValidStoredCutoff = Nothing
        If mbStoredResult = True Then
            If msStoredResultID = CStr(aclsCurrentVariographyCutoff.TransformType) & "/" & CStr(aclsCurrentVariographyCutoff.Cutoff) Then
                If aclsCurrentVariographyCutoff.TransformType = 0 Then ReturnValidStoredCutoff = mclsCutoffs(0)
                If aclsCurrentVariographyCutoff.TransformType = 1 Then ReturnValidStoredCutoff = mclsCutoffs(11)
                If aclsCurrentVariographyCutoff.TransformType = 12 Then ReturnValidStoredCutoff = mclsCutoffs(12)
                If aclsCurrentVariographyCutoff.TransformType = 2 Then ReturnValidStoredCutoff = ReturnCutoffAssociatedWithCutoffValue(aclsCurrentVariographyCutoff.Cutoff)
            End If
        End If
    End Function
    ''' <summary>
    ''' Uses the same flag and ID test as ReturnValidStoredCutoff but looks up no slot, so it can be
    ''' True where that function returns Nothing.
    ''' </summary>
    Public Function ContainsAValidStoredResultForGivenVariographyCutoff(ByRef aclsVariographyCutoff As clsVariographyCutoff) As Boolean
        ContainsAValidStoredResultForGivenVariographyCutoff = False
        If mbStoredResult = True Then
            If msStoredResultID = CStr(aclsVariographyCutoff.TransformType) & "/" & CStr(aclsVariographyCutoff.Cutoff) Then
                ContainsAValidStoredResultForGivenVariographyCutoff = True
            End If
        End If

    End Function
    Public Property Key() As String
		Get
			Key = msKey
		End Get
		Set(ByVal Value As String)
			msKey = Value
		End Set
	End Property


    Public Property StoredResultID() As String
		Get
			StoredResultID = msStoredResultID
		End Get
		Set(ByVal Value As String)
			msStoredResultID = Value
		End Set
	End Property

	Public Property StoredResult() As Boolean
		Get
			StoredResult = mbStoredResult
		End Get
		Set(ByVal Value As Boolean)
			mbStoredResult = Value
		End Set
	End Property

	''' <summary>
	''' Copies the set's variable IDs and tolerance into all thirteen slots so each cutoff carries
	''' what a cross variogram needs. It is skipped while StoredResult is True, so a stored result
	''' keeps its own values.
	''' </summary>
	Private Function UpdateCrossVariographyCutoffParameters()
		Dim lCutoffCounter As Integer
		For lCutoffCounter = 0 To 12
            If mbStoredResult = False Then
                mclsCutoffs(lCutoffCounter).PrimaryAndSecondaryVariableSpatialTolerance = mdPrimaryAndSecondaryVariableSpatialTolerance
                mclsCutoffs(lCutoffCounter).PrimaryVariableID = mlPrimaryVariableID
                mclsCutoffs(lCutoffCounter).SecondaryVariableID = mlSecondaryVariableID
            End If
		Next lCutoffCounter
	End Function

	Public Property PrimaryAndSecondaryVariableSpatialTolerance() As Double
		Get
			PrimaryAndSecondaryVariableSpatialTolerance = mdPrimaryAndSecondaryVariableSpatialTolerance
		End Get
		Set(ByVal Value As Double)
			mdPrimaryAndSecondaryVariableSpatialTolerance = Value
			UpdateCrossVariographyCutoffParameters()
		End Set
	End Property

	Public Property CutoffCounter() As Integer
		Get
			CutoffCounter = mlCutoffCounter
		End Get
		Set(ByVal Value As Integer)
			mlCutoffCounter = Value
		End Set
	End Property

	Public Property PrimaryVariableID() As Integer
		Get
			PrimaryVariableID = mlPrimaryVariableID
		End Get
		Set(ByVal Value As Integer)
			mlPrimaryVariableID = Value
			UpdateCrossVariographyCutoffParameters()
		End Set
	End Property

	Public Property SecondaryVariableID() As Integer
		Get
			SecondaryVariableID = mlSecondaryVariableID
		End Get
		Set(ByVal Value As Integer)
			mlSecondaryVariableID = Value
			UpdateCrossVariographyCutoffParameters()
		End Set
	End Property


    ''' <summary>
    ''' Rejects the sentinel as a new value and any new value already held by a used slot, and fails
    ''' if no used slot holds the old value. Otherwise it rewrites that slot and re-sorts. For
    ''' example, with 1, 2, 3, changing 2 to 5 gives 1, 3, 5 and True.
    ''' </summary>
    Public Function ChangeIndicatorCutoffValue(ByRef adOldCutoff As Double, ByRef adNewCutoff As Double) As Boolean
        Dim llOldCutoffLocation, llNewCutoffLocation As Integer

        llOldCutoffLocation = -1


        If adNewCutoff = mdMissingVal Then
            ChangeIndicatorCutoffValue = False
            Exit Function
        Else
            ' One pass does both checks with the duplicate test first, so a duplicate rejects even
            ' after the old value was found, and changing a value to itself returns False.
            For llNewCutoffLocation = 1 To mlNumberOfUsedIndicatorTransforms
                If adNewCutoff = mclsCutoffs(llNewCutoffLocation).Cutoff Then
                    ChangeIndicatorCutoffValue = False
                    Exit Function
                ElseIf adOldCutoff = mclsCutoffs(llNewCutoffLocation).Cutoff Then
                    llOldCutoffLocation = llNewCutoffLocation
                End If
            Next llNewCutoffLocation
            If llOldCutoffLocation = -1 Then
                ChangeIndicatorCutoffValue = False
                Exit Function
            Else
                mclsCutoffs(llOldCutoffLocation).Cutoff = adNewCutoff
                Me.SortCutoffs()
                ChangeIndicatorCutoffValue = True
            End If
        End If
    End Function


    ''' <summary>
    ''' Bubble sort over slots 1 to the used count that repeats until a pass makes no swap. Slots 0,
    ''' 11, 12 and unused slots stay put.
    ''' </summary>
    Private Sub SortCutoffs()
        Dim llCounter1 As Integer
        Dim llCounter2 As Integer
        Dim lb As Boolean
        Do
            lb = False
            For llCounter1 = 2 To mlNumberOfUsedIndicatorTransforms
                If mclsCutoffs(llCounter1 - 1).Cutoff > mclsCutoffs(llCounter1).Cutoff Then
                    lb = True
                    Call SwapCutoffs(llCounter1, llCounter1 - 1)
                End If
            Next llCounter1
        Loop While lb = True
    End Sub
    ''' <summary>
    ''' Swaps by copying values through a temporary, so each slot keeps its object and forces
    ''' transform type 2. Fields SetClass skips, such as ResultsAlreadyAvailable, stay with the
    ''' slot.
    ''' </summary>
    Private Sub SwapCutoffs(ByRef alFirstIndex As Integer, ByRef alSecondIndex As Integer)

        Dim c As clsVariographyCutoff
        c = New clsVariographyCutoff
        ' Gives the temporary this set's sentinel first, since SetClass does not copy it.
        c.ReSetClass(mdMissingVal, 2)
        c.SetClass(mclsCutoffs(alFirstIndex), 2)
        mclsCutoffs(alFirstIndex).SetClass(mclsCutoffs(alSecondIndex), 2)
        mclsCutoffs(alSecondIndex).SetClass(c, 2)
        ' SetClass carried the slots' own IDs and tolerance along, so the set-level ones are
        ' applied again.
        Call UpdateCrossVariographyCutoffParameters()
        c = Nothing
    End Sub

    ''' <summary>
    ''' The getter refreshes IDs and returns the live slot object, so a caller's edits change the
    ''' set. The setter copies only the structures, cutoff, directions and nugget, by reference, and
    ''' does not re-sort.
    ''' </summary>
    Default Public Property Cutoff(ByVal alIndex As Integer) As clsVariographyCutoff
		Get
			UpdateCrossVariographyCutoffParameters()
			Cutoff = mclsCutoffs(alIndex)
		End Get
		Set(ByVal Value As clsVariographyCutoff)
			mclsCutoffs(alIndex).CorrelationFirst = Value.CorrelationFirst
			mclsCutoffs(alIndex).CorrelationSecond = Value.CorrelationSecond
			mclsCutoffs(alIndex).Cutoff = Value.Cutoff
			mclsCutoffs(alIndex).Major = Value.Major
			mclsCutoffs(alIndex).Minor = Value.Minor
			mclsCutoffs(alIndex).Nugget = Value.Nugget
			UpdateCrossVariographyCutoffParameters()
		End Set
	End Property

    ''' <summary>
    ''' The cutoff at alIndex under the name the callers use; the same as Cutoff.
    ''' </summary>
    Public Property Item(ByVal alIndex As Integer) As clsVariographyCutoff
        Get
            Item = Cutoff(alIndex)
        End Get
        Set(ByVal Value As clsVariographyCutoff)
            Cutoff(alIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' The indicator cutoff in slot alIndex, 1 to 10.
    ''' </summary>
    Public ReadOnly Property IndicatorTransform(ByVal alIndex As Integer) As clsVariographyCutoff
        Get
            IndicatorTransform = Cutoff(alIndex)
        End Get
    End Property

    ''' <summary>
    ''' Copies the cutoff's values into the next free indicator slot as transform type 2 and
    ''' re-sorts the used slots by Cutoff. Returns False and changes nothing when all ten indicator
    ''' slots are used.
    ''' </summary>
    Public Function AddIndicatorCutoff(ByRef aclsVariographyCutoff As clsVariographyCutoff) As Boolean
        If mlNumberOfUsedIndicatorTransforms >= 10 Then
            AddIndicatorCutoff = False
            Exit Function
        End If
        mlNumberOfUsedIndicatorTransforms = mlNumberOfUsedIndicatorTransforms + 1
        ' For example, with 1 and 3 in slots 1 and 2, adding 2 writes slot 3 and the sort gives 1,
        ' 2, 3. Unlike ChangeIndicatorCutoffValue, this makes no duplicate or sentinel check.
        mclsCutoffs(mlNumberOfUsedIndicatorTransforms).SetClass(aclsVariographyCutoff, 2)
        ' SetClass copied the given cutoff's variable IDs and tolerance; the set-level ones apply.
        Call UpdateCrossVariographyCutoffParameters()
        Me.SortCutoffs()
        AddIndicatorCutoff = True
    End Function

    ''' <summary>
    ''' Adds the three fixed slots 0, 11 and 12 to the indicator count, so 4 indicator cutoffs give
    ''' 7.
    ''' </summary>
    Public Function TotalNumberOfTransforms() As Integer
        Dim lTotalNumberOfTransforms As Integer
        lTotalNumberOfTransforms = 3 'selected KG, original, and lognormal
        TotalNumberOfTransforms = IndicatorTransformCount() + lTotalNumberOfTransforms
    End Function

    ''' <summary>
    ''' Counts slots 1 to 10 whose cutoff differs from the sentinel rather than reading the used
    ''' count.
    ''' </summary>
    Public Function IndicatorTransformCount() As Integer
        Dim lCtoffCounter As Integer
        Dim lTransformNumber As Integer
        lTransformNumber = 0
        For lCtoffCounter = 1 To 10
            If mclsCutoffs(lCtoffCounter).Cutoff <> mdMissingVal Then
                lTransformNumber = lTransformNumber + 1
            End If
        Next lCtoffCounter
        IndicatorTransformCount = lTransformNumber
    End Function

    ''' <summary>
    ''' Resets slots 1 to 10 with the constants' MissingParameterValue rather than mdMissingVal.
    ''' </summary>
    Public Sub ClearAllIndicatorTransformCutoffs()
        Dim liCounter As Integer
        For liCounter = 1 To 10
            mclsCutoffs(liCounter).ReSetClass(mclsSADAConstants.MissingParameterValue, 2)
        Next liCounter
        mlNumberOfUsedIndicatorTransforms = 0
    End Sub

    ''' <summary>
    ''' Finds the first used slot holding exactly this value, shifts each later slot's values down
    ''' one, resets the last used slot and lowers the count. For example, deleting 2 from 1, 2, 3
    ''' leaves 1, 3 with slot 3 reset.
    ''' </summary>
    Public Function DeleteCutoff(ByRef adCutoffValue As Double) As Boolean
        Dim liCtoffCounter As Integer
        Dim iCutoffLocation As Integer
        For liCtoffCounter = 1 To mlNumberOfUsedIndicatorTransforms
            If mclsCutoffs(liCtoffCounter).Cutoff = adCutoffValue Then
                iCutoffLocation = liCtoffCounter
                Exit For
            End If
        Next liCtoffCounter
        ' A For loop that ends without Exit For leaves its counter one past the end, so this means
        ' no match.
        If liCtoffCounter > mlNumberOfUsedIndicatorTransforms Then
            DeleteCutoff = False
            Exit Function
        End If

        For liCtoffCounter = iCutoffLocation To mlNumberOfUsedIndicatorTransforms - 1
            mclsCutoffs(liCtoffCounter).SetClass(mclsCutoffs(liCtoffCounter + 1), 2)
        Next liCtoffCounter
        mclsCutoffs(mlNumberOfUsedIndicatorTransforms).ReSetClass(mdMissingVal, 2)
        mlNumberOfUsedIndicatorTransforms = mlNumberOfUsedIndicatorTransforms - 1

        DeleteCutoff = True

    End Function

    ''' <summary>
    ''' Replaces all thirteen slot objects, so references callers held no longer belong to the set.
    ''' Each new slot is reset with the transform type returned for its index.
    ''' </summary>
    Public Sub ReSetClass(ByRef adMissingValue As Double)
        Dim liCounter As Integer
        For liCounter = 0 To 12
            mclsCutoffs(liCounter) = New clsVariographyCutoff
            mclsCutoffs(liCounter).ReSetClass(adMissingValue, ReturnTypeOfIndicatorTransformClass(liCounter))
        Next liCounter
        ' The fixed slots get cutoff 0 rather than the sentinel, so UseOnlySelectedData treats
        ' them as defined.
        mclsCutoffs(0).Cutoff = 0
        mclsCutoffs(11).Cutoff = 0
        mclsCutoffs(12).Cutoff = 0
        mdMissingVal = adMissingValue

    End Sub

    ''' <summary>
    ''' Fills indices 1 to the used count and leaves index 0 as 0, so two cutoffs give three
    ''' elements.
    ''' </summary>
    Public Sub ReturnArrayOfCutoffValues(ByRef adArray() As Double)
        Dim liCounter As Integer
        ReDim adArray(0 To mlNumberOfUsedIndicatorTransforms)
        For liCounter = 1 To mlNumberOfUsedIndicatorTransforms
            adArray(liCounter) = mclsCutoffs(liCounter).Cutoff
        Next liCounter
    End Sub
    Public Function ReturnCutoffAssociatedWithCutoffValue(ByRef adCutoffValue As Double) As clsVariographyCutoff
        Dim lCounter As Integer
        ' Uses an exact Double comparison. Indicator slots 1 to 10 are scanned first, so a value
        ' shared with a non-indicator slot returns the indicator slot.
        For lCounter = 1 To 10
            If adCutoffValue = mclsCutoffs(lCounter).Cutoff Then
                ReturnCutoffAssociatedWithCutoffValue = mclsCutoffs(lCounter)
                Exit Function
            End If
        Next lCounter
        ' Slots 0, 11 and 12 are reached only here; since they hold cutoff 0, a value of 0 that no
        ' indicator slot holds returns slot 0.
        For lCounter = 0 To 12
            If adCutoffValue = mclsCutoffs(lCounter).Cutoff Then
                ReturnCutoffAssociatedWithCutoffValue = mclsCutoffs(lCounter)
                Exit Function
            End If
        Next lCounter
        ReturnCutoffAssociatedWithCutoffValue = Nothing
    End Function

    ''' <summary>
    ''' Sets the flag on both directions of every slot whose cutoff is not the sentinel, fixed slots
    ''' included; empty indicator slots are skipped.
    ''' </summary>
    Public Function UseOnlySelectedData(ByRef abSelected As Boolean)
        Dim lCutoffCounter As Integer
        For lCutoffCounter = 0 To 12
            If mclsCutoffs(lCutoffCounter).Cutoff <> mdMissingVal Then
                mclsCutoffs(lCutoffCounter).Major.UseOnlySelectedData = abSelected
                mclsCutoffs(lCutoffCounter).Minor.UseOnlySelectedData = abSelected
            End If
        Next lCutoffCounter
    End Function
    ''' <summary>
    ''' ReDim 12 gives slots 0 to 12. ReSetClass then replaces these objects with fresh ones reset
    ''' to the constants' sentinel.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Dim liCounter As Integer
        Dim c As New clsSADAConstants
        ReDim mclsCutoffs(12)
        For liCounter = 0 To 12
            mclsCutoffs(liCounter) = New clsVariographyCutoff
        Next liCounter
        Me.ReSetClass(c.MissingParameterValue)
    End Sub

End Class
