' Supporting routines for the modeling code. One routine counts the included estimates that still
' hold the -999 or -1.0E+20 markers and warns the user about them. Another writes point data to
' temp.dat in the SADA directory, using the column layout that matches the chosen interpolation
' scheme. The filtering routines copy the selected points into compacted arrays. Every routine
' that takes a clsErrorReport appends its name to ErrorLocation on entry and restores it only on
' normal exit, and all loops start at index 1, so element 0 is never read.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Module modGeneralModeling
	
	''' <summary>
	''' Counts only the entries whose abIncludeIDs flag is set, and within those the ones still
	''' equal to a marker value. The count is always returned, while the message boxes and abOk
	''' depend on abReportUnestimatedValues. abOk is only ever set to False here, so the caller must
	''' initialise it. abIncludeIDs must reach at least UBound(adEstimatedValues).
	''' </summary>
	Public Sub CheckForUnestimatedValues(ByRef adEstimatedValues() As Double, ByRef abIncludeIDs() As Boolean, ByRef abReportUnestimatedValues As Boolean, ByRef abOk As Boolean, Optional ByRef alNumberOfUnestimatedValues As Integer = 0)
		
		Dim lId As Integer
		Dim bFoundUnestimatedPoint As Boolean
		Dim ubound_ids As Integer
		Dim lNumberOfRequestedPoints As Integer
		
		bFoundUnestimatedPoint = False
		ubound_ids = UBound(adEstimatedValues)
		
		lNumberOfRequestedPoints = 0
		
		alNumberOfUnestimatedValues = 0
		
		For lId = 1 To ubound_ids
			If abIncludeIDs(lId) Then
				lNumberOfRequestedPoints = lNumberOfRequestedPoints + 1
				If adEstimatedValues(lId) = -999 Or adEstimatedValues(lId) = -1.0E+20 Then
					bFoundUnestimatedPoint = True
					alNumberOfUnestimatedValues = alNumberOfUnestimatedValues + 1
				End If
			End If
		Next lId
		
		If abReportUnestimatedValues Then
			' When no point is included, both counts are 0, so this branch also fires and abOk
			' becomes False. Example: 3 included with 3 markers gives the message and False; 3
			' included with 1 marker gives the warning naming 1, and abOk is left as it was.
			If alNumberOfUnestimatedValues = lNumberOfRequestedPoints Then
				MsgBox("None of the estimates were possible.  Check the parameters and try again.", MsgBoxStyle.OkOnly)
				abOk = False
			Else
				If bFoundUnestimatedPoint Then MsgBox("There were " & alNumberOfUnestimatedValues & " unestimated point(s) that will not be included in the analysis. You may want to check the parameters and try again if this is an unexpected result.  Continuing . . .", MsgBoxStyle.OkOnly)
			End If
		End If
	End Sub
	
	''' <summary>
	''' Int rounds toward negative infinity before the result is converted to Integer, so any
	''' fractional part leaves a nonzero difference. Examples: 4.0 gives True, 2.5 floors to 2 and
	''' gives False, -2.5 floors to -3 and gives False. A value outside the Integer range raises an
	''' overflow error during the conversion.
	''' </summary>
	Public Function IsInteger(ByRef TheNumber As Double) As Boolean
		
		Dim lNumber As Integer
		
		lNumber = Int(TheNumber)
		If Abs(lNumber - TheNumber) > 0 Then
			IsInteger = False
		Else
			IsInteger = True
		End If
	End Function
	
	''' <summary>
	''' Exactly one layout is written, chosen by alChosenInterpolationScheme, and the file always
	''' uses file number 1. Only the 3D quadratic, 3D kriging and 3D distance layouts apply the log
	''' transform.
	''' </summary>
	Public Sub SetupTheTemporaryDataFile(ByRef adDataValues() As Double, ByRef adDataEastings() As Double, ByRef adDataNorthings() As Double, ByRef adDataDepths() As Double, ByRef abLogNormallyDistributed As Boolean, ByRef abThreeDimensional As Boolean, ByRef alChosenInterpolationScheme As Integer, ByRef aclsErrorReport As clsErrorReport)
		
		Dim i, n As Integer
		
		Dim clsSADAConstants As New clsSADAConstants
		
		On Error GoTo ErrHnd
		
		Dim sSourceOfError As String
		sSourceOfError = aclsErrorReport.ErrorLocation
		aclsErrorReport.ErrorLocation = sSourceOfError & "\SetupTheTemporaryDataFile"
		
		'Close the temp.dat file in case it was left open due to a crash or oversight and open
		'it now so the previous contents will be deleted.
		Err.Clear()
		' Opening in Output mode truncates the old contents. Error 55 (file already open) is
		' tolerated so that FileClose(1) can release a handle left open, while any other error
		' goes to the handler.
		On Error Resume Next
		FileOpen(1, SADADirectoryLocation() & "\temp.dat", OpenMode.Output)
		If Err.Number <> 0 And Err.Number <> 55 Then GoTo ErrHnd
		FileClose(1)
		On Error GoTo ErrHnd
		
		Dim lNumberOfData As Integer
		lNumberOfData = UBound(adDataValues)
		
		' Each FileOpen in Output mode rewrites the file. If no scheme constant matches, temp.dat
		' stays empty after the truncation above.
		If alChosenInterpolationScheme = clsSADAConstants.cgl3DQUADRATICPOLYNOMIALFIT Then
			FileOpen(1, SADADirectoryLocation() & "\temp.dat", OpenMode.Output)
			For i = 1 To lNumberOfData
				If abLogNormallyDistributed Then
					PrintLine(1, adDataEastings(i), adDataNorthings(i), adDataDepths(i), Log(adDataValues(i)))
				Else
					PrintLine(1, adDataEastings(i), adDataNorthings(i), adDataDepths(i), adDataValues(i))
				End If
			Next i
			FileClose(1)
		End If
		
		If alChosenInterpolationScheme = clsSADAConstants.cgl3DKRIGING Or alChosenInterpolationScheme = clsSADAConstants.cgl3DDELTANDISTANCEINTERPOLATION Then
			FileOpen(1, SADADirectoryLocation() & "\temp.dat", OpenMode.Output)
			' These two 3D schemes start the file with a header line holding 4 before the point
			' lines. IIf evaluates both arguments, so Log is computed even for normally
			' distributed data; Math.Log returns NaN or negative infinity for non-positive input
			' instead of raising an error.
			PrintLine(1, 4)
			For i = 1 To lNumberOfData
				PrintLine(1, adDataEastings(i), adDataNorthings(i), adDataDepths(i), IIf(abLogNormallyDistributed, Log(adDataValues(i)), adDataValues(i)))
			Next i
			FileClose(1)
		End If
		
		' The 2D quadratic and 2D distance layouts still write the depth column and never take the
		' log, even for log-normal data.
		If alChosenInterpolationScheme = clsSADAConstants.cgl2DQUADRATICPOLYNOMIALFIT Or alChosenInterpolationScheme = clsSADAConstants.cgl2DDELTANDISTANCEINTERPOLATION Then
			FileOpen(1, SADADirectoryLocation() & "\temp.dat", OpenMode.Output)
			For i = 1 To lNumberOfData
				PrintLine(1, adDataEastings(i), adDataNorthings(i), adDataDepths(i), adDataValues(i))
			Next i
			FileClose(1)
		End If
		
		' The 2D kriging layout omits depth and writes easting, northing and the untransformed
		' value.
		If alChosenInterpolationScheme = clsSADAConstants.cgl2DKRIGING Then
			FileOpen(1, SADADirectoryLocation() & "\temp.dat", OpenMode.Output)
			For i = 1 To lNumberOfData
				PrintLine(1, adDataEastings(i), adDataNorthings(i), adDataValues(i))
			Next i
			FileClose(1)
		End If
		
		aclsErrorReport.ErrorLocation = sSourceOfError
		
		Exit Sub
' The handler records the error but leaves this routine's suffix on ErrorLocation, so the report
' shows where the failure happened.
ErrHnd: 
		With aclsErrorReport
			.ErrorDescription = Err.Description
			.ErrorID = Err.Number
		End With
	End Sub
	
	''' <summary>
	''' Overload for callers that have only values. It builds zero-filled coordinate arrays sized
	''' like the values and passes them to the full overload. The filtered coordinates are
	''' discarded, so only adIncludedDataValues and alNumberOfIncludedData come back.
	''' </summary>
	Public Sub ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(ByRef adCompleteSetOfDataValues() As Double, ByRef abIncludeIDs() As Boolean, ByRef adIncludedDataValues() As Double, ByRef abUseOnlySelectedData As Boolean, ByRef alNumberOfIncludedData As Integer, ByRef aclsErrorReport As clsErrorReport)
		
		'The purpose of this subroutine is to group the values from the complete set of data into an
		'array called adIncludedDataValues.  If abUseOnlySelected data is set to True, then this
		'subroutine will include only those values whose abIncludedIDs() value is set to True.
		On Error GoTo ErrHnd
		
		Dim sSourceOfError As String
		sSourceOfError = aclsErrorReport.ErrorLocation
		aclsErrorReport.ErrorLocation = sSourceOfError & "\ProduceArrayOfIncludedPointsFromCompleteSetOfPoints"
		
		alNumberOfIncludedData = 0
		
		Dim iloop, lUboundCompleteSetOfData As Integer
		lUboundCompleteSetOfData = UBound(adCompleteSetOfDataValues)
		
		Dim adCompleteSetOfDataEastings(lUboundCompleteSetOfData) As Double
		Dim adCompleteSetOfDataNorthings(lUboundCompleteSetOfData) As Double
		Dim adCompleteSetOfDataDepths(lUboundCompleteSetOfData) As Double
		
		Dim adIncludedDataEastings(lUboundCompleteSetOfData) As Double
		Dim adIncludedDataNorthings(lUboundCompleteSetOfData) As Double
		Dim adIncludedDataDepths(lUboundCompleteSetOfData) As Double
		
		' The full overload records its own errors and returns normally, so this routine's handler
		' never sees them, and the next statement resets ErrorLocation to the caller's value.
		ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(adCompleteSetOfDataValues, adCompleteSetOfDataEastings, adCompleteSetOfDataNorthings, adCompleteSetOfDataDepths, abIncludeIDs, adIncludedDataValues, adIncludedDataEastings, adIncludedDataNorthings, adIncludedDataDepths, abUseOnlySelectedData, alNumberOfIncludedData, aclsErrorReport)
		
		aclsErrorReport.ErrorLocation = sSourceOfError
		
		Exit Sub
ErrHnd: 
		With aclsErrorReport
			.ErrorDescription = Err.Description
			.ErrorID = Err.Number
		End With
	End Sub
	
	Public Sub ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(ByRef adCompleteSetOfDataValues() As Double, ByRef adCompleteSetOfDataEastings() As Double, ByRef adCompleteSetofDataNorthings() As Double, ByRef adCompleteSetOfDataDepths() As Double, ByRef abIncludeIDs() As Boolean, ByRef adIncludedDataValues() As Double, ByRef adIncludedDataEastings() As Double, ByRef adIncludedDataNorthings() As Double, ByRef adIncludedDataDepths() As Double, ByRef abUseOnlySelectedData As Boolean, ByRef alNumberOfIncludedData As Integer, ByRef aclsErrorReport As clsErrorReport)
        'The purpose of this subroutine is to group the values from the complete set of data into an
        'array called adIncludedDataValues.  If abUseOnlySelected data is set to True, then this
        'subroutine will include only those values whose abIncludedIDs() value is set to True.

        On Error GoTo ErrHnd

        Dim sSourceOfError As String
        sSourceOfError = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = sSourceOfError & "\ProduceArrayOfIncludedPointsFromCompleteSetOfPoints"

        alNumberOfIncludedData = 0

        Dim lUboundCompleteSetOfData As Integer
        lUboundCompleteSetOfData = UBound(adCompleteSetOfDataValues)

        Dim iloop As Integer

        ' Without filtering, the outputs are given the input arrays themselves. Arrays are
        ' reference types, so the two sides share storage, and the count equals UBound, which
        ' assumes data starts at index 1.
        If abUseOnlySelectedData = False Then
            alNumberOfIncludedData = lUboundCompleteSetOfData
            adIncludedDataValues = adCompleteSetOfDataValues
            adIncludedDataEastings = adCompleteSetOfDataEastings
            adIncludedDataNorthings = adCompleteSetofDataNorthings
            adIncludedDataDepths = adCompleteSetOfDataDepths

            GoTo SkipIncludeIDsApproach

        End If

        If abUseOnlySelectedData = True Then
            For iloop = 1 To lUboundCompleteSetOfData
                If abIncludeIDs(iloop) = True Then
                    alNumberOfIncludedData = alNumberOfIncludedData + 1
                End If
            Next iloop
            ' The arrays are first sized to the full length so every selection fits, and are
            ' trimmed after filling.
            ReDim adIncludedDataValues(lUboundCompleteSetOfData)
            ReDim adIncludedDataEastings(lUboundCompleteSetOfData)
            ReDim adIncludedDataNorthings(lUboundCompleteSetOfData)
            ReDim adIncludedDataDepths(lUboundCompleteSetOfData)


            ' The total from the first pass is discarded; the second pass reuses the counter as
            ' the next write position.
            alNumberOfIncludedData = 0

            ' Example: with UBound 5 and entries 2 and 4 selected, input 2 goes to output 1 and
            ' input 4 to output 2, and the count ends at 2.
            For iloop = 1 To lUboundCompleteSetOfData
                If abIncludeIDs(iloop) = True Then
                    alNumberOfIncludedData = alNumberOfIncludedData + 1
                    adIncludedDataValues(alNumberOfIncludedData) = adCompleteSetOfDataValues(iloop)
                    adIncludedDataEastings(alNumberOfIncludedData) = adCompleteSetOfDataEastings(iloop)
                    adIncludedDataNorthings(alNumberOfIncludedData) = adCompleteSetofDataNorthings(iloop)
                    adIncludedDataDepths(alNumberOfIncludedData) = adCompleteSetOfDataDepths(iloop)

                End If
            Next iloop
            ' Trimming keeps elements 0..count. With nothing selected, each array shrinks to the
            ' single element 0 and the count is 0.
            ReDim Preserve adIncludedDataValues(alNumberOfIncludedData)
            ReDim Preserve adIncludedDataEastings(alNumberOfIncludedData)
            ReDim Preserve adIncludedDataNorthings(alNumberOfIncludedData)
            ReDim Preserve adIncludedDataDepths(alNumberOfIncludedData)

SkipIncludeIDsApproach:
        End If

        aclsErrorReport.ErrorLocation = sSourceOfError

        Exit Sub
ErrHnd:
        With aclsErrorReport
            .ErrorDescription = Err.Description
            .ErrorID = Err.Number
        End With
    End Sub

End Module
