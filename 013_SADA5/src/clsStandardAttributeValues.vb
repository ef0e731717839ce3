' Keeps a sorted table of attribute entries, each a pair of values plus a color, held as three
' parallel 1-based arrays with slot 0 unused. Add and edit reject a pair that already exists
' elsewhere in the table, then re-sort all three arrays through SortThreeSingleArraysByFirstArray
' and pass the caller's index array on to that routine. Delete shifts later entries down. Because
' setting NumberOfAttributes reallocates all three arrays, it clears them as well as setting the
' count.
Option Strict Off
Option Explicit On

Public Class clsStandardAttributeValues

    Public FirstAttribute() As Double
    Public SecondAttribute() As Double
    Public Color() As Integer

    Private mlNumberOfAttributes As Integer


    Public Function Clone() As clsStandardAttributeValues

        Clone = New clsStandardAttributeValues

        ' This allocates the clone's arrays. The ReDim Preserve calls below then resize them to
        ' the source's upper bounds, so slot 0 is copied as well.
        Clone.NumberOfAttributes = NumberOfAttributes

        If Not FirstAttribute Is Nothing Then
            ReDim Preserve Clone.FirstAttribute(FirstAttribute.GetUpperBound(0))
            System.Array.Copy(FirstAttribute, Clone.FirstAttribute, FirstAttribute.GetLength(0))
        End If

        If Not SecondAttribute Is Nothing Then
            ReDim Preserve Clone.SecondAttribute(SecondAttribute.GetUpperBound(0))
            System.Array.Copy(SecondAttribute, Clone.SecondAttribute, SecondAttribute.GetLength(0))
        End If

        If Not Color Is Nothing Then
            ReDim Preserve Clone.Color(Color.GetUpperBound(0))
            System.Array.Copy(Color, Clone.Color, Color.GetLength(0))
        End If

    End Function

    Public Property NumberOfAttributes() As Integer
        Get
            NumberOfAttributes = mlNumberOfAttributes
        End Get
        Set(Value As Integer)
            mlNumberOfAttributes = Value
            ReDim FirstAttribute(mlNumberOfAttributes)
            ReDim SecondAttribute(mlNumberOfAttributes)
            ReDim Color(mlNumberOfAttributes)
        End Set
    End Property


    Public Sub AddANewAttribute(ByRef adFirstAttributeValue As Double, ByRef adSecondAttributeValue As Double, ByRef alAttributeRGBColor As Integer, ByRef alOriginalPositionOfResortedIndexes() As Integer)


        Dim llAttribute As Integer
        Dim ldSortedFirstAttribute() As Double
        Dim ldSortedSecondAttribute() As Double
        Dim llSortedColor() As Integer
        Dim lbSortResult As Boolean


        ' A pair already present makes the call return with nothing changed, and the index array
        ' is not passed to the sort.
        For llAttribute = 1 To mlNumberOfAttributes
            If FirstAttribute(llAttribute) = adFirstAttributeValue And SecondAttribute(llAttribute) = adSecondAttributeValue Then
                Exit Sub
            End If
        Next llAttribute

        ' The count grows by one and the new entry goes into the new last slot before sorting, so
        ' for a moment the table is unsorted.
        mlNumberOfAttributes = mlNumberOfAttributes + 1

        ReDim Preserve FirstAttribute(mlNumberOfAttributes)
        ReDim Preserve SecondAttribute(mlNumberOfAttributes)
        ReDim Preserve Color(mlNumberOfAttributes)

        FirstAttribute(mlNumberOfAttributes) = adFirstAttributeValue
        SecondAttribute(mlNumberOfAttributes) = adSecondAttributeValue
        Color(mlNumberOfAttributes) = alAttributeRGBColor

        ' The sort writes into fresh local arrays, and these then replace the three member arrays.
        SortThreeSingleArraysByFirstArray(FirstAttribute, SecondAttribute, Color, True, ldSortedFirstAttribute, ldSortedSecondAttribute, llSortedColor, alOriginalPositionOfResortedIndexes, lbSortResult)
        FirstAttribute = ldSortedFirstAttribute
        SecondAttribute = ldSortedSecondAttribute
        Color = llSortedColor

    End Sub


    Public Sub EditAnAttribute(ByRef adFirstAttributeValue As Double, ByRef adSecondAttributeValue As Double, ByRef alAttributeRGBColor As Integer, ByRef alAttributeIndex As Integer, ByRef alOriginalPositionofResortedIndexes() As Integer)


        Dim llAttribute As Integer
        Dim ldSortedFirstAttribute() As Double
        Dim ldSortedSecondAttribute() As Double
        Dim llSortedColor() As Integer
        Dim lbSortResult As Boolean


        For llAttribute = 1 To mlNumberOfAttributes
            ' The entry's own index is left out of the duplicate test, so keeping the same pair
            ' and changing only the color is accepted.
            If FirstAttribute(llAttribute) = adFirstAttributeValue And SecondAttribute(llAttribute) = adSecondAttributeValue And Not llAttribute = alAttributeIndex Then
                Exit Sub
            End If
        Next llAttribute

        ' No bounds check is made here, so alAttributeIndex must lie between 1 and
        ' NumberOfAttributes.
        FirstAttribute(alAttributeIndex) = adFirstAttributeValue
        SecondAttribute(alAttributeIndex) = adSecondAttributeValue
        Color(alAttributeIndex) = alAttributeRGBColor

        SortThreeSingleArraysByFirstArray(FirstAttribute, SecondAttribute, Color, True, ldSortedFirstAttribute, ldSortedSecondAttribute, llSortedColor, alOriginalPositionofResortedIndexes, lbSortResult)
        FirstAttribute = ldSortedFirstAttribute
        SecondAttribute = ldSortedSecondAttribute
        Color = llSortedColor

    End Sub

    Public Sub DeleteAnAttribute(ByRef alAttributeIndex As Integer)


        Dim llAttribute As Integer

        ' Example: with 4 entries, deleting index 2 sets the count to 3, copies 3 into 2 and 4
        ' into 3, then trims the arrays to an upper bound of 3. The relative order is kept, so no
        ' re-sort is needed.
        mlNumberOfAttributes = mlNumberOfAttributes - 1

        For llAttribute = alAttributeIndex To mlNumberOfAttributes
            FirstAttribute(llAttribute) = FirstAttribute(llAttribute + 1)
            SecondAttribute(llAttribute) = SecondAttribute(llAttribute + 1)
            Color(llAttribute) = Color(llAttribute + 1)
        Next llAttribute

        ReDim Preserve FirstAttribute(mlNumberOfAttributes)
        ReDim Preserve SecondAttribute(mlNumberOfAttributes)
        ReDim Preserve Color(mlNumberOfAttributes)

    End Sub

End Class
