' Holds the settings of one variogram direction (lag count, length and tolerance, plus horizontal
' and Z angles, tolerances and bandwidths) along with per-bin raw sums and the averaged lag
' results. A caller sizes the raw arrays, either through SetRawAndFinalArrayBounds or through the
' indexed setters that grow them. It fills distance sums, value sums and pair counts per bin, then
' calls DetermineLagDistanceAndLagValuesBasedOnCurrentRawResults to build the averaged arrays read
' by Lags, LagValues, NumberOfPairs and NumOfLags. All arrays are 1-based, with slot 0 unused.
' Settings start at the missing value, which IsParameterized tests against, and Clone and SetClass
' give copies that share no arrays.
Option Strict Off
Option Explicit On
Public Class clsVariographyDirection
    Private msCaption As String
    Private mlLagNumber As Integer
    Private mdLagLength As Double
    Private mdLagTolerance As Double
    Private mdHorizontalAngle As Double
    Private mdHorizontalAngleTolerance As Double
    Private mdHorizontalBandwidth As Double
    Private mdZAngle As Double
    Private mdZAngleTolerance As Double
    Private mdZBandwidth As Double
    Private mbParameterized As Boolean
    ''' <summary>
    ''' Averaged results, one entry per non-empty bin, packed from index 1 by
    ''' DetermineLagDistanceAndLagValuesBasedOnCurrentRawResults.
    ''' </summary>
    Private mdLag() As Double
    Private mdLagValue() As Double
    Private mlNumberOfPairs() As Integer

    ''' <summary>
    ''' Raw accumulators indexed by bin; a bin whose pair count is 0 is left out of the averaged
    ''' results.
    ''' </summary>
    Private mdRawSumOfActualLagDistances() As Double
    Private mdRawSemiVariogramValues() As Double
    Private mlRawNumberOfPairs() As Integer


    Private mbUseOnlySelectedData As Boolean
    Private mbThreeDimensional As Boolean
    ''' <summary>
    ''' Marker for an unset setting, -999 after New; ReSetClass replaces it and SetClass leaves it
    ''' alone.
    ''' </summary>
    Private mdMissingVal As Double

    Public Sub DetermineLagDistanceAndLagValuesBasedOnCurrentRawResults()

        Dim llIndex As Integer
        Dim llUseIndex As Integer
        llUseIndex = 0
        ' Sized to the largest index the loop can reach, because the packed results can never
        ' outnumber the bins.
        ReDim mdLag(mlLagNumber + 2)
        ReDim mdLagValue(mlLagNumber + 2)
        ReDim mlNumberOfPairs(mlLagNumber + 2)

        ' dont use the first lag, because it is 0
        For llIndex = 1 To mlLagNumber + 2
            ' Empty bins are skipped and later bins move down. For example, raw pair counts 4, 0,
            ' 2 with distance sums 10, 0, 9 and value sums 8, 0, 6 give lags 2.5 and 4.5, values
            ' 1.0 and 1.5, and upper bound 2.
            If mlRawNumberOfPairs(llIndex) > 0 Then
                llUseIndex = llUseIndex + 1
                mdLag(llUseIndex) = mdRawSumOfActualLagDistances(llIndex) / mlRawNumberOfPairs(llIndex)
                ' The bin's value sum divided by its pair count, then halved.
                mdLagValue(llUseIndex) = (mdRawSemiVariogramValues(llIndex) / mlRawNumberOfPairs(llIndex)) * 0.5
                mlNumberOfPairs(llUseIndex) = mlRawNumberOfPairs(llIndex)
            End If
        Next llIndex
        ' Trimmed so the upper bound equals the number of non-empty bins, which NumOfLags reports;
        ' with no pairs at all, only slot 0 remains.
        ReDim Preserve mdLag(llUseIndex)
        ReDim Preserve mdLagValue(llUseIndex)
        ReDim Preserve mlNumberOfPairs(llUseIndex)

    End Sub
    ''' <summary>
    ''' Computed from the settings rather than read from the Parameterized flag, which is stored
    ''' separately and is not updated by this test. The Z settings count only when ThreeDimensional
    ''' is on.
    ''' </summary>
    Public ReadOnly Property IsParameterized() As Boolean
        Get
            Dim lbParameterized As Boolean
            lbParameterized = True
            ' The Integer lag count is compared with the Double missing value, so a count left at
            ' -999 also counts as unset.
            If (mdHorizontalAngle = mdMissingVal) Or (mdHorizontalAngleTolerance = mdMissingVal) Or (mdHorizontalBandwidth = mdMissingVal) Or (mlLagNumber = mdMissingVal) Or (mdLagLength = mdMissingVal) Or (mdLagTolerance = mdMissingVal) Then
                lbParameterized = False
            ElseIf mbThreeDimensional = True Then
                If (mdZAngle = mdMissingVal) Or (mdZAngleTolerance = mdMissingVal) Or (mdZBandwidth = mdMissingVal) Then
                    lbParameterized = False
                End If
            End If
            IsParameterized = lbParameterized

        End Get
    End Property

    Public Property ThreeDimensional() As Boolean
        Get
            ThreeDimensional = mbThreeDimensional
        End Get
        Set(ByVal Value As Boolean)
            mbThreeDimensional = Value
        End Set
    End Property

    Public Property Caption() As String
        Get
            Caption = msCaption
        End Get
        Set(ByVal Value As String)
            msCaption = Value
        End Set
    End Property

    Public Property UseOnlySelectedData() As Boolean
        Get
            UseOnlySelectedData = mbUseOnlySelectedData
        End Get
        Set(ByVal Value As Boolean)
            mbUseOnlySelectedData = Value
        End Set
    End Property

    Public Property LagNumber() As Integer
        Get
            LagNumber = mlLagNumber
        End Get
        Set(ByVal Value As Integer)
            mlLagNumber = Value
        End Set
    End Property

    Public Property HorizontalAngle() As Double
        Get
            HorizontalAngle = mdHorizontalAngle
        End Get
        Set(ByVal Value As Double)
            mdHorizontalAngle = Value
        End Set
    End Property

    ''' <summary>
    ''' Default property over the averaged pair counts. Reading past the end fails, but writing past
    ''' it grows the array.
    ''' </summary>
    Default Public Property NumberOfPairs(ByVal Index As Integer) As Integer
        Get
            NumberOfPairs = mlNumberOfPairs(Index)
        End Get
        Set(ByVal Value As Integer)
            Dim lIndex As Integer
            ' When the array is Nothing, GetUpperBound raises an error that is caught here and
            ' treated as bound 0, so ReDim Preserve then creates the array at the needed size.
            On Error Resume Next
            lIndex = mlNumberOfPairs.GetUpperBound(0)
            If Err.Number > 0 Then
                lIndex = 0
            End If
            If Index > lIndex Then
                ReDim Preserve mlNumberOfPairs(Index)
            End If
            mlNumberOfPairs(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Same grow-on-write pattern as NumberOfPairs, applied to the raw pair counts.
    ''' </summary>
    Public Property RawNumberOfPairs(ByVal Index As Integer) As Integer
        Get
            RawNumberOfPairs = mlRawNumberOfPairs(Index)
        End Get
        Set(ByVal Value As Integer)
            Dim lIndex As Integer
            On Error Resume Next
            lIndex = mlRawNumberOfPairs.GetUpperBound(0)
            If Err.Number > 0 Then
                lIndex = 0
            End If
            If Index > lIndex Then
                ReDim Preserve mlRawNumberOfPairs(Index)
            End If
            mlRawNumberOfPairs(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Same grow-on-write pattern, applied to the raw sum of lag distances per bin.
    ''' </summary>
    Public Property RawSumOfActualLagDistances(ByVal Index As Integer) As Double
        Get
            RawSumOfActualLagDistances = mdRawSumOfActualLagDistances(Index)
        End Get
        Set(ByVal Value As Double)
            Dim lIndex As Integer
            On Error Resume Next
            lIndex = mdRawSumOfActualLagDistances.GetUpperBound(0)
            If Err.Number > 0 Then
                lIndex = 0
            End If
            If Index > lIndex Then
                ReDim Preserve mdRawSumOfActualLagDistances(Index)
            End If
            mdRawSumOfActualLagDistances(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Same grow-on-write pattern, applied to the raw value sums that are averaged and halved into
    ''' LagValues.
    ''' </summary>
    Public Property RawSemiVariogramValues(ByVal Index As Integer) As Double
        Get
            RawSemiVariogramValues = mdRawSemiVariogramValues(Index)
        End Get
        Set(ByVal Value As Double)
            Dim lIndex As Integer
            On Error Resume Next
            lIndex = mdRawSemiVariogramValues.GetUpperBound(0)
            If Err.Number > 0 Then
                lIndex = 0
            End If
            If Index > lIndex Then
                ReDim Preserve mdRawSemiVariogramValues(Index)
            End If
            mdRawSemiVariogramValues(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Hands out the same array objects rather than copies, so changes the caller makes show up in
    ''' this instance. Slot 0 is included and unused.
    ''' </summary>
    Public Sub ReturnLagsAndLagValuesAsArrays(ByRef adLags() As Double, ByRef adLagValues() As Double)
        adLags = mdLag
        adLagValues = mdLagValue

    End Sub
    Public Property Lags(ByVal Index As Integer) As Double
        Get
            Lags = mdLag(Index)
        End Get
        Set(ByVal Value As Double)
            Dim lIndex As Integer
            On Error Resume Next
            lIndex = mdLag.GetUpperBound(0)
            If Err.Number > 0 Then
                lIndex = 0
            End If
            If Index > lIndex Then
                ReDim Preserve mdLag(Index)
            End If
            mdLag(Index) = Value

        End Set
    End Property
    Public Property LagValues(ByVal Index As Integer) As Double
        Get
            LagValues = mdLagValue(Index)
        End Get
        Set(ByVal Value As Double)
            Dim lIndex As Integer
            On Error Resume Next
            lIndex = mdLagValue.GetUpperBound(0)
            If Err.Number > 0 Then
                lIndex = 0
            End If
            If Index > lIndex Then
                ReDim Preserve mdLagValue(Index)
            End If
            mdLagValue(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Equal to the number of lags only because the arrays are 1-based; it is 0 when mdLag is
    ''' Nothing or holds only slot 0.
    ''' </summary>
    Public ReadOnly Property NumOfLags() As Integer
        Get
            Dim llNumLags As Integer
            On Error Resume Next
            llNumLags = mdLag.GetUpperBound(0)
            If Err.Number > 0 Then
                llNumLags = 0
            End If
            NumOfLags = llNumLags
        End Get
    End Property

    Public Property ZAngle() As Double
        Get
            ZAngle = mdZAngle
        End Get
        Set(ByVal Value As Double)
            mdZAngle = Value
        End Set
    End Property
    Public Property Parameterized() As Boolean
        Get
            Parameterized = mbParameterized
        End Get
        Set(ByVal Value As Boolean)
            mbParameterized = Value
        End Set
    End Property

    Public Property ZBandwidth() As Double
        Get
            ZBandwidth = mdZBandwidth
        End Get
        Set(ByVal Value As Double)
            mdZBandwidth = Value
        End Set
    End Property

    Public Property ZAngleTolerance() As Double
        Get
            ZAngleTolerance = mdZAngleTolerance
        End Get
        Set(ByVal Value As Double)
            mdZAngleTolerance = Value
        End Set
    End Property

    Public Property HorizontalAngleTolerance() As Double
        Get
            HorizontalAngleTolerance = mdHorizontalAngleTolerance
        End Get
        Set(ByVal Value As Double)
            mdHorizontalAngleTolerance = Value
        End Set
    End Property

    Public Property HorizontalBandwidth() As Double
        Get
            HorizontalBandwidth = mdHorizontalBandwidth
        End Get
        Set(ByVal Value As Double)
            mdHorizontalBandwidth = Value
        End Set
    End Property
    Public Property LagLength() As Double
        Get
            LagLength = mdLagLength
        End Get
        Set(ByVal Value As Double)
            mdLagLength = Value
        End Set
    End Property

    Public Property LagTolerance() As Double
        Get
            LagTolerance = mdLagTolerance
        End Get
        Set(ByVal Value As Double)
            mdLagTolerance = Value
        End Set
    End Property
    ''' <summary>
    ''' A copy with its own arrays: every setting, the missing value and all lag bins.
    ''' </summary>
    Public Function Clone() As clsVariographyDirection
        Dim lclsNew As clsVariographyDirection
        ' MemberwiseClone copies the scalars but would share the arrays, so each array is cloned
        ' again below.
        lclsNew = CType(MemberwiseClone(), clsVariographyDirection)
        With lclsNew
            If Not mdLag Is Nothing Then .mdLag = mdLag.Clone
            If Not mdLagValue Is Nothing Then .mdLagValue = mdLagValue.Clone
            If Not mlNumberOfPairs Is Nothing Then .mlNumberOfPairs = mlNumberOfPairs.Clone
            If Not mdRawSumOfActualLagDistances Is Nothing Then .mdRawSumOfActualLagDistances = mdRawSumOfActualLagDistances.Clone
            If Not mdRawSemiVariogramValues Is Nothing Then .mdRawSemiVariogramValues = mdRawSemiVariogramValues.Clone
            If Not mlRawNumberOfPairs Is Nothing Then .mlRawNumberOfPairs = mlRawNumberOfPairs.Clone
        End With
        Clone = lclsNew
    End Function
    ''' <summary>
    ''' Every array is cut down to a single slot 0, and every setting is marked unset, so
    ''' IsParameterized returns False afterwards. ThreeDimensional keeps its current value.
    ''' </summary>
    Public Sub ReSetClass(ByRef adMissingVal As Double)
        ReSetLagArray()
        ReSetLagValueArray()
        ReSetNumPairsArray()
        ReSetRawNumPairsArray()
        ReSetRawSemivariogramValues()
        ReSetSumOfActualLagDistances()
        msCaption = ""
        mlLagNumber = adMissingVal
        mdLagLength = adMissingVal
        mdLagTolerance = adMissingVal
        mdHorizontalAngle = adMissingVal
        mdHorizontalAngleTolerance = adMissingVal
        mdHorizontalBandwidth = adMissingVal
        mdZAngle = adMissingVal
        mdZAngleTolerance = adMissingVal
        mdZBandwidth = adMissingVal
        mbParameterized = False
        mbUseOnlySelectedData = False
        mdMissingVal = adMissingVal

    End Sub
    ''' <summary>
    ''' Copies settings element by element, so no arrays are shared with aclsNew. The averaged arrays
    ''' are sized from aclsNew.NumOfLags and the raw arrays from aclsNew's raw array bounds. The missing value
    ''' is not copied; this instance keeps its own.
    ''' </summary>
    Public Sub SetClass(ByRef aclsNew As clsVariographyDirection)
        Dim llIndex As Integer
        With aclsNew
            msCaption = .Caption
            mlLagNumber = .LagNumber
            mdLagLength = .LagLength
            mdLagTolerance = .LagTolerance
            mdHorizontalAngle = .HorizontalAngle
            mdHorizontalAngleTolerance = .HorizontalAngleTolerance
            mdHorizontalBandwidth = .HorizontalBandwidth
            mdZAngle = .ZAngle
            mdZAngleTolerance = .ZAngleTolerance
            mbParameterized = .Parameterized
            mbUseOnlySelectedData = .UseOnlySelectedData
            mbThreeDimensional = .ThreeDimensional
            mdZBandwidth = .ZBandwidth
            ' NumOfLags is the upper bound of aclsNew's lag array, and the pair-count and
            ' lag-value arrays are read up to the same index. They must therefore be at least that
            ' long.
            ReDim mdLag(.NumOfLags)
            For llIndex = 1 To .NumOfLags
                mdLag(llIndex) = .Lags(llIndex)
            Next llIndex
            ReDim mdLagValue(.NumOfLags)
            For llIndex = 1 To .NumOfLags
                mdLagValue(llIndex) = .LagValues(llIndex)
            Next llIndex
            ReDim mlNumberOfPairs(.NumOfLags)
            For llIndex = 1 To .NumOfLags
                mlNumberOfPairs(llIndex) = .NumberOfPairs(llIndex)
            Next llIndex

            ' Reads aclsNew's private raw arrays directly, so each must exist. New and ReSetClass
            ' always leave at least slot 0.
            ReDim mlRawNumberOfPairs(.mlRawNumberOfPairs.GetUpperBound(0))
            For llIndex = 1 To .mlRawNumberOfPairs.GetUpperBound(0)
                mlRawNumberOfPairs(llIndex) = .RawNumberOfPairs(llIndex)
            Next llIndex


            ReDim mdRawSumOfActualLagDistances(.mdRawSumOfActualLagDistances.GetUpperBound(0))
            For llIndex = 1 To .mdRawSumOfActualLagDistances.GetUpperBound(0)
                mdRawSumOfActualLagDistances(llIndex) = .RawSumOfActualLagDistances(llIndex)
            Next llIndex

            ReDim mdRawSemiVariogramValues(.mdRawSemiVariogramValues.GetUpperBound(0))
            For llIndex = 1 To .mdRawSemiVariogramValues.GetUpperBound(0)
                mdRawSemiVariogramValues(llIndex) = .RawSemiVariogramValues(llIndex)
            Next llIndex
        End With


    End Sub
    ''' <summary>
    ''' ReDim without Preserve, so all six arrays come back zeroed. Before the averaging step, the
    ''' bound must be at least LagNumber + 2.
    ''' </summary>
    Public Sub SetRawAndFinalArrayBounds(ByRef alUpperBound)

        ReDim mdRawSumOfActualLagDistances(alUpperBound)
        ReDim mdRawSemiVariogramValues(alUpperBound)
        ReDim mlRawNumberOfPairs(alUpperBound)

        ReDim mdLag(alUpperBound)
        ReDim mdLagValue(alUpperBound)
        ReDim mlNumberOfPairs(alUpperBound)

    End Sub
    ''' <summary>
    ''' Each ReSet routine leaves a one-element array instead of Nothing, so later GetUpperBound
    ''' calls return 0 instead of raising an error.
    ''' </summary>
    Public Sub ReSetLagArray()
        ReDim mdLag(0)

    End Sub
    Public Sub ReSetSumOfActualLagDistances()
        ReDim mdRawSumOfActualLagDistances(0)

    End Sub
    Public Sub ReSetRawSemivariogramValues()
        ReDim mdRawSemiVariogramValues(0)

    End Sub
    Public Sub ReSetLagValueArray()
        ReDim mdLagValue(0)

    End Sub
    Public Sub ReSetNumPairsArray()
        ReDim mlNumberOfPairs(0)

    End Sub
    Public Sub ReSetRawNumPairsArray()
        ReDim mlRawNumberOfPairs(0)

    End Sub
    ''' <summary>
    ''' Uses -999 as the missing value, so every setting starts unset and IsParameterized returns
    ''' False until all of them are assigned.
    ''' </summary>
    Public Sub New()
        ReSetClass(-999)
    End Sub
End Class
