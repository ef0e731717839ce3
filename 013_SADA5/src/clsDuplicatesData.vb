' Stores a duplicate ID and a resolvement ID for each data item, plus flags and option codes for
' how duplicates are handled, and holds four fixed explanation sentences at indexes 0 to 3. Set
' NumberOfData before writing any DuplicateID or DuplicateResolvementID, because its setter
' allocates both arrays. Clone follows the same order: it sets the count on the copy first, then
' copies entries 1 to NumberOfData.
Option Strict Off
Option Explicit On
Public Class clsDuplicatesData
    ''' <summary>
    ''' Sized 0 to 4 in New, but only indexes 0 to 3 get text, so index 4 reads back as Nothing.
    ''' </summary>
    Private msDuplicateResolvementExplanation() As String
    ''' <summary>
    ''' Both per-item arrays are sized 0 to this count. Clone copies only indexes 1 to the count, so
    ''' index 0 of each array is never carried to a copy.
    ''' </summary>
    Private mlNumberOfData As Integer
    Private mlDuplicateResolvementID() As Integer
    Private mlDuplicateID() As Integer
    Private mbDetectOptionIsAvailable As Boolean
    Private mbDateOptionIsAvailable As Boolean
    Private mbDuplicatesExist As Boolean
    Private mlValueOption As Integer
    Private mlDuplicateReductionOption As Integer
    Private mclsSADAConstants As clsSADAConstants
    ''' <summary>
    ''' NumberOfData is assigned to the copy before the loop because that setter allocates the
    ''' copy's arrays; writing IDs first would hit unallocated arrays. The explanation text is not
    ''' copied, since the copy's own constructor fills it.
    ''' </summary>
    Public Function Clone() As clsDuplicatesData
        Dim lcl As clsDuplicatesData
        Dim llI As Integer
        lcl = New clsDuplicatesData
        With lcl
            .DateOptionIsAvailable = mbDateOptionIsAvailable
            .DetectOptionIsAvailable = mbDetectOptionIsAvailable
            .NumberOfData = mlNumberOfData
            ' With a count of 3, entries 1, 2 and 3 are copied; with 0 the loop body never runs.
            For llI = 1 To mlNumberOfData
                .DuplicateID(llI) = mlDuplicateID(llI)
                .DuplicateResolvementID(llI) = mlDuplicateResolvementID(llI)
            Next
            .DuplicateReductionOption = mlDuplicateReductionOption
            .DuplicatesExist = mbDuplicatesExist
            .ValueOption = mlValueOption
        End With
        Clone = lcl
    End Function
    ''' <summary>
    ''' Default indexer. Indexes 0 to 4 are valid, and any other index raises an index-out-of-range
    ''' error.
    ''' </summary>
    Default Public ReadOnly Property DuplicateResolvementExplanation(ByVal alIndex As Integer) As String
        Get
            DuplicateResolvementExplanation = msDuplicateResolvementExplanation(alIndex)
        End Get
    End Property
    Public Property NumberOfData() As Integer
        Get
            NumberOfData = mlNumberOfData
        End Get
        Set(ByVal Value As Integer)
            ' ReDim without Preserve discards every stored ID. Setting the count again, even to
            ' the same value, clears all entries to 0, and a value of 5 gives arrays indexed 0 to
            ' 5.
            mlNumberOfData = Value
            ReDim mlDuplicateID(mlNumberOfData)
            ReDim mlDuplicateResolvementID(mlNumberOfData)
        End Set
    End Property
    Public Property DuplicateResolvementID(ByVal alIndex As Integer) As Integer
        Get
            DuplicateResolvementID = mlDuplicateResolvementID(alIndex)
        End Get
        Set(ByVal Value As Integer)
            mlDuplicateResolvementID(alIndex) = Value
        End Set
    End Property
    Public Property DuplicateID(ByVal alIndex As Integer) As Integer
        Get
            DuplicateID = mlDuplicateID(alIndex)
        End Get
        Set(ByVal Value As Integer)
            mlDuplicateID(alIndex) = Value
        End Set
    End Property
    Public Property DetectOptionIsAvailable() As Boolean
        Get
            DetectOptionIsAvailable = mbDetectOptionIsAvailable
        End Get
        Set(ByVal Value As Boolean)
            mbDetectOptionIsAvailable = Value
        End Set
    End Property
    Public Property DateOptionIsAvailable() As Boolean
        Get
            DateOptionIsAvailable = mbDateOptionIsAvailable
        End Get
        Set(ByVal Value As Boolean)
            mbDateOptionIsAvailable = Value
        End Set
    End Property
    Public Property DuplicatesExist() As Boolean
        Get
            DuplicatesExist = mbDuplicatesExist
        End Get
        Set(ByVal Value As Boolean)
            mbDuplicatesExist = Value
        End Set
    End Property
    Public Property ValueOption() As Integer
        Get
            ValueOption = mlValueOption
        End Get
        Set(ByVal Value As Integer)
            mlValueOption = Value
        End Set
    End Property
    Public Property DuplicateReductionOption() As Integer
        Get
            DuplicateReductionOption = mlDuplicateReductionOption
        End Get
        Set(ByVal Value As Integer)
            mlDuplicateReductionOption = Value
        End Set
    End Property
    Public Sub New()
        mclsSADAConstants = New clsSADAConstants
        ReDim msDuplicateResolvementExplanation(4)
        msDuplicateResolvementExplanation(0) = "All values were used."
        msDuplicateResolvementExplanation(3) = "Most recent sample date was used regardless of detection."
        msDuplicateResolvementExplanation(1) = "Only detected duplicates were used."
        msDuplicateResolvementExplanation(2) = "The most recent detected value(s) was used."
        ' Until a caller sets them, the reduction option reads -1 and the value option reads 0.
        mlDuplicateReductionOption = -1
        mlValueOption = 0
    End Sub
End Class
