' Checks one value against the rules switched on by the public flags, in this order: empty, date,
' predefined list, numeric. It stops at the first rule that fails, so at most one message comes
' back, and an empty message means the value passed. The Integer, Double and Boolean overloads
' turn the value into text with CStr and pass it to the private string check. Clone copies the
' flags, the key and the list of allowed values.
Option Strict Off
Option Explicit On

' Currently this class implements very limited field-level validation.
' It's developed to support the validation of optional user-alterable
' parameters used in algorithms.

Public Class clsDataRequirementsClass

    Public EmptyValueIsInvalid As Boolean
    Public MustBeNumeric As Boolean
    Public MustBeAValidDate As Boolean

    Public MustBeOneOfPredefinedValues As Boolean
    Public NumberOfPreDefinedValues As Integer
    ''' <summary>
    ''' Used from index 1 to NumberOfPreDefinedValues, and slot 0 is ignored, so the array must have
    ''' an upper bound of at least that count.
    ''' </summary>
    Public PredefinedValues() As String
    Public Key As String

    Public Function Clone() As clsDataRequirementsClass
        Dim lclsNew As New clsDataRequirementsClass
        lclsNew.EmptyValueIsInvalid = Me.EmptyValueIsInvalid
        lclsNew.MustBeNumeric = Me.MustBeNumeric
        lclsNew.MustBeAValidDate = Me.MustBeAValidDate
        lclsNew.MustBeOneOfPredefinedValues = Me.MustBeOneOfPredefinedValues
        lclsNew.NumberOfPreDefinedValues = Me.NumberOfPreDefinedValues
        lclsNew.Key = Me.Key


        ' When the source array is Nothing or the count is 0, the clone keeps a Nothing array. The
        ' predefined-value check still works then, because its loops run zero times.
        If Me.PredefinedValues IsNot Nothing Then
            If lclsNew.NumberOfPreDefinedValues > 0 Then
                ReDim lclsNew.PredefinedValues(Me.NumberOfPreDefinedValues)
                Dim lIndex As Integer
                For lIndex = 1 To Me.NumberOfPreDefinedValues
                    lclsNew.PredefinedValues(lIndex) = Me.PredefinedValues(lIndex)
                Next
            End If
        End If

        Return lclsNew

    End Function
    Public Sub ValuePassesRequirements(ByRef asValue As String, ByRef asErrorMessage As String)
        ValuePassesRequirements_String(asValue, asErrorMessage)
    End Sub
    Public Sub ValuePassesRequirements(ByRef alValue As Integer, ByRef asErrorMessage As String)
        ' The predefined-value check then compares the converted text; for example, a Boolean True
        ' is matched as "True".
        ValuePassesRequirements_String(CStr(alValue), asErrorMessage)
    End Sub
    Public Sub ValuePassesRequirements(ByRef adValue As Double, ByRef asErrorMessage As String)
        ValuePassesRequirements_String(CStr(adValue), asErrorMessage)
    End Sub
    Public Sub ValuePassesRequirements(ByRef abValue As Boolean, ByRef asErrorMessage As String)
        ValuePassesRequirements_String(CStr(abValue), asErrorMessage)
    End Sub

    Private Sub ValuePassesRequirements_String(ByRef asValue As String, ByRef asErrorMessage As String)
        ' This determines if the value passes the requirements defined in this class.
        ' If the value does not pass the requirements then the error message is returned.
        ' If the value passes the requirements then the ErrorMessage is empty.
        Dim llIndex As Integer
        Dim lbValueFound As Boolean
        Dim cReplace As String

        ' Cleared before any check, so a caller can test for an empty message to tell that the
        ' value passed.
        asErrorMessage = ""
        If EmptyValueIsInvalid = True Then
            If asValue = "" Then
                asErrorMessage = "Empty values are not allowed."
                Exit Sub
            End If
        End If

        ' Check to see if the value is a date.
        If MustBeAValidDate = True Then
            ' Removes every slash and zero (start 1, count -1 for all, binary compare), and what
            ' is left must be numeric. For example, "10/10/2000" becomes "112" and passes, while
            ' "00/00/00" becomes "", which IsNumeric rejects.
            cReplace = Replace(asValue, "/", "", 1, -1, 0)
            cReplace = Replace(cReplace, "0", "", 1, -1, 0)
            If IsNumeric(cReplace) = False Then
                asErrorMessage = "Invalid Date Format."
                Exit Sub
            End If
            ' Only text that passed the digit test reaches IsDate, which decides whether it really
            ' parses as a date.
            If IsDate(asValue) = False Then
                asErrorMessage = "Invalid Date Format."
                Exit Sub
            End If
        End If

        If MustBeOneOfPredefinedValues = True Then
            lbValueFound = False
            ' Exact string equality over the 1-based list, so "a" does not match "A" under the
            ' default binary comparison.
            For llIndex = 1 To NumberOfPreDefinedValues
                If asValue = PredefinedValues(llIndex) Then
                    lbValueFound = True
                    Exit For
                End If
            Next llIndex
            If lbValueFound = False Then
                asErrorMessage = "Value must be one of: "
                For llIndex = 1 To NumberOfPreDefinedValues
                    asErrorMessage = asErrorMessage & PredefinedValues(llIndex) & ", "
                Next llIndex
                ' Removes the trailing ", " and ends with a period; for the values A and B this
                ' gives "Value must be one of: A, B.".
                asErrorMessage = Left(asErrorMessage, asErrorMessage.Length - 2) & "."
                Exit Sub
            End If
        End If

        ' Runs last, so a value that is both unlisted and non-numeric reports only the list
        ' message.
        If MustBeNumeric = True Then
            If IsNumeric(asValue) = False Then
                asErrorMessage = "Value is not numeric."
                Exit Sub
            End If
        End If

        ' Sorry, but at present, this function can return only one
        ' error message.


    End Sub

End Class
