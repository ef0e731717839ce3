' General helpers used across the program. They strip unwanted characters, replace text, split a
' string at a character and pad to fixed widths, and also offer small numeric comparisons and a
' modulo, array bound and dimension checks, and detection of the VB6 IDE through the Win32
' GetModuleFileName call. Several functions send errors to TELVIMEXErrorHandler and then return
' whatever partial result they had built. RemoveBrackets depends on
' ReplaceOccurrencesofCharWithChar, and IndexofLastPositioninStringofCharacter_NegOneIfNotThere
' depends on NumberofTimesCharacterIsInString.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Module modUtilities
    Private Declare Function GetModuleFileName Lib "kernel32" Alias "GetModuleFileNameA" (ByVal hModule As Integer, ByVal lpFileName As String, ByVal nSize As Integer) As Integer
    Public Function bRunningInVB6IDE() As Boolean
        'Used to detect if we are in the VB6 IDE or not.
        'Returns true if we are.
        Dim l As Integer
        Dim sFile As String
        ' A 255-character buffer is filled first. GetModuleFileName returns the length it wrote,
        ' and Left keeps only that much, so the check below sees the real path without trailing
        ' Chr(0) characters.
        sFile = New String(Chr(0), 255)
        l = GetModuleFileName(VB6.Support.GetHInstance().ToInt32, sFile, 255)
        sFile = Left(sFile, l)
        ' The comparison is case-insensitive: any path ending in vb6.exe counts as running inside
        ' the IDE.
        If UCase(Right(sFile, 7)) = "VB6.EXE" Then
            bRunningInVB6IDE = True
        Else
            bRunningInVB6IDE = False
        End If
        Exit Function
    End Function


    Public Function RemoveNonPrintable(ByRef str_Renamed As String) As String
        Const strModName As String = "Modules\P4InitializetheGlobalVariables.bas"
        Const strProcName As String = "RemoveNonPrintable (st"
        Dim i As Integer
        Dim thischar As Integer

        On Error GoTo ERR_RENAME
        RemoveNonPrintable = ""
        ' Keeps only codes 32 to 126, the space through the tilde. For example, "A" & vbTab & "B"
        ' becomes "AB".
        For i = 1 To Len(str_Renamed)
            thischar = Asc(Mid(str_Renamed, i, 1))
            'Printable characters, other than special characters
            If thischar >= 32 And thischar <= 126 Then
                RemoveNonPrintable = RemoveNonPrintable & Mid(str_Renamed, i, 1)
            End If
        Next i

        Exit Function

ERR_RENAME:
        Call TELVIMEXErrorHandler(strModName, strProcName, Err.Description, Err.Number, Erl(), False, False)
    End Function


    Public Function RemoveNonLetters(ByRef str_Renamed As String) As String
        Const strModName As String = "Modules\P4InitializetheGlobalVariables.bas"
        Const strProcName As String = "RemoveNonLetters(st"
        Dim i As Integer
        Dim thischar As Integer

        On Error GoTo ERR_RENAME
        RemoveNonLetters = ""
        ' Drops only space, hyphen, slash, period, backslash and question mark; digits and every
        ' other character are kept. For example, "x-y/z.w" becomes "xyzw".
        For i = 1 To Len(str_Renamed)
            If Mid(str_Renamed, i, 1) = " " Then
            ElseIf Mid(str_Renamed, i, 1) = "-" Then
            ElseIf Mid(str_Renamed, i, 1) = "/" Then
            ElseIf Mid(str_Renamed, i, 1) = "." Then
            ElseIf Mid(str_Renamed, i, 1) = "\" Then
            ElseIf Mid(str_Renamed, i, 1) = "?" Then
            Else
                RemoveNonLetters = RemoveNonLetters & Mid(str_Renamed, i, 1)
            End If
        Next i

        Exit Function

ERR_RENAME:
        Call TELVIMEXErrorHandler(strModName, strProcName, Err.Description, Err.Number, Erl(), False, False)
    End Function

    Public Function RemoveBlanks(ByRef str_Renamed As String) As String
        Const strModName As String = "Modules\P4InitializetheGlobalVariables.bas"
        Const strProcName As String = "RemoveBlanks(st"
        Dim i As Integer

        On Error GoTo ERR_RENAME
        RemoveBlanks = ""
        ' Removes only the space character, so tabs and other whitespace are kept.
        For i = 1 To Len(str_Renamed)
            If Mid(str_Renamed, i, 1) <> " " Then
                RemoveBlanks = RemoveBlanks & Mid(str_Renamed, i, 1)
            End If
        Next i

        Exit Function

ERR_RENAME:
        Call TELVIMEXErrorHandler(strModName, strProcName, Err.Description, Err.Number, Erl(), False, False)
    End Function

    Public Function strYesNo(ByRef bool As Boolean) As String
        If bool Then
            strYesNo = "Yes"
        Else
            strYesNo = "No"
        End If
    End Function

    Public Sub InsertInLongArrayAt(ByRef arr() As Integer, ByRef lngValue As Integer, ByRef Index As Integer)
        Dim NNum As Integer
        Dim i As Integer

        'Index value starts at 0!

        On Error Resume Next
        ' Errors are skipped here, so a failed UBound simply leaves NNum at 0.
        NNum = UBound(arr, 1)
        ' An Index past the current end grows the array to exactly Index and stores the value
        ' there; the new slots in between stay 0.
        If NNum < Index Then
            ReDim Preserve arr(Index)
            arr(Index) = lngValue
            Exit Sub
        End If
        ' Grows the array by one and shifts the elements from Index upward by one slot. For
        ' example, {10,20,30} with value 99 at Index 1 becomes {10,99,20,30}.
        ReDim Preserve arr(NNum + 1)
        For i = NNum + 1 To Index + 1 Step -1
            arr(i) = arr(i - 1)
        Next i
        arr(Index) = lngValue
    End Sub


    Public Sub SavePictureBoxContentstoFile(ByRef pbx_WillChangeDimensions As System.Windows.Forms.PictureBox, ByRef strfilename As String)

    End Sub
    Public Sub SaveFormContentstoFile(ByRef frmForm As System.Windows.Forms.Form, ByRef strfilename As String, Optional ByRef Width_Pixels As Integer = 200, Optional ByRef Height_Pixels As Integer = 200)

    End Sub
    Public Function bStringContainsOtherString(ByRef StringtoCheck As String, ByRef OtherString As String, Optional ByRef bIgnoreCase As Boolean = True) As Boolean
        Dim compmode As CompareMethod
        If bIgnoreCase Then
            compmode = CompareMethod.Text
        Else
            compmode = CompareMethod.Binary
        End If
        ' InStr returns the 1-based position of the first match or 0, so any match gives True. An
        ' empty OtherString is found at position 1, so it also gives True.
        bStringContainsOtherString = InStr(1, StringtoCheck, OtherString, compmode) > 0
    End Function

    Public Function FitStringIntoFixedField_PadIfNecessary(ByRef str_Renamed As String, ByRef DesiredLength As Integer) As String
        'This function forces the String or Number into a final string of length
        'DesiredLength Padding if necessary.
        'This was used for export of data to fixed width fields in
        'a text file, for compatibility with other programs.
        Dim strresult As String
        Dim Pad As Integer
        ' Cuts to DesiredLength first, then trims, then pads on the right. For example, "  abc"
        ' with length 4 gives "  ab", then "ab", then "ab  ". The result is never longer than
        ' DesiredLength.
        strresult = Trim(Left(str_Renamed, DesiredLength))
        Pad = DesiredLength - Len(strresult)
        If Pad > 0 Then
            strresult = strresult & New String(" "c, Pad)
        End If
        FitStringIntoFixedField_PadIfNecessary = strresult
    End Function

    Public Function double_tModX_X_gt_0_and_t_ge_0(ByRef t As Double, ByRef X As Double) As Double
        ' A is Static, so one value is kept across all calls instead of a fresh local being made
        ' each time.
        Static A As Double
        If X <= 0 Then
            double_tModX_X_gt_0_and_t_ge_0 = 0
            Exit Function
        End If
        ' Int rounds down toward negative infinity, so this is a floored remainder. For example,
        ' t=7.5 and X=2 gives 7.5-2*3=1.5, and t=-1 and X=3 gives -1-3*(-1)=2. The loops below
        ' adjust any result left outside the range.
        A = t - X * Int(t / X)
        If A < 0 Then
            Do While A <= 0
                A = A + System.Math.Abs(X)
            Loop
        ElseIf A > X Then
            Do While A > X
                A = A - System.Math.Abs(X)
            Loop
        End If
        double_tModX_X_gt_0_and_t_ge_0 = A
    End Function

    Public Function MinLongs(ByRef X As Integer, ByRef Y As Integer) As Integer
        ' On a tie, Y is returned; MaxLongs does the same.
        If X < Y Then
            MinLongs = X
        Else
            MinLongs = Y
        End If
    End Function

    Public Function MaxLongs(ByRef X As Integer, ByRef Y As Integer) As Integer
        If X > Y Then
            MaxLongs = X
        Else
            MaxLongs = Y
        End If
    End Function

    Public Function bArraysHaveSameUpperBound(ByRef vntArray1 As Object, ByRef vntarray2 As Object) As Boolean
        On Error GoTo ERR_ROUTINE
        ' Both arguments must be arrays. Only the upper bound of the first dimension is compared,
        ' through UpperBoundofArray.
        If Not (IsArray(vntArray1) And IsArray(vntarray2)) Then
            bArraysHaveSameUpperBound = False
            Exit Function
        End If
        bArraysHaveSameUpperBound = UpperBoundofArray(vntArray1) = UpperBoundofArray(vntarray2)
        Exit Function
ERR_ROUTINE:
        bArraysHaveSameUpperBound = False 'If an invalid array is specified.
    End Function
    Public Function Max_3Doubles(ByVal X As Double, ByVal Y As Double, ByVal Z As Double) As Double
        Const strModName As String = "Utilities.bas"
        Const strProcName As String = "Max_3Doubles(byval X, byval Y, byval Z)"
        Dim dblmax As Double

        dblmax = X
        If Y > dblmax Then dblmax = Y
        If Z > dblmax Then dblmax = Z
        Max_3Doubles = dblmax
    End Function
    Public Function UpperBoundofArray(ByRef vntArray As Object) As Integer
        'Do not use Option base 1
        On Error Resume Next
        ' If UBound raises, the error is skipped and 0 is returned. The bound is that of the first
        ' dimension only.
        UpperBoundofArray = UBound(vntArray)
    End Function
    Public Function NumberDimensionsofVariantArray(ByRef vArray As Object) As Integer
        Const strModName As String = "Modules\modUtilities.bas"
        Const strProcName As String = "NumberDimensionsofVariantArray(vArray As Varian"
        Dim nUpper As Integer
        Dim nNumDims As Integer
        Dim nDim As Integer

        On Error GoTo ERR_RENAME

        If Not IsArray(vArray) Then
            NumberDimensionsofVariantArray = 0
            Exit Function
        End If

        nNumDims = 0
        nDim = 0

        On Error Resume Next
        ' Probes UBound on dimension 1, 2 and so on until one raises, counting the probes that
        ' succeed. For a 2-D array, dimensions 1 and 2 succeed and 3 fails, giving 2.
        Do While Err.Number = 0
            nDim = nDim + 1
            nUpper = UBound(vArray, nDim)
            If Err.Number = 0 Then
                nNumDims = nNumDims + 1
            End If
        Loop
        On Error GoTo 0
        On Error GoTo ERR_RENAME

        NumberDimensionsofVariantArray = nNumDims

        Exit Function

ERR_RENAME:
        Call TELVIMEXErrorHandler(strModName, strProcName, Err.Description, Err.Number, Erl(), False, False)
        Exit Function
    End Function

    Public Function RemoveBrackets(ByVal str_Renamed As String, Optional ByRef bTrimIt As Boolean = False) As String
        Dim ReturnValue As String
        ReturnValue = str_Renamed
        ' Each bracket becomes a space rather than being removed, and bTrimIt then trims the ends.
        ' For example, "[My Table]" gives " My Table ", or "My Table" when trimming.
        RemoveBrackets = ReplaceOccurrencesofCharWithChar(ReturnValue, "[", " ", bTrimIt)
        RemoveBrackets = ReplaceOccurrencesofCharWithChar(RemoveBrackets, "]", " ", bTrimIt)
    End Function
    Public Function ReplaceOccurrencesofStringWithString(ByVal str_Renamed As String, ByRef StringtoFind As String, ByRef StringtoReplaceWith As String, Optional ByRef bTrimIt As Boolean = False) As String
        Dim i, n As Integer
        Dim j As Integer
        Dim LenFind As Integer
        Dim ReturnValue As String
        ReturnValue = str_Renamed
        i = 1
        ' The search is case-insensitive because of CompareMethod.Text.
        j = InStr(i, ReturnValue, StringtoFind, CompareMethod.Text)
        Do While j > 0
            ' The next search starts after the inserted text, so replacement text that contains
            ' the search text is not matched again. For example, "a.b.c" with "." replaced by "--"
            ' gives "a--b--c" after two passes.
            i = j + Len(StringtoReplaceWith)
            n = j + Len(StringtoFind)
            If j = 1 Then
                ReturnValue = StringtoReplaceWith & Mid(ReturnValue, n)
            Else
                ReturnValue = Left(ReturnValue, j - 1) & StringtoReplaceWith & Mid(ReturnValue, n)
            End If
            If i <= Len(ReturnValue) Then
                j = InStr(i, ReturnValue, StringtoFind, CompareMethod.Text)
            Else
                j = 0
            End If

        Loop

        If bTrimIt Then
            ReplaceOccurrencesofStringWithString = Trim(ReturnValue)
        Else
            ReplaceOccurrencesofStringWithString = ReturnValue
        End If
    End Function

    Public Function ReplaceOccurrencesofCharWithChar(ByVal str_Renamed As String, ByRef ChartoFind As String, ByRef ChartoReplaceWith As String, Optional ByRef bTrimIt As Boolean = False) As String
        Dim i As Integer
        Dim ReturnValue As String

        ReturnValue = str_Renamed

        For i = 1 To Len(ReturnValue)
            ' The Mid statement overwrites one character in place, so the string length never
            ' changes. Lower-casing both sides makes the match case-insensitive.
            If LCase(Mid(ReturnValue, i, 1)) = LCase(ChartoFind) Then Mid(ReturnValue, i, 1) = ChartoReplaceWith
        Next i

        If bTrimIt Then
            ReplaceOccurrencesofCharWithChar = Trim(ReturnValue)
        Else
            ReplaceOccurrencesofCharWithChar = ReturnValue
        End If
    End Function

    Public Function IndexofLastPositioninStringofCharacter_NegOneIfNotThere(ByRef strchar As String, ByRef str_Renamed As String) As Integer
        Dim i As Integer

        ' A zero count from NumberofTimesCharacterIsInString gives -1 before any scan is made.
        If NumberofTimesCharacterIsInString(strchar, str_Renamed) = 0 Then
            IndexofLastPositioninStringofCharacter_NegOneIfNotThere = -1
            Exit Function
        End If
        ' Scans backward and compares character codes, so this match is case-sensitive and only
        ' the first character of strchar is used. For example, "." in "a.b.c" gives 4, a 1-based
        ' position.
        For i = Len(str_Renamed) To 1 Step -1
            If Asc(strchar) = Asc(Mid(str_Renamed, i, 1)) Then
                IndexofLastPositioninStringofCharacter_NegOneIfNotThere = i
                Exit Function
            End If
        Next i
        IndexofLastPositioninStringofCharacter_NegOneIfNotThere = -1
    End Function

    Public Function NumberofTimesCharacterIsInString(ByRef Char_Renamed As String, ByRef str_Renamed As String) As Integer
        Dim result As Integer

        Const strModName As String = "Modules\modUtilities.bas"
        Const strProcName As String = "NumberofTimesCharacterIsInString(Char As String, str As Strin"

        Dim i As Integer

        On Error GoTo ERR_RENAME
        ' Compares character codes, so the count is case-sensitive and uses only the first
        ' character of Char_Renamed. An empty string to search returns 0 without evaluating Asc.
        For i = 1 To Len(str_Renamed)
            If Asc(Char_Renamed) = Asc(Mid(str_Renamed, i, 1)) Then
                result = result + 1
            End If
        Next i
        NumberofTimesCharacterIsInString = result

        Exit Function

ERR_RENAME:
        Call TELVIMEXErrorHandler(strModName, strProcName, Err.Description, Err.Number, Erl(), False, False)
        Exit Function
    End Function

    Public Function strReturnStringBeforeCharacter(ByRef strStringtoMessWith As String, ByRef Character As String) As String
        Dim i As Integer
        ' Finds the first match, ignoring case. For example, "key=value" with "=" gives "key";
        ' when there is no match, the whole string comes back.
        i = InStr(1, strStringtoMessWith, Character, CompareMethod.Text)
        If i > 0 Then
            On Error Resume Next
            strReturnStringBeforeCharacter = Left(strStringtoMessWith, i - 1)
        Else
            strReturnStringBeforeCharacter = strStringtoMessWith
        End If
    End Function

    Public Function strReturnStringAfterCharacter(ByRef strStringtoMessWith As String, ByRef Character As String) As String
        Dim i As Integer
        Dim lngLength As Integer
        lngLength = Len(strStringtoMessWith)
        ' Returns everything after the first character of the first match. For example,
        ' "key=value" with "=" gives "value"; when there is no match, the result is an empty
        ' string.
        i = InStr(1, strStringtoMessWith, Character, CompareMethod.Text)
        If i > 0 Then
            On Error Resume Next
            strReturnStringAfterCharacter = Mid(strStringtoMessWith, i + 1, lngLength - i)
        Else
            strReturnStringAfterCharacter = ""
        End If
    End Function

End Module
