Option Strict Off
Option Explicit On
''' <summary>
''' Alpha, beta and colour lists kept in step by index. Entries 1 to NumberOfValues are reordered by
''' mean probability after each add or edit.
''' </summary>
Public Class clsAlphaBetaData
    Private mdAlpha() As Double 'alpha parameter to beta distribution
    Private mdBeta() As Double 'beta parameter to beta distribution
    Private mlColor() As Integer 'related color constant
    Private mlDefaultNumberOfCombinations As Integer

    ''' <summary>
    ''' After this the list counts as empty and NumberOfValues returns 0.
    ''' </summary>
    Public Sub Reset()
        mdAlpha = Nothing
        mdBeta = Nothing
        mlColor = Nothing
    End Sub

    'Purpose: Allows a single alpha, beta, and color combination to be edited
    Public Sub EditAnAttribute(ByRef adFirstAttributeValue As Double, ByRef adSecondAttributeValue As Double, _
        ByRef alAttributeRGBColor As Integer, ByRef alAttributeIndex As Integer, _
        ByRef alOriginalPositionOfResortedIndexValues() As Integer)

        Dim ldProbability() As Double
        Dim ldProbabilityOld() As Double
        Dim ldAlphaOld() As Double
        Dim ldBetaOld() As Double
        Dim ldVariance() As Double
        Dim lbSortSuccessful As Boolean
        Dim llColor() As Integer

        mdAlpha(alAttributeIndex) = adFirstAttributeValue
        mdBeta(alAttributeIndex) = adSecondAttributeValue
        mlColor(alAttributeIndex) = alAttributeRGBColor

        ' Worked out after the new values are stored, so the edited pair is sorted by its new
        ' mean.
        ReturnProbabilityAsAnArray(ldProbability)
        ReturnVarianceAttributesAsAnArray(ldVariance)

        ' Colours are reordered by the probability key, and the result comes back in llColor.
        SortThreeSingleArraysByFirstArray(ldProbability, ldVariance, mlColor, _
            True, ldAlphaOld, ldBetaOld, llColor, _
            alOriginalPositionOfResortedIndexValues, lbSortSuccessful)
        mlColor = CType(llColor.Clone, Integer())

        ' Alpha and beta are then reordered by the same probability key, so all three lists stay
        ' aligned.
        SortThreeSingleArraysByFirstArray(ldProbability, mdAlpha, mdBeta, _
            True, ldProbabilityOld, ldAlphaOld, ldBetaOld, _
            alOriginalPositionOfResortedIndexValues, _
            lbSortSuccessful, True)
        mdAlpha = CType(ldAlphaOld.Clone, Double())
        mdBeta = CType(ldBetaOld.Clone, Double())

    End Sub

    'Purpose: Adds a new alpha, beta, and color combination
    Public Sub AddANewAttribute(ByRef adNewAlpha As Double, ByRef adNewBeta As Double, _
        ByRef alNewColor As Integer, ByRef alOriginalPositionOfResortedIndexes() As Integer)

        Dim ldProbability() As Double
        Dim ldProbabilityOld() As Double
        Dim ldAlphaOld() As Double
        Dim ldBetaOld() As Double
        Dim ldVariance() As Double
        Dim lbSortSuccessful As Boolean
        Dim llColor() As Integer
        Dim llNewNumberOfValues As Integer

        'Increase memory allocation by one 
        llNewNumberOfValues = NumberOfValues + 1
        ' Grows each list by one; the new pair goes at the end and the sort then moves it into
        ' place.
        ReDim Preserve mdAlpha(llNewNumberOfValues)
        ReDim Preserve mdBeta(llNewNumberOfValues)
        ReDim Preserve mlColor(llNewNumberOfValues)

        'store new values in the array
        mdAlpha(llNewNumberOfValues) = adNewAlpha
        mdBeta(llNewNumberOfValues) = adNewBeta
        mlColor(llNewNumberOfValues) = alNewColor

        'Now place new array values into their correct (sorted) position
        ReturnProbabilityAsAnArray(ldProbability)
        ReturnVarianceAttributesAsAnArray(ldVariance)

        SortThreeSingleArraysByFirstArray(ldProbability, ldVariance, mlColor, True, _
            ldAlphaOld, ldBetaOld, llColor, alOriginalPositionOfResortedIndexes, lbSortSuccessful)
        mlColor = CType(llColor.Clone, Integer())

        SortThreeSingleArraysByFirstArray(ldProbability, mdAlpha, mdBeta, True, _
            ldProbabilityOld, ldAlphaOld, ldBetaOld, alOriginalPositionOfResortedIndexes, lbSortSuccessful, True)
        mdAlpha = CType(ldAlphaOld.Clone, Double())
        mdBeta = CType(ldBetaOld.Clone, Double())

    End Sub

    'Purpose: Returns the value of the variances
    'Accepts: ByRef adVariance() as Double - Array of variances, returned
    'Returns: ByRef adVariance() as Double
    'Revised: 5/17/2006 overhaul
    Public Sub ReturnVarianceAttributesAsAnArray(ByRef adVariance() As Double)
        Dim llIndex As Integer

        'return the variance values stores in an array
        If NumberOfValues > 0 Then ReDim adVariance(NumberOfValues)

        For llIndex = 1 To NumberOfValues
            adVariance(llIndex) = Variance(llIndex)
        Next llIndex
    End Sub

    'Purpose: Returns an array of the Probability values
    'Accepts: ByRef adProbability() as Double - Array of probabilities, returned
    'Returns: ByRef adProbability() as Double
    'Revised: 5/17/2006 overhaul
    Public Sub ReturnProbabilityAsAnArray(ByRef adProbability() As Double)
        Dim llIndex As Integer

        'return the probability values stores in an array
        If NumberOfValues > 0 Then ReDim adProbability(NumberOfValues)

        For llIndex = 1 To NumberOfValues
            adProbability(llIndex) = Probability(llIndex)
        Next llIndex
    End Sub


    ''' <summary>
    ''' Default property. An index out of range, or an empty list, reads as 0 instead of raising an
    ''' error.
    ''' </summary>
    Default Public Property alpha(ByVal alIndex As Integer) As Double
        Get
            On Error Resume Next
            If alIndex > UBound(mdAlpha) Then
                alpha = RGB(0, 0, 0)
            Else
                alpha = mdAlpha(alIndex)
            End If
        End Get
        Set(ByVal Value As Double)
            On Error Resume Next
            ' Grows only this list to fit the index. It neither re-sorts nor grows beta and
            ' colour, so the lists can end up different lengths.
            If alIndex > UBound(mdAlpha) Then ReDim Preserve mdAlpha(alIndex)
            ' When the array is Nothing, UBound raises; this creates the array instead.
            If Err.Number > 0 Then ReDim Preserve mdAlpha(alIndex)
            mdAlpha(alIndex) = Value
        End Set
    End Property

    Public Property color(ByVal alIndex As Integer) As Integer
        Get
            On Error Resume Next
            If alIndex > UBound(mlColor) Then
                color = RGB(0, 0, 0)
            Else
                color = mlColor(alIndex)
            End If
        End Get
        Set(ByVal Value As Integer)
            On Error Resume Next
            If alIndex > UBound(mlColor) Then ReDim Preserve mlColor(alIndex)
            If Err.Number > 0 Then ReDim Preserve mlColor(alIndex)
            mlColor(alIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' Mean of the beta distribution for the pair, rounded to two decimals.
    ''' </summary>
    Public ReadOnly Property Probability(ByVal alIndex As Integer) As Double
        Get
            On Error Resume Next
            If alIndex > UBound(mdAlpha) Then
                Probability = 0
            Else
                Probability = Mu(mdAlpha(alIndex), mdBeta(alIndex))
            End If
            ' For example, alpha 1 and beta 2 give 0.333..., stored as 0.33.
            Probability = CDbl(Format(Probability, "#.##"))
        End Get
    End Property

    'Purpose: Returns the variance corresponding to an index's alpha and beta
    'Accepts: alIndex - The index to return the variance of
    'Returns: Read only variance of the element at alIndex's parameters
    'Revised: 5/17/2006 overhaul
    Public ReadOnly Property Variance(ByVal alIndex As Integer) As Double
        Get
            On Error Resume Next
            If alIndex > UBound(mdAlpha) Then
                Variance = 0
            Else
                ' For example, alpha 1 and beta 1 give 1 / (4 * 3) = 0.0833.
                Variance = Sigma(mdAlpha(alIndex), mdBeta(alIndex))
            End If
        End Get
    End Property

    Public Property beta(ByVal alIndex As Integer) As Double
        Get
            On Error Resume Next
            If alIndex > UBound(mdBeta) Then
                beta = RGB(0, 0, 0)
            Else
                beta = mdBeta(alIndex)
            End If
        End Get
        Set(ByVal Value As Double)
            On Error Resume Next
            If alIndex > UBound(mdBeta) Then ReDim Preserve mdBeta(alIndex)
            If Err.Number > 0 Then ReDim Preserve mdBeta(alIndex)
            mdBeta(alIndex) = Value
        End Set
    End Property

    'Purpose: Removes an Alpha,Beta,Color combination from the list
    'Accepts: Index of the element to remove
    'Returns: void 
    'Revised: 5/17/2006 overhaul
    Public Sub DeleteAnAttribute(ByRef alAttributeIndex As Integer)
        Dim llIndex As Integer
        Dim llNewNumberOfValues As Integer

        With Me
            llNewNumberOfValues = .NumberOfValues - 1
            ' Index must lie within 1 to NumberOfValues. Later entries shift down one place, so
            ' the order is kept without re-sorting.
            For llIndex = alAttributeIndex To llNewNumberOfValues
                mdAlpha(llIndex) = mdAlpha(llIndex + 1)
                mdBeta(llIndex) = mdBeta(llIndex + 1)
                ' Read through the property, so a missing colour shifts in as 0.
                mlColor(llIndex) = .color(llIndex + 1)
            Next llIndex

            'Lower the array number of values by one
            ReDim Preserve mdAlpha(llNewNumberOfValues)
            ReDim Preserve mdBeta(llNewNumberOfValues)
            ReDim Preserve mlColor(llNewNumberOfValues)
        End With
    End Sub

    'Purpose: returns the number of combinations in this list
    'Accepts: N/A
    'Returns: the number of values in the list
    'Revised: 5/17/2006 overhaul
    Public ReadOnly Property NumberOfValues() As Integer
        Get
            On Error Resume Next
            ' Slot 0 is not counted, so the upper bound equals the number of pairs. A Nothing list
            ' gives 0.
            NumberOfValues = UBound(mdAlpha)
            If Err.Number > 0 Then NumberOfValues = 0
        End Get
    End Property

    'Purpose: computes sigma (variance) of a the beta distribution
    'Accepts: adAlpha - Alpha parameter associated with selected quantile
    '         adBeta - Beta parameter associated with selected quantile
    'Returns: Function - Sigma - The variance of this alpha beta pair
    'Revised: 5/17/2006 overhaul
    Private Function Sigma(ByRef adAlpha As Double, ByRef adBeta As Double) As Double

        'returns the variance
        If adAlpha <= 0 Or adBeta <= 0 Then
            ' Parameters of zero or less return -1E20 as a marker rather than a variance.
            Sigma = -(10 ^ 20)
        Else
            Sigma = (adAlpha * adBeta) / (((Math.Pow((adAlpha + adBeta), 2)) * ((adAlpha + adBeta) + 1)))
        End If
    End Function

    Private Function Mu(ByRef adAlpha As Double, ByRef adBeta As Double) As Double

        'returns the probability
        If adAlpha <= 0 Or adBeta <= 0 Then
            Mu = -10 ^ 20
        Else
            ' Mean alpha / (alpha + beta); for example, 2 and 1 give 0.67.
            Mu = adAlpha / (adAlpha + adBeta)
        End If
    End Function

    'Purpose: Sets the default alpha, beta, and color values ready to be edited
    'Accepts:
    'Returns: Nothing - Void function
    'Revised: 5/17/2006 overhaul
    Public Sub SetToDefaultValues()

        ' Seven pairs in slots 1 to 7, with means of about 0.0099, 0.1, 0.33, 0.5, 0.67, 0.9 and
        ' 0.99. Slot 0 holds the -1E20 marker with white.
        mlDefaultNumberOfCombinations = 7
        ReDim mdBeta(mlDefaultNumberOfCombinations)
        ReDim mdAlpha(mlDefaultNumberOfCombinations)
        ReDim mlColor(mlDefaultNumberOfCombinations)

        mdAlpha(0) = -(10 ^ 20)
        mdAlpha(1) = 0.01
        mdAlpha(2) = 1
        mdAlpha(3) = 1
        mdAlpha(4) = 1
        mdAlpha(5) = 2
        mdAlpha(6) = 9
        mdAlpha(7) = 1

        mdBeta(0) = -(10 ^ 20)
        mdBeta(1) = 1
        mdBeta(2) = 9
        mdBeta(3) = 2
        mdBeta(4) = 1
        mdBeta(5) = 1
        mdBeta(6) = 1
        mdBeta(7) = 0.01

        mlColor(0) = RGB(255, 255, 255)
        mlColor(1) = RGB(0, 0, 0)
        mlColor(2) = RGB(255, 0, 255)
        mlColor(3) = RGB(0, 0, 255)
        mlColor(4) = RGB(0, 255, 0)
        mlColor(5) = RGB(255, 255, 0)
        mlColor(6) = RGB(255, 153, 0)
        mlColor(7) = RGB(255, 0, 0)

    End Sub

    'Purpose: class initializer
    Public Sub New()
        MyBase.New()
        SetToDefaultValues()
    End Sub
End Class
