' Stores one modeled value per node of a grid definition and answers questions about them: whether
' a point's value lies above the model at its nearest node, and what the smallest and largest
' modeled values are. ModeledValues is a flat, 1-based, row-major array of NumberOfX times
' NumberOfY entries, and the methods here never read slot 0. Assigning GridDefinition reallocates
' and clears that array, so values must be written only after the grid is set. The constructor
' starts with a 50 by 50 grid.
Option Strict Off
Option Explicit On

Public Class clsSpatialModel

    Dim mclsGridDefinition As clsGridDefinition
    Public ModeledValues() As Double
    Dim mclsLayerDesign As clsLayerDesign


    Public Property LayerDesign() As clsLayerDesign
        Get
            LayerDesign = mclsLayerDesign
        End Get
        Set(Value As clsLayerDesign)
            mclsLayerDesign = Value
        End Set
    End Property


    Public Function Clone() As clsSpatialModel

        ' If a step fails, for example because the layer design is Nothing, execution simply moves
        ' on and the clone keeps that member's default.
        On Error Resume Next


        Clone = New clsSpatialModel

        Clone.LayerDesign = mclsLayerDesign.Clone
        ' GridDefinition has to be assigned before ModeledValues, because its setter reallocates
        ' the array and would wipe copied values.
        Clone.GridDefinition = mclsGridDefinition.Clone
        Clone.ModeledValues = ModeledValues.Clone

    End Function

    Public Function AboveTheModeledValue(ByRef adX As Double, ByRef adY As Double, ByRef adValue As Double) As Boolean


        Dim llColumn As Integer
        Dim llRow As Integer

        AboveTheModeledValue = False

        ' The flat index is (row - 1) * NumberOfX + column, so on a 50-column grid, row 3, column
        ' 7 reads slot 107.
        With mclsGridDefinition

            'retrive the appropriate grid node using a closest node procedure
            .BlockRowAndColumnGivenXAndY(adX, adY, llRow, llColumn, False)

            'test to see if this is a value above the model
            If adValue > ModeledValues((llRow - 1) * mclsGridDefinition.NumberOfX + llColumn) Then
                AboveTheModeledValue = True
            End If

        End With

    End Function

    Public Property GridDefinition() As clsGridDefinition
        Get
            GridDefinition = mclsGridDefinition
        End Get
        Set(Value As clsGridDefinition)
            mclsGridDefinition = Value
            ' The array is reallocated at every assignment and earlier values are lost.
            ReDim ModeledValues(mclsGridDefinition.NumberOfX * mclsGridDefinition.NumberOfY)

        End Set
    End Property

    Public Function MinimumModeledValue() As Double


        Dim llRow As Integer


        ' The starting value is a large sentinel, and it is returned unchanged when the grid has
        ' no nodes.
        MinimumModeledValue = 1.0E+20

        For llRow = 1 To mclsGridDefinition.NumberOfX * mclsGridDefinition.NumberOfY
            If ModeledValues(llRow) < MinimumModeledValue Then
                MinimumModeledValue = ModeledValues(llRow)
            End If
        Next llRow

    End Function


    Public Function MaximumModeledValue() As Double


        Dim llRow As Integer


        ' Mirrors the minimum: a large negative sentinel that any real value replaces.
        MaximumModeledValue = -1.0E+20

        For llRow = 1 To mclsGridDefinition.NumberOfX * mclsGridDefinition.NumberOfY
            If ModeledValues(llRow) > MaximumModeledValue Then
                MaximumModeledValue = ModeledValues(llRow)
            End If
        Next llRow

    End Function


    Public Sub New()

        mclsGridDefinition = New clsGridDefinition

        With mclsGridDefinition

            .GridSpecificationBySize = False
            .NumberOfX = 50
            .NumberOfY = 50

        End With

        ReDim ModeledValues(mclsGridDefinition.NumberOfX * mclsGridDefinition.NumberOfY)


    End Sub

End Class
