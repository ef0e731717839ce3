''' <summary>
''' Holds a table that maps continuous ranges, each with a minimum and a maximum, to category
''' values, kept as three parallel arrays indexed together with entries from 1 and slot 0 unused,
''' plus a separate EverythingElse value. The constructor seeds one range from 0 to 1 that maps to
''' category 0. AddARange appends, DeleteARange removes by shifting later entries down, and Clone
''' copies everything into a new instance. NumberOfValues returns the last index and rebuilds the
''' default table if the arrays are missing.
''' </summary>
Public Class clsContinuousToCategory
    Public Name As String
    Public CategoryValue() As Double
    Public ContinuousMinimum() As Double
    Public ContinuousMaximum() As Double
    Public EverythingElse As Double
    Public MaximumNumberOfConversionRanges As Integer = 50
    Public Sub DeleteARange(ByRef alCategoryIndex As Integer)
        Dim i As Integer
        Dim lNewLength As Integer
        lNewLength = NumberOfValues()
        ' Shifts each later entry down one place; with entries 1 to 3, deleting 2 copies entry 3
        ' into 2, then the arrays shrink to upper bound 2.
        For i = alCategoryIndex To lNewLength - 1
            CategoryValue(i) = CategoryValue(i + 1)
            ContinuousMaximum(i) = ContinuousMaximum(i + 1)
            ContinuousMinimum(i) = ContinuousMinimum(i + 1)
        Next
        ' All three arrays must stay the same length, since only CategoryValue's bound is ever
        ' read to size them.
        ReDim Preserve CategoryValue(lNewLength - 1)
        ReDim Preserve ContinuousMaximum(lNewLength - 1)
        ReDim Preserve ContinuousMinimum(lNewLength - 1)
    End Sub
    Public Sub AddARange(ByRef adLower As Double, ByRef adUpper As Double, ByRef adCategory As Double)
        ' CategoryValue's upper bound sets the new size of all three arrays.
        Dim lUBound As Integer = CategoryValue.GetUpperBound(0)
        ReDim Preserve CategoryValue(lUBound + 1)
        ReDim Preserve ContinuousMaximum(lUBound + 1)
        ReDim Preserve ContinuousMinimum(lUBound + 1)
        CategoryValue(lUBound + 1) = adCategory
        ContinuousMaximum(lUBound + 1) = adUpper
        ContinuousMinimum(lUBound + 1) = adLower
    End Sub
    Public Function Clone() As clsContinuousToCategory
        Dim clsReturnInstance As New clsContinuousToCategory
        Dim lLength As Integer
        clsReturnInstance.Name = Name
        clsReturnInstance.EverythingElse = EverythingElse
        ' GetLength counts slot 0, so an upper bound of lLength - 1 gives the copy the same bounds
        ' as this instance.
        lLength = CategoryValue.GetLength(0)
        ReDim clsReturnInstance.CategoryValue(lLength - 1)
        ReDim clsReturnInstance.ContinuousMinimum(lLength - 1)
        ReDim clsReturnInstance.ContinuousMaximum(lLength - 1)
        Array.Copy(CategoryValue, clsReturnInstance.CategoryValue, lLength)
        Array.Copy(ContinuousMaximum, clsReturnInstance.ContinuousMaximum, lLength)
        Array.Copy(ContinuousMinimum, clsReturnInstance.ContinuousMinimum, lLength)
        Clone = clsReturnInstance
    End Function
    Public ReadOnly Property NumberOfValues() As Integer
        Get
                Dim lAnswer As Integer
                ' If CategoryValue is Nothing, GetUpperBound raises an error that is caught here,
                ' and the default one-range table is recreated so the count becomes 1.
                On Error Resume Next
                lAnswer = CategoryValue.GetUpperBound(0)
                If Err.Number > 0 Then
                    ReDim CategoryValue(1)
                    ReDim ContinuousMinimum(1)
                    ReDim ContinuousMaximum(1)
                    CategoryValue(1) = 0
                    ContinuousMinimum(1) = 0
                    ContinuousMaximum(1) = 1
                    lAnswer = 1
                End If
                NumberOfValues = lAnswer
            End Get
    End Property
    Public Sub New()
        ReDim CategoryValue(1)
        ReDim ContinuousMinimum(1)
        ReDim ContinuousMaximum(1)
        EverythingElse = 0.0#
        CategoryValue(1) = 0.0#
        ContinuousMinimum(1) = 0.0#
        ContinuousMaximum(1) = 1.0#
    End Sub
End Class
