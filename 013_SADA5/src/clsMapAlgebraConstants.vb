Option Strict Off
Option Explicit On
''' <summary>
''' Map algebra functions. The one-map functions (AddTo to CutAwayUsingThresholdInterval) and the
''' two-map functions (Add to CutAwayAndCombineWithSecondMapValues) are told apart by the list
''' they sit in, but frmStepMapAlgebra compares an ID from either list with cut functions of both,
''' so every ID is distinct. The code fixes no values; they run from 1 in the order the form lists
''' them. Item(id) gives the text the form lists.
''' </summary>
Public Class clsMapAlgebraConstants
    Public Const AddTo As Integer = 1
    Public Const SubtractFrom As Integer = 2
    Public Const MultiplyBy As Integer = 3
    Public Const DivideBy As Integer = 4
    Public Const NaturalLog As Integer = 5
    Public Const AntiNaturalLog As Integer = 6
    Public Const LogBase10 As Integer = 7
    Public Const AntiBase10Log As Integer = 8
    Public Const RaiseToPower As Integer = 9
    Public Const TwoAndAHalfDSmoothing As Integer = 10
    Public Const ThreeDSmoothing As Integer = 11
    Public Const ContinuousToCategory As Integer = 12
    Public Const CutAwayUsingThresholdInterval As Integer = 13
    Public Const Add As Integer = 14
    Public Const Subtract As Integer = 15
    Public Const Multiply As Integer = 16
    Public Const Divide As Integer = 17
    Public Const CutAwayBySecondMapValues As Integer = 18
    Public Const CutAwayAndCombineWithSecondMapValues As Integer = 19

    ''' <summary>
    ''' The description of a function; an unknown ID gives an empty string.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal alFunctionID As Integer) As String
        Get
            Select Case alFunctionID
                Case AddTo
                    Item = "Add a value"
                Case SubtractFrom
                    Item = "Subtract a value"
                Case MultiplyBy
                    Item = "Multiply by a value"
                Case DivideBy
                    Item = "Divide by a value"
                Case NaturalLog
                    Item = "Natural log"
                Case AntiNaturalLog
                    Item = "Anti natural log"
                Case LogBase10
                    Item = "Log base 10"
                Case AntiBase10Log
                    Item = "Anti log base 10"
                Case RaiseToPower
                    Item = "Raise to a power"
                Case TwoAndAHalfDSmoothing
                    Item = "2.5D smoothing"
                Case ThreeDSmoothing
                    Item = "3D smoothing"
                Case ContinuousToCategory
                    Item = "Continuous to category"
                Case CutAwayUsingThresholdInterval
                    Item = "Cut away using a threshold interval"
                Case Add
                    Item = "Add the second map"
                Case Subtract
                    Item = "Subtract the second map"
                Case Multiply
                    Item = "Multiply by the second map"
                Case Divide
                    Item = "Divide by the second map"
                Case CutAwayBySecondMapValues
                    Item = "Cut away by the second map's values"
                Case CutAwayAndCombineWithSecondMapValues
                    Item = "Cut away and combine with the second map's values"
                Case Else
                    Item = ""
            End Select
        End Get
    End Property
End Class
