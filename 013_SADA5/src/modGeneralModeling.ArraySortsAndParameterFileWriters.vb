' Provides stable insertion sorts over 1-based arrays, two straight-line interpolation helpers, a
' rotated squared-distance measure, and writers for the inverse-distance and nearest-neighbor
' parameter files. The sorts reorder up to four companion arrays by one key array and report the
' source index of each sorted slot. Every sort sizes its outputs with ReDim to the key's upper
' bound, ignores element 0, and signals failure through abOk rather than raising. The
' progress-window sorts pump the message loop every 100 elements so a cancel can stop them. Both
' file writers use file number 1, and they take their grid and layer settings from
' clsGeospatialParameters.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module modGeneralModeling

    ''' <summary>
    ''' Sorts by the Integer key array and carries the three Double arrays along, so row k of every
    ''' output holds values that sat together in one input row, and alOriginalPosition(k) names that
    ''' input row. Outputs are rebuilt, not merged. The companion arrays must reach at least the
    ''' key's upper bound, or the routine ends with abOk False.
    ''' </summary>
    Public Sub SortArraysByFirstArray(ByRef alFirstArrayToSort() As Integer, ByRef adSecondArrayToSort() As Double, _
                                      ByRef adThirdArrayToSort() As Double, ByRef adFourthArrayToSort() As Double, _
                                      ByRef abAscending As Boolean, ByRef alFirstSortedArray() As Integer, _
                                      ByRef adSecondSortedArray() As Double, ByRef adThirdSortedArray() As Double, _
                                      ByRef adFourthSortedArray() As Double, ByRef alOriginalPosition() As Integer, _
                                      ByRef abOk As Boolean)

        Dim lCounter As Integer
        Dim lCounter2 As Integer
        Dim lCounter3 As Integer
        Dim lTotLayers As Integer
        Dim abIsLoc As Boolean

        ' UBound is read under Resume Next so that a key array UBound cannot measure exits with
        ' abOk False before ReDim touches any output array.
        Err.Clear()
        On Error Resume Next
        lTotLayers = UBound(alFirstArrayToSort)
        If Err.Number > 0 Then
            abOk = False
            Exit Sub
        End If
        On Error GoTo ProcError

        ' Outputs are sized 0..UBound and index 0 keeps its default; all work uses indices 1 and
        ' up. A key whose upper bound is 0 fails at the index-1 read below and lands in ProcError.
        ReDim alFirstSortedArray(lTotLayers)
        ReDim adSecondSortedArray(lTotLayers)
        ReDim adThirdSortedArray(lTotLayers)
        ReDim adFourthSortedArray(lTotLayers)
        ReDim alOriginalPosition(lTotLayers)

        ' Slot 1 seeds the sorted prefix; after each later pass, indices 1..lCounter stay sorted.
        alFirstSortedArray(1) = alFirstArrayToSort(1)
        adSecondSortedArray(1) = adSecondArrayToSort(1)
        adThirdSortedArray(1) = adThirdArrayToSort(1)
        adFourthSortedArray(1) = adFourthArrayToSort(1)
        alOriginalPosition(1) = 1

        For lCounter = 2 To lTotLayers

            abIsLoc = False

            If abAscending Then
                ' Finds the first sorted slot whose key is strictly greater than the new key.
                ' Because the comparison is strict, an equal key is placed after the earlier ones,
                ' so ties keep their input order.
                For lCounter2 = 1 To lCounter - 1
                    If alFirstArrayToSort(lCounter) < alFirstSortedArray(lCounter2) Then
                        abIsLoc = True
                        Exit For
                    End If
                Next lCounter2
            End If

            If abAscending = False Then
                For lCounter2 = 1 To lCounter - 1
                    If alFirstArrayToSort(lCounter) > alFirstSortedArray(lCounter2) Then
                        abIsLoc = True
                        Exit For
                    End If
                Next lCounter2
            End If

            ' If no slot qualified, the search loop ran to its end and lCounter2 equals lCounter;
            ' otherwise lCounter2 is the insertion slot. Example with ascending keys 5,2,8: pass 2
            ' finds 2<5 at slot 1 and shifts 5 up, giving keys 2,5 and positions 2,1; pass 3 finds
            ' no larger key and appends, giving 2,5,8 and positions 2,1,3.
            If abIsLoc = True Then

                ' Shifts from the top down so no value is overwritten before it moves; every
                ' parallel array shifts together so the rows stay aligned. The cost grows with the
                ' square of the element count.
                For lCounter3 = lCounter - 1 To lCounter2 Step -1
                    alFirstSortedArray(lCounter3 + 1) = alFirstSortedArray(lCounter3)
                    adSecondSortedArray(lCounter3 + 1) = adSecondSortedArray(lCounter3)
                    adThirdSortedArray(lCounter3 + 1) = adThirdSortedArray(lCounter3)
                    adFourthSortedArray(lCounter3 + 1) = adFourthSortedArray(lCounter3)
                    alOriginalPosition(lCounter3 + 1) = alOriginalPosition(lCounter3)
                Next lCounter3

                alFirstSortedArray(lCounter2) = alFirstArrayToSort(lCounter)
                adSecondSortedArray(lCounter2) = adSecondArrayToSort(lCounter)
                adThirdSortedArray(lCounter2) = adThirdArrayToSort(lCounter)
                adFourthSortedArray(lCounter2) = adFourthArrayToSort(lCounter)
                alOriginalPosition(lCounter2) = lCounter
            Else
                alFirstSortedArray(lCounter) = alFirstArrayToSort(lCounter)
                adSecondSortedArray(lCounter) = adSecondArrayToSort(lCounter)
                adThirdSortedArray(lCounter) = adThirdArrayToSort(lCounter)
                adFourthSortedArray(lCounter) = adFourthArrayToSort(lCounter)
                alOriginalPosition(lCounter) = lCounter
            End If
        Next lCounter

        abOk = True

        Exit Sub
' Any error after the bound check, such as a companion array shorter than the key, ends here and
' leaves the outputs partly filled.
ProcError:
        abOk = False

    End Sub

    ''' <summary>
    ''' Same insertion sort with a Double key. Keys are compared exactly, so values that differ only
    ''' by rounding sort as distinct keys.
    ''' </summary>
    Public Sub SortArraysByFirstArray(ByRef adFirstArrayToSort() As Double, ByRef adSecondArrayToSort() As Double, _
                                      ByRef adThirdArrayToSort() As Double, ByRef adFourthArrayToSort() As Double, _
                                      ByRef abAscending As Boolean, ByRef adFirstSortedArray() As Double, _
                                      ByRef adSecondSortedArray() As Double, ByRef adThirdSortedArray() As Double, _
                                      ByRef adFourthSortedArray() As Double, ByRef alOriginalPosition() As Integer, _
                                      ByRef abOk As Boolean)

        Dim lCounter As Integer
        Dim lCounter2 As Integer
        Dim lCounter3 As Integer
        Dim lTotLayers As Integer
        Dim abIsLoc As Boolean

        Err.Clear()
        On Error Resume Next
        lTotLayers = UBound(adFirstArrayToSort)
        If Err.Number > 0 Then
            abOk = False
            Exit Sub
        End If
        On Error GoTo ProcError

        ReDim adFirstSortedArray(lTotLayers)
        ReDim adSecondSortedArray(lTotLayers)
        ReDim adThirdSortedArray(lTotLayers)
        ReDim adFourthSortedArray(lTotLayers)
        ReDim alOriginalPosition(lTotLayers)

        adFirstSortedArray(1) = adFirstArrayToSort(1)
        adSecondSortedArray(1) = adSecondArrayToSort(1)
        adThirdSortedArray(1) = adThirdArrayToSort(1)
        adFourthSortedArray(1) = adFourthArrayToSort(1)
        alOriginalPosition(1) = 1

        For lCounter = 2 To lTotLayers

            abIsLoc = False

            If abAscending Then
                For lCounter2 = 1 To lCounter - 1
                    If adFirstArrayToSort(lCounter) < adFirstSortedArray(lCounter2) Then
                        abIsLoc = True
                        Exit For
                    End If
                Next lCounter2
            End If

            If abAscending = False Then
                For lCounter2 = 1 To lCounter - 1
                    If adFirstArrayToSort(lCounter) > adFirstSortedArray(lCounter2) Then
                        abIsLoc = True
                        Exit For
                    End If
                Next lCounter2
            End If

            If abIsLoc = True Then

                For lCounter3 = lCounter - 1 To lCounter2 Step -1
                    adFirstSortedArray(lCounter3 + 1) = adFirstSortedArray(lCounter3)
                    adSecondSortedArray(lCounter3 + 1) = adSecondSortedArray(lCounter3)
                    adThirdSortedArray(lCounter3 + 1) = adThirdSortedArray(lCounter3)
                    adFourthSortedArray(lCounter3 + 1) = adFourthSortedArray(lCounter3)
                    alOriginalPosition(lCounter3 + 1) = alOriginalPosition(lCounter3)
                Next lCounter3

                adFirstSortedArray(lCounter2) = adFirstArrayToSort(lCounter)
                adSecondSortedArray(lCounter2) = adSecondArrayToSort(lCounter)
                adThirdSortedArray(lCounter2) = adThirdArrayToSort(lCounter)
                adFourthSortedArray(lCounter2) = adFourthArrayToSort(lCounter)
                alOriginalPosition(lCounter2) = lCounter
            Else
                adFirstSortedArray(lCounter) = adFirstArrayToSort(lCounter)
                adSecondSortedArray(lCounter) = adSecondArrayToSort(lCounter)
                adThirdSortedArray(lCounter) = adThirdArrayToSort(lCounter)
                adFourthSortedArray(lCounter) = adFourthArrayToSort(lCounter)
                alOriginalPosition(lCounter) = lCounter
            End If
        Next lCounter

        abOk = True

        Exit Sub
ProcError:
        abOk = False

    End Sub

    ''' <summary>
    ''' Adds a fifth, Boolean companion array that moves in step with the four Double arrays.
    ''' </summary>
    Public Sub SortArraysByFirstArray(ByRef adFirstArrayToSort() As Double, ByRef adSecondArrayToSort() As Double, _
                                      ByRef adThirdArrayToSort() As Double, ByRef adFourthArrayToSort() As Double, _
                                      ByRef abFifthArrayToSort() As Boolean, ByRef abAscending As Boolean, _
                                      ByRef adFirstSortedArray() As Double, ByRef adSecondSortedArray() As Double, _
                                      ByRef adThirdSortedArray() As Double, ByRef adFourthSortedArray() As Double, _
                                      ByRef abFifthSortedArray() As Boolean, ByRef alOriginalPosition() As Integer, _
                                      ByRef abOk As Boolean)

        Dim lCounter As Integer
        Dim lCounter2 As Integer
        Dim lCounter3 As Integer
        Dim lTotLayers As Integer
        Dim abIsLoc As Boolean

        Err.Clear()
        On Error Resume Next
        lTotLayers = UBound(adFirstArrayToSort)
        If Err.Number > 0 Then
            abOk = False
            Exit Sub
        End If
        On Error GoTo ProcError

        ReDim adFirstSortedArray(lTotLayers)
        ReDim adSecondSortedArray(lTotLayers)
        ReDim adThirdSortedArray(lTotLayers)
        ReDim adFourthSortedArray(lTotLayers)
        ReDim abFifthSortedArray(lTotLayers)
        ReDim alOriginalPosition(lTotLayers)

        adFirstSortedArray(1) = adFirstArrayToSort(1)
        adSecondSortedArray(1) = adSecondArrayToSort(1)
        adThirdSortedArray(1) = adThirdArrayToSort(1)
        adFourthSortedArray(1) = adFourthArrayToSort(1)
        abFifthSortedArray(1) = abFifthArrayToSort(1)
        alOriginalPosition(1) = 1

        For lCounter = 2 To lTotLayers

            abIsLoc = False

            If abAscending Then
                For lCounter2 = 1 To lCounter - 1
                    If adFirstArrayToSort(lCounter) < adFirstSortedArray(lCounter2) Then
                        abIsLoc = True
                        Exit For
                    End If
                Next lCounter2
            End If

            If abAscending = False Then
                For lCounter2 = 1 To lCounter - 1
                    If adFirstArrayToSort(lCounter) > adFirstSortedArray(lCounter2) Then
                        abIsLoc = True
                        Exit For
                    End If
                Next lCounter2
            End If

            If abIsLoc = True Then

                For lCounter3 = lCounter - 1 To lCounter2 Step -1
                    adFirstSortedArray(lCounter3 + 1) = adFirstSortedArray(lCounter3)
                    adSecondSortedArray(lCounter3 + 1) = adSecondSortedArray(lCounter3)
                    adThirdSortedArray(lCounter3 + 1) = adThirdSortedArray(lCounter3)
                    adFourthSortedArray(lCounter3 + 1) = adFourthSortedArray(lCounter3)
                    ' The Boolean flag shifts with its row like the other companions.
                    abFifthSortedArray(lCounter3 + 1) = abFifthSortedArray(lCounter3)
                    alOriginalPosition(lCounter3 + 1) = alOriginalPosition(lCounter3)
                Next lCounter3

                adFirstSortedArray(lCounter2) = adFirstArrayToSort(lCounter)
                adSecondSortedArray(lCounter2) = adSecondArrayToSort(lCounter)
                adThirdSortedArray(lCounter2) = adThirdArrayToSort(lCounter)
                adFourthSortedArray(lCounter2) = adFourthArrayToSort(lCounter)
                abFifthSortedArray(lCounter2) = abFifthArrayToSort(lCounter)
                alOriginalPosition(lCounter2) = lCounter
            Else
                adFirstSortedArray(lCounter) = adFirstArrayToSort(lCounter)
                adSecondSortedArray(lCounter) = adSecondArrayToSort(lCounter)
                adThirdSortedArray(lCounter) = adThirdArrayToSort(lCounter)
                adFourthSortedArray(lCounter) = adFourthArrayToSort(lCounter)
                abFifthSortedArray(lCounter) = abFifthArrayToSort(lCounter)
                alOriginalPosition(lCounter) = lCounter
            End If
        Next lCounter

        abOk = True

        Exit Sub
ProcError:
        abOk = False

    End Sub

    ''' <summary>
    ''' Three-array variant with an optional cancellable progress window. When abShowProgressForm is
    ''' False the form variable is never assigned, and each use of it is guarded by the same flag.
    ''' </summary>
    Public Sub SortThreeSingleArraysByFirstArray(ByRef adFirstArrayToSort() As Double, ByRef adSecondArrayToBeOrdered() As Double, _
                                                 ByRef adThirdArrayToBeOrdered() As Double, ByRef abAscending As Boolean, _
                                                 ByRef adFirstSortedArray() As Double, ByRef adSecondSortedArray() As Double, _
                                                 ByRef adThirdSortedArray() As Double, ByRef alOriginalPosition() As Integer, _
                                                 ByRef abOk As Boolean, ByRef abShowProgressForm As Boolean)

        Dim lCounter As Integer
        Dim lCounter2 As Integer
        Dim lCounter3 As Integer
        Dim lTotLayers As Integer
        Dim abIsLoc As Boolean
        Dim frmSingleProgress_ResProgressWindow As SADA5.frmSingleProgress

        If abShowProgressForm Then
            frmSingleProgress_ResProgressWindow = New frmSingleProgress()
            frmSingleProgress_ResProgressWindow.ShowTheForm("Sorting...", 0, 100, "", False)
        End If

        Err.Clear()
        On Error Resume Next
        lTotLayers = UBound(adFirstArrayToSort)
        ' The window is already on screen at this point, so this early exit has to unload it.
        If Err.Number > 0 Then
            If abShowProgressForm Then
                frmSingleProgress_ResProgressWindow.UnloadTheForm()
            End If
            abOk = False
            Exit Sub
        End If
        On Error GoTo ProcError

        ReDim adFirstSortedArray(lTotLayers)
        ReDim adSecondSortedArray(lTotLayers)
        ReDim adThirdSortedArray(lTotLayers)
        ReDim alOriginalPosition(lTotLayers)

        adFirstSortedArray(1) = adFirstArrayToSort(1)
        adSecondSortedArray(1) = adSecondArrayToBeOrdered(1)
        adThirdSortedArray(1) = adThirdArrayToBeOrdered(1)

        alOriginalPosition(1) = 1

        For lCounter = 2 To lTotLayers

            ' Progress is refreshed only on every 100th element to keep UI cost low. The
            ' percentage is the share of elements placed; for example, element 300 of 1200 shows
            ' 25.
            If lCounter Mod 100 = 0 Then
                If abShowProgressForm Then
                    frmSingleProgress_ResProgressWindow.UpdateTheForm("Sorting...", CInt(lCounter / lTotLayers * 100), "")
                    ' DoEvents lets the window process a cancel click; without it
                    ' ProcessWasCanceled could not change while the sort runs.
                    System.Windows.Forms.Application.DoEvents()

                    ' A cancel leaves the outputs partly built and reports abOk False.
                    If frmSingleProgress_ResProgressWindow.ProcessWasCanceled Then
                        frmSingleProgress_ResProgressWindow.UnloadTheForm()
                        abOk = False
                        Exit Sub
                    End If
                End If
            End If

            abIsLoc = False

            If abAscending Then
                For lCounter2 = 1 To lCounter - 1
                    If adFirstArrayToSort(lCounter) < adFirstSortedArray(lCounter2) Then
                        abIsLoc = True
                        Exit For
                    End If
                Next lCounter2
            End If

            If Not abAscending Then
                For lCounter2 = 1 To lCounter - 1
                    If adFirstArrayToSort(lCounter) > adFirstSortedArray(lCounter2) Then
                        abIsLoc = True
                        Exit For
                    End If
                Next lCounter2
            End If

            ' The same stable placement as the other sorts: shift the tail up and insert, or
            ' append at lCounter.
            If abIsLoc = True Then

                For lCounter3 = lCounter - 1 To lCounter2 Step -1
                    adFirstSortedArray(lCounter3 + 1) = adFirstSortedArray(lCounter3)
                    adSecondSortedArray(lCounter3 + 1) = adSecondSortedArray(lCounter3)
                    adThirdSortedArray(lCounter3 + 1) = adThirdSortedArray(lCounter3)
                    alOriginalPosition(lCounter3 + 1) = alOriginalPosition(lCounter3)
                Next lCounter3

                adFirstSortedArray(lCounter2) = adFirstArrayToSort(lCounter)
                adSecondSortedArray(lCounter2) = adSecondArrayToBeOrdered(lCounter)
                adThirdSortedArray(lCounter2) = adThirdArrayToBeOrdered(lCounter)
                alOriginalPosition(lCounter2) = lCounter
            Else
                adFirstSortedArray(lCounter) = adFirstArrayToSort(lCounter)
                adSecondSortedArray(lCounter) = adSecondArrayToBeOrdered(lCounter)
                adThirdSortedArray(lCounter) = adThirdArrayToBeOrdered(lCounter)
                alOriginalPosition(lCounter) = lCounter
            End If
        Next lCounter

        If abShowProgressForm Then
            frmSingleProgress_ResProgressWindow.UnloadTheForm()
        End If

        abOk = True

        Exit Sub

' On error the form is unloaded only when the flag shows it was created.
ProcError:
        abOk = False
        If abShowProgressForm Then
            frmSingleProgress_ResProgressWindow.UnloadTheForm()
        End If

    End Sub

    ''' <summary>
    ''' Variant with an Integer third array. It always opens and closes the progress window, with no
    ''' flag to suppress it.
    ''' </summary>
    Public Sub SortThreeSingleArraysByFirstArray(ByRef adFirstArrayToSort() As Double, ByRef adSecondArrayToBeOrdered() As Double, _
                                                 ByRef alThirdArrayToBeOrdered() As Integer, ByRef abAscending As Boolean, _
                                                 ByRef adFirstSortedArray() As Double, ByRef adSecondSortedArray() As Double, _
                                                 ByRef alThirdSortedArray() As Integer, ByRef alOriginalPosition() As Integer, _
                                                 ByRef abOk As Boolean)

        Dim lCounter As Integer
        Dim lCounter2 As Integer
        Dim lCounter3 As Integer
        Dim lTotLayers As Integer
        Dim abIsLoc As Boolean
        Dim frmSingleProgress_ResProgressWindow As SADA5.frmSingleProgress

        frmSingleProgress_ResProgressWindow = New frmSingleProgress()
        frmSingleProgress_ResProgressWindow.ShowTheForm("Sorting...", 0, 100, "", False)

        Err.Clear()
        On Error Resume Next
        lTotLayers = UBound(adFirstArrayToSort)
        If Err.Number > 0 Then
            frmSingleProgress_ResProgressWindow.UnloadTheForm()
            abOk = False
            Exit Sub
        End If
        On Error GoTo ProcError

        ReDim adFirstSortedArray(lTotLayers)
        ReDim adSecondSortedArray(lTotLayers)
        ReDim alThirdSortedArray(lTotLayers)
        ReDim alOriginalPosition(lTotLayers)

        adFirstSortedArray(1) = adFirstArrayToSort(1)
        adSecondSortedArray(1) = adSecondArrayToBeOrdered(1)
        alThirdSortedArray(1) = alThirdArrayToBeOrdered(1)
        alOriginalPosition(1) = 1

        For lCounter = 2 To lTotLayers

            ' Same 100-element refresh and cancel check as the Double variant, unconditional here.
            If lCounter Mod 100 = 0 Then
                frmSingleProgress_ResProgressWindow.UpdateTheForm("Sorting...", CInt(lCounter / lTotLayers * 100), "")
                System.Windows.Forms.Application.DoEvents()

                If frmSingleProgress_ResProgressWindow.ProcessWasCanceled Then
                    frmSingleProgress_ResProgressWindow.UnloadTheForm()
                    abOk = False
                    Exit Sub
                End If
            End If

            abIsLoc = False

            If abAscending Then
                For lCounter2 = 1 To lCounter - 1
                    If adFirstArrayToSort(lCounter) < adFirstSortedArray(lCounter2) Then
                        abIsLoc = True
                        Exit For
                    End If
                Next lCounter2
            End If

            If Not abAscending Then
                For lCounter2 = 1 To lCounter - 1
                    If adFirstArrayToSort(lCounter) > adFirstSortedArray(lCounter2) Then
                        abIsLoc = True
                        Exit For
                    End If
                Next lCounter2
            End If

            If abIsLoc = True Then

                For lCounter3 = lCounter - 1 To lCounter2 Step -1
                    adFirstSortedArray(lCounter3 + 1) = adFirstSortedArray(lCounter3)
                    adSecondSortedArray(lCounter3 + 1) = adSecondSortedArray(lCounter3)
                    alThirdSortedArray(lCounter3 + 1) = alThirdSortedArray(lCounter3)
                    alOriginalPosition(lCounter3 + 1) = alOriginalPosition(lCounter3)
                Next lCounter3

                adFirstSortedArray(lCounter2) = adFirstArrayToSort(lCounter)
                adSecondSortedArray(lCounter2) = adSecondArrayToBeOrdered(lCounter)
                alThirdSortedArray(lCounter2) = alThirdArrayToBeOrdered(lCounter)
                alOriginalPosition(lCounter2) = lCounter
            Else
                adFirstSortedArray(lCounter) = adFirstArrayToSort(lCounter)
                adSecondSortedArray(lCounter) = adSecondArrayToBeOrdered(lCounter)
                alThirdSortedArray(lCounter) = alThirdArrayToBeOrdered(lCounter)
                alOriginalPosition(lCounter) = lCounter
            End If
        Next lCounter

        ' The window is unloaded on success, cancel and error alike, so no exit path leaves it
        ' open.
        frmSingleProgress_ResProgressWindow.UnloadTheForm()

        abOk = True

        Exit Sub
ProcError:
        abOk = False
        frmSingleProgress_ResProgressWindow.UnloadTheForm()

    End Sub

    ''' <summary>
    ''' Sorts one Double array and returns alSortedIndexes, the input index of each sorted value.
    ''' For example, input 3,1,2 ascending gives 1,2,3 with indexes 2,3,1.
    ''' </summary>
    Public Sub SortSingleArray(ByRef adArrayToSort() As Double, ByRef abAscending As Boolean, _
                               ByRef adSortedArray() As Double, ByRef alSortedIndexes() As Integer, _
                               ByRef abOk As Boolean)

        Dim lCounter As Integer
        Dim lCounter2 As Integer
        Dim lCounter3 As Integer
        Dim lTotLayers As Integer
        Dim abIsLoc As Boolean

        Err.Clear()
        On Error Resume Next
        lTotLayers = UBound(adArrayToSort)
        If Err.Number > 0 Then
            abOk = False
            Exit Sub
        End If
        On Error GoTo ProcError

        ReDim adSortedArray(lTotLayers)
        ReDim alSortedIndexes(lTotLayers)

        adSortedArray(1) = adArrayToSort(1)
        alSortedIndexes(1) = 1

        For lCounter = 2 To lTotLayers

            abIsLoc = False

            If abAscending Then
                For lCounter2 = 1 To lCounter - 1
                    If adArrayToSort(lCounter) < adSortedArray(lCounter2) Then
                        abIsLoc = True
                        Exit For
                    End If
                Next lCounter2
            End If

            If abAscending = False Then
                For lCounter2 = 1 To lCounter - 1
                    If adArrayToSort(lCounter) > adSortedArray(lCounter2) Then
                        abIsLoc = True
                        Exit For
                    End If
                Next lCounter2
            End If

            ' Only the index array and the values shift; there are no companion arrays here.
            If abIsLoc = True Then
                For lCounter3 = lCounter - 1 To lCounter2 Step -1
                    alSortedIndexes(lCounter3 + 1) = alSortedIndexes(lCounter3)
                    adSortedArray(lCounter3 + 1) = adSortedArray(lCounter3)
                Next lCounter3

                adSortedArray(lCounter2) = adArrayToSort(lCounter)
                alSortedIndexes(lCounter2) = lCounter
            Else
                adSortedArray(lCounter) = adArrayToSort(lCounter)
                ' lCounter2 equals lCounter here because the search loop ran to its end without
                ' Exit For, so the index lands in the appended slot.
                alSortedIndexes(lCounter2) = lCounter
            End If
        Next lCounter

        abOk = True

        Exit Sub
ProcError:
        abOk = False

    End Sub

    ''' <summary>
    ''' Integer version of the same sort. Its append branch relies on the same rule that lCounter2
    ''' equals lCounter after a full search loop.
    ''' </summary>
    Public Sub SortSingleArray(ByRef alArrayToSort() As Integer, ByRef abAscending As Boolean, _
                               ByRef alSortedArray() As Integer, ByRef alSortedIndexes() As Integer, _
                               ByRef abOk As Boolean)

        Dim lCounter As Integer
        Dim lCounter2 As Integer
        Dim lCounter3 As Integer
        Dim lTotLayers As Integer
        Dim abIsLoc As Boolean

        Err.Clear()
        On Error Resume Next
        lTotLayers = UBound(alArrayToSort)
        If Err.Number > 0 Then
            abOk = False
            Exit Sub
        End If
        On Error GoTo ProcError

        ReDim alSortedArray(lTotLayers)
        ReDim alSortedIndexes(lTotLayers)

        alSortedArray(1) = alArrayToSort(1)
        alSortedIndexes(1) = 1

        For lCounter = 2 To lTotLayers

            abIsLoc = False

            If abAscending Then
                For lCounter2 = 1 To lCounter - 1
                    If alArrayToSort(lCounter) < alSortedArray(lCounter2) Then
                        abIsLoc = True
                        Exit For
                    End If
                Next lCounter2
            End If

            If abAscending = False Then
                For lCounter2 = 1 To lCounter - 1
                    If alArrayToSort(lCounter) > alSortedArray(lCounter2) Then
                        abIsLoc = True
                        Exit For
                    End If
                Next lCounter2
            End If

            If abIsLoc = True Then
                For lCounter3 = lCounter - 1 To lCounter2 Step -1
                    alSortedIndexes(lCounter3 + 1) = alSortedIndexes(lCounter3)
                    alSortedArray(lCounter3 + 1) = alSortedArray(lCounter3)
                Next lCounter3

                alSortedArray(lCounter2) = alArrayToSort(lCounter)
                alSortedIndexes(lCounter2) = lCounter
            Else
                alSortedArray(lCounter) = alArrayToSort(lCounter)
                alSortedIndexes(lCounter2) = lCounter
            End If
        Next lCounter

        abOk = True

        Exit Sub
ProcError:
        abOk = False

    End Sub

    ''' <summary>
    ''' Evaluates the straight line through the first and second points at ADvarTheX, extrapolating
    ''' when X lies outside the pair.
    ''' </summary>
    Public Function funcLinearInterpolation(ByRef ADvarFirstX As Double, ByRef ADvarSecondX As Double, _
                                            ByRef ADvarFirstY As Double, ByRef ADvarSecondY As Double, _
                                            ByRef ADvarTheX As Double) As Double

        ' Exact X matches return the matching Y directly, with no arithmetic rounding.
        If ADvarTheX = ADvarSecondX Then
            funcLinearInterpolation = ADvarSecondY
        ElseIf ADvarTheX = ADvarFirstX Then
            funcLinearInterpolation = ADvarFirstY
        ElseIf ADvarSecondX = ADvarFirstX Then
            ' Coincident X values would divide by zero, so the mean of the two Y values is
            ' returned instead.
            funcLinearInterpolation = (ADvarFirstY + ADvarSecondY) / 2.0#
        Else
            ' Slope times the offset from the second point, plus the second Y. For example, (0,10)
            ' and (10,30) at X 5 gives 2*(5-10)+30 = 20.
            funcLinearInterpolation = ((ADvarSecondY - ADvarFirstY) / (ADvarSecondX - ADvarFirstX)) * (ADvarTheX - ADvarSecondX) + ADvarSecondY
        End If

    End Function

    ''' <summary>
    ''' Inverse of the interpolation: finds the X at which the line through the two points reaches
    ''' adTheY. The Y-match checks run first, so a target equal to either Y returns that point's X
    ''' even on a vertical or flat line.
    ''' </summary>
    Public Function funcLinearInterpolationSolveForX(ByRef adFirstX As Double, ByRef adSecondX As Double, _
                                                     ByRef adFirstY As Double, ByRef adSecondY As Double, _
                                                     ByRef adTheY As Double) As Double

        Dim dSlope As Double

        If adTheY = adSecondY Then
            funcLinearInterpolationSolveForX = adSecondX
        ElseIf adTheY = adFirstY Then
            funcLinearInterpolationSolveForX = adFirstX
        ElseIf adSecondX = adFirstX Then
            ' On a vertical line, every Y maps to the shared X.
            funcLinearInterpolationSolveForX = adFirstX
        ElseIf adSecondY = adFirstY Then
            ' A flat line that never reaches adTheY has no solution, so the midpoint X is returned
            ' instead of dividing by a zero slope.
            funcLinearInterpolationSolveForX = (adSecondX + adFirstX) / 2.0#
        Else
            dSlope = (adSecondY - adFirstY) / (adSecondX - adFirstX)
            ' Equivalent to second X plus (adTheY - second Y)/slope. For example, (0,10) and
            ' (10,30) with Y 20 gives slope 2 and (1/2)(2*10+20-30) = 5.
            funcLinearInterpolationSolveForX = (1.0# / dSlope) * (dSlope * adSecondX + adTheY - adSecondY)
        End If

    End Function

    ''' <summary>
    ''' Squared distance between two 3D points after the difference vector is multiplied by the 3x3
    ''' matrix rotmat(Ind, row, column). With an identity matrix, the result is the plain squared
    ''' Euclidean distance. No square root is taken.
    ''' </summary>
    Public Function SqDist(ByRef x1 As Double, ByRef y1 As Double, ByRef z1 As Double, ByRef x2 As Double, _
                           ByRef y2 As Double, ByRef z2 As Double, ByRef Ind As Short) As Double

        Dim dRotated As Double
        Dim ddone As Double
        Dim dtwo As Double
        Dim dthree As Double
        Dim Squared_Distance As Double
        Dim lCounter As Integer

        ddone = x1 - x2
        dtwo = y1 - y2
        dthree = z1 - z2

        Squared_Distance = 0

        For lCounter = 1 To 3
            ' Row lCounter of the selected matrix dotted with the difference vector gives one
            ' rotated component.
            dRotated = rotmat(Ind, lCounter, 1) * ddone + rotmat(Ind, lCounter, 2) * dtwo + rotmat(Ind, lCounter, 3) * dthree
            Squared_Distance = Squared_Distance + dRotated ^ 2
        Next

        SqDist = Squared_Distance

    End Function

    'This routine is specifically for Inverse Distance

    Public Sub WriteInverseDistanceParametersToFile(ByRef abThreeDimensional As Boolean, _
                                                    ByRef aclsGeospatialParameters As clsGeospatialParameters, _
                                                    ByRef alCurrentNumX As Integer, _
                                                    ByRef alCurrentNumY As Integer, _
                                                    ByRef adCurrentXBegin As Double, _
                                                    ByRef adCurrentYBegin As Double, _
                                                    ByRef aclsErrorReport As clsErrorReport)

        ' Writes id.par in the SADA directory, one setting group per line. The grid origin and
        ' counts come from the arguments; cell sizes, layer, data limits and search settings come
        ' from aclsGeospatialParameters. sErrorLocation keeps the caller's ErrorLocation so it can
        ' be restored.
        Dim sErrorLocation As String
        Dim bFileOpened As Boolean

        'create the file in the SADA local storage area
            'open the file
            'write to the file
            'close the file
            On Error GoTo ProcError
            sErrorLocation = aclsErrorReport.ErrorLocation
            ' This routine's name is appended to the location path. The path is restored only on
            ' success, so after a failure the report still points here.
            aclsErrorReport.ErrorLocation = sErrorLocation & "\WriteInverseDistanceParametersToFile"
            ' File number 1 must not already be open. OpenMode.Output replaces any existing
            ' id.par.
            FileOpen(1, SADADirectoryLocation() & "\id.par", OpenMode.Output)
            ' bFileOpened tells ProcError whether there is a handle to close.
            bFileOpened = True

            ' The input, output and debug file names are written inside single quotes.
            PrintLine(1, "'temp.dat'")

            PrintLine(1, 1, 2, 3, 4)

            PrintLine(1, "'id.out'")

            PrintLine(1, "'id.dbg'")

            '         interpolation parameters.
            '           x nodes			number of nodes on the x-axis
            '           x origin			minimum x value
            '           x block size		x-block dimension
            PrintLine(1, alCurrentNumX, adCurrentXBegin + aclsGeospatialParameters.GridDefinition.XSize / 2, aclsGeospatialParameters.GridDefinition.XSize)
            ' The X and Y lines each give the node count, an origin at the centre of the first
            ' cell (begin plus half the cell size), and the cell size. For example, XBegin 100
            ' with XSize 20 gives origin 110.
            PrintLine(1, alCurrentNumY, adCurrentYBegin + aclsGeospatialParameters.GridDefinition.YSize / 2, aclsGeospatialParameters.GridDefinition.YSize)

            ' The Z line always has one node at the vertical interpolation point. A zero thickness
            ' is written as 0.0001 so the block size is never zero, and a negative thickness is
            ' written as its absolute value.
            If Not aclsGeospatialParameters.Layers.LayerBeingInterpolated.ZThickness = 0 Then
                PrintLine(1, 1, aclsGeospatialParameters.Layers.LayerBeingInterpolated.VerticalInterpolationPoint, Math.Abs(aclsGeospatialParameters.Layers.LayerBeingInterpolated.ZThickness))
            Else
                PrintLine(1, 1, aclsGeospatialParameters.Layers.LayerBeingInterpolated.VerticalInterpolationPoint, 0.0001)
            End If

            'data minimum and maximum
            PrintLine(1, aclsGeospatialParameters.MinimumData, aclsGeospatialParameters.MaximumData)
            'data octants
            PrintLine(1, aclsGeospatialParameters.Octant)
            'set search radii
            'see pp 25-42 Geostatistical Software Library and User's Guide, (Deutsch and Journel, 1997)
            PrintLine(1, aclsGeospatialParameters.SearchRadiusAlongMajorAxis)
            ' The search angles and the two anisotropy ratios go on one line in this fixed order.
            PrintLine(1, aclsGeospatialParameters.MajorAxisHorizontalSearchAngle, aclsGeospatialParameters.MajorAxisVerticalSearchAngle, aclsGeospatialParameters.RotationAngleAboutMajorAxis, aclsGeospatialParameters.HorizontalSearchAnisotropy, aclsGeospatialParameters.VerticalSearchAnisotropy)
            'inverse distance power
            PrintLine(1, aclsGeospatialParameters.InverseDistancePower)

            ' Closing here flushes the file before the caller's error location is restored.
            FileClose(1)
            aclsErrorReport.ErrorLocation = sErrorLocation

        Exit Sub
ProcError:
        ' Errors are recorded in aclsErrorReport instead of being raised, so the caller learns of
        ' a failure only through ErrorID and ErrorDescription.
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        If bFileOpened Then
            FileClose(1)
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes nn.dat in the SADA directory with the grid origin, cell sizes, node counts and data
    ''' count. The X and Y origins are written exactly as passed, with no half-cell shift, and
    ''' errors are not caught here.
    ''' </summary>
    Public Sub WriteNearestNeighborParametersToFile(ByRef adXBegin As Double, _
                                                    ByRef alNumberOfX As Integer, _
                                                    ByRef adYBegin As Double, _
                                                    ByRef alNumberOfY As Integer, _
                                                    ByRef aclsGeospatialParameters As clsGeospatialParameters, _
                                                    ByRef alNumberOfData As Integer)


        Dim dZBegin As Double
        Dim dZThickness As Double

        ' Write to nn.dat

        If aclsGeospatialParameters.Layers.LayerBeingInterpolated.ZThickness = 0 Then
            ' A zero-thickness layer is a single plane: the origin is the interpolation point and
            ' the block size is zero.
            dZBegin = aclsGeospatialParameters.Layers.LayerBeingInterpolated.VerticalInterpolationPoint
            dZThickness = 0
        Else
            ' Otherwise the Z origin is the point minus half the thickness. For example, point 50
            ' with thickness 10 gives origin 45 and block size 10.
            dZBegin = aclsGeospatialParameters.Layers.LayerBeingInterpolated.VerticalInterpolationPoint - aclsGeospatialParameters.Layers.LayerBeingInterpolated.ZThickness / 2
            dZThickness = aclsGeospatialParameters.Layers.LayerBeingInterpolated.ZThickness
        End If

        ' The file is opened outside the Try, so a failed open propagates with nothing to close.
        ' File number 1 must be free.
        FileOpen(1, SADADirectoryLocation() & "\nn.dat", OpenMode.Output)

        Try
            ' x origin, y origin, z origin
            PrintLine(1, adXBegin, adYBegin, dZBegin)

            ' x block size, y block size, z block size
            PrintLine(1, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, dZThickness)

            ' x nodes, y nodes, z nodes (2D = 1)
            PrintLine(1, alNumberOfX, alNumberOfY, 1)
            ' The last line holds the number of data values.
            PrintLine(1, alNumberOfData)
        Finally
            ' Finally closes the file even when a write fails, and the exception still reaches the
            ' caller.
            FileClose(1)
        End Try

    End Sub

End Module
