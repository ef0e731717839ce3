' Partial form code that answers map point queries, steps through the interview, maintains the
' list of data levels, and writes model results to text files. ShowSinglePointID keeps the sample
' points that sit on the current layer and lie inside a box around the click. It writes five grid
' rows for each hit and can save the hit indices in glSingleIDs and glNumberOfSingleIDs. The Back
' and Next buttons move glCurrentStep through AStepHasBeenClicked. The export methods write one
' value per line and hand any error back to the caller as a cloned report.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmControlPanel
	Inherits System.Windows.Forms.Form
	'     ************************************************************************************************************
	'                                          Variable Declarations
	'     ************************************************************************************************************
	''' <summary>
	''' Lists every sample point on the current layer whose tolerance box contains the click at (x1,
	''' y1). Point indices start at 1 and are shared between PointValues and StandardSampledData.
	''' </summary>
	Public Sub ShowSinglePointID(ByRef aclsPointResultsDocument As clsResultDocumentation, ByRef aclsSmoothedDataSet As clsInformationSet, ByRef x1 As Single, ByRef y1 As Single, ByRef adXTolerance As Double, ByRef adYTolerance As Double, ByRef abUpdateGrid As Boolean, ByRef abFoundIt As Boolean)
		Dim aclsSADAConstants As New clsSADAConstants
		Dim alFoundAPoint As Boolean
		Dim lPointID As Integer
		Dim lReturnedPoint As Integer
		Dim num_selected_pts, i As Integer
		Dim id_sel_pts() As Integer = Nothing
		Dim count_this_way As Boolean
		Dim data_level, plot_danger As Double
		Dim lrow As Integer
		Dim lColumn As Integer
		Dim label_areas, display_digits As Object
		'
		alFoundAPoint = False
		num_selected_pts = 0
		'find all points contained in the point ID areas.
		Dim X1dist As Double
		Dim Y1dist As Double
		Dim X2dist As Double
		Dim Y2dist As Double
		Dim aQueryPoint As Boolean
		' From here on, a statement that raises an error does not stop the method; execution
		' simply continues with the following statement.
		On Error Resume Next
		data_level = 1.0E+20
		alFoundAPoint = False
		If Not aclsPointResultsDocument.MapResult.PointValues Is Nothing Then
			' The upper bound of PointValues sets how many points are scanned, from 1 up; index 0
			' is never examined.
			lPointID = aclsPointResultsDocument.MapResult.PointValues.GetUpperBound(0)
		Else
			' With no point results the method returns before touching the grid, abFoundIt or the
			' results form.
			Exit Sub
		End If
		For lReturnedPoint = 1 To lPointID
			count_this_way = False
			' A zero-thickness layer needs an exact depth match with ZMinimum; otherwise depth
			' must lie in the half-open range from ZMinimum up to but excluding ZMaximum. For
			' example, with ZMinimum 0 and ZMaximum 5, a depth of 5 is left out of this layer.
			If gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.ZThickness = 0 Then
				If aclsSmoothedDataSet.StandardSampledData.Depth(lReturnedPoint) = gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.ZMinimum Then
					count_this_way = True
				End If
			Else
				If aclsSmoothedDataSet.StandardSampledData.Depth(lReturnedPoint) >= gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.ZMinimum And aclsSmoothedDataSet.StandardSampledData.Depth(lReturnedPoint) < gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.ZMaximum Then
					count_this_way = True
				End If
			End If
			If count_this_way Then
				' The box edges are inclusive. For example, Easting 100 with adXTolerance 2 gives
				' 98 to 102, so a click at x1 = 101 matches if the northing also falls inside its
				' range.
				X1dist = aclsSmoothedDataSet.StandardSampledData.Easting(lReturnedPoint) - adXTolerance
				X2dist = aclsSmoothedDataSet.StandardSampledData.Easting(lReturnedPoint) + adXTolerance
				Y1dist = aclsSmoothedDataSet.StandardSampledData.Northing(lReturnedPoint) - adYTolerance
				Y2dist = aclsSmoothedDataSet.StandardSampledData.Northing(lReturnedPoint) + adYTolerance
				If x1 >= X1dist And x1 <= X2dist And y1 >= Y1dist And y1 <= Y2dist Then
					num_selected_pts = num_selected_pts + 1
					' The array grows by one per hit and element 0 stays unused, so hits sit at
					' indices 1 to num_selected_pts.
					ReDim Preserve id_sel_pts(num_selected_pts)
					id_sel_pts(num_selected_pts) = lReturnedPoint
					alFoundAPoint = True
				End If
			End If
		Next lReturnedPoint
		If alFoundAPoint Then
			If abUpdateGrid Then
				gfrmPointQueryResults.grdPointInformation.Cols = 2
				' Five rows per point plus the header row; two hits give 11 rows.
				gfrmPointQueryResults.grdPointInformation.Rows = (num_selected_pts * 5) + 1
				gfrmPointQueryResults.grdPointInformation.Clear()
				gfrmPointQueryResults.grdPointInformation.set_TextMatrix(0, 0, "Field")
				gfrmPointQueryResults.grdPointInformation.set_TextMatrix(0, 1, "Value")
			End If
			' When abUpdateGrid is False the grid is neither resized nor cleared, so these rows
			' overwrite whatever the grid already holds from row 1 down.
			lrow = 1
			For i = 1 To num_selected_pts
				gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lrow, 0, "Easting")
				gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lrow, 1, CStr(aclsSmoothedDataSet.StandardSampledData.Easting(id_sel_pts(i))))
				lrow = lrow + 1
				gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lrow, 0, "Northing")
				gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lrow, 1, CStr(aclsSmoothedDataSet.StandardSampledData.Northing(id_sel_pts(i))))
				lrow = lrow + 1
				gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lrow, 0, "Depth")
				gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lrow, 1, CStr(aclsSmoothedDataSet.StandardSampledData.Depth(id_sel_pts(i))))
				lrow = lrow + 1
				gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lrow, 0, "Value")
				gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lrow, 1, CStr(aclsPointResultsDocument.MapResult.PointValues(id_sel_pts(i))))
				lrow = lrow + 1
				' The fifth row of each point is left blank as a separator.
				gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lrow, 0, "")
				gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lrow, 1, "")
				lrow = lrow + 1
			Next i
		Else
			' With no hit and an update requested, the grid and the saved selection are emptied;
			' the block below then re-dimensions glSingleIDs to hold only element 0.
			If abUpdateGrid Then
				Call gfrmPointQueryResults.grdPointInformation.Clear()
				glNumberOfSingleIDs = 0
				Erase glSingleIDs
			End If
		End If
		If abUpdateGrid Then
			glNumberOfSingleIDs = num_selected_pts
			' ReDim replaces the global array outright, so the saved selection always reflects
			' only this query.
			ReDim glSingleIDs(glNumberOfSingleIDs)
			For lReturnedPoint = 1 To glNumberOfSingleIDs
				glSingleIDs(lReturnedPoint) = id_sel_pts(lReturnedPoint)
			Next lReturnedPoint
		End If
		abFoundIt = alFoundAPoint
		aclsSADAConstants = Nothing
		' The results form is shown on every path except the early return when PointValues is
		' Nothing.
		Call gfrmPointQueryResults.ShowTheForm()
	End Sub
	Public Sub HideInterviewStepLabels()
		Dim lSTepCount As Integer
		Dim i As Integer
		'Make all the interview step labels invisible.
		On Error Resume Next
		' Labels are looked up by the string of the step number, "1" to Count; a missing key is
		' skipped under Resume Next.
		For lSTepCount = 1 To mcolStepLabels.Count()
			CType(mcolStepLabels(CStr(lSTepCount)), System.Windows.Forms.Control).Visible = False
		Next 
	End Sub
	Public Function WhatIsTheFirstStep() As Integer
		' Returns the first entry of gclsInterview.Step.
		WhatIsTheFirstStep = gclsInterview.Step(1)
	End Function
	Private Sub cmdBack_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBack.Click
		' Back does nothing on step 1.
		If glCurrentStep > 1 Then
			
			Call AStepHasBeenClicked(glCurrentStep - 1)
			
		End If
	End Sub
	Private Sub ResortChangedDataLevel(ByRef adDataLevelValue As Double, ByRef alDataLevelIndex As Integer, ByRef adCurrentLevelValues() As Double)
		Dim bDir As Boolean
		Dim lCount As Integer
		Dim lIndices() As Integer
		Dim lCount2 As Integer
		Dim adTempLevels() As Double
		Dim adTempIndicies() As Integer
		Dim bSorted As Boolean
		'
		adCurrentLevelValues(alDataLevelIndex) = adDataLevelValue
		'resort the current values
		bDir = True
		Call SortSingleArray(adCurrentLevelValues, bDir, adTempLevels, adTempIndicies, bSorted)
		' Sorted values are copied back from index 1 to the upper bound; index 0 is left as it
		' was.
		For lCount = 1 To UBound(adCurrentLevelValues)
			adCurrentLevelValues(lCount) = adTempLevels(lCount)
		Next lCount
	End Sub
	Private Sub AddANewDataLevel(ByRef adDataLevelValue As Double, ByRef adCurrentDataLevels() As Double)
		Dim lUBound As Integer
		Dim lCount As Integer
		Dim lInsertionIndex As Integer
		Dim lCount2 As Integer
		'
		lUBound = UBound(adCurrentDataLevels)
		lInsertionIndex = 0
		'
		'simple entering it for now.
		For lCount = 1 To lUBound
			If adDataLevelValue < adCurrentDataLevels(lCount) Then
				lInsertionIndex = lCount
				Exit For
			End If
		Next lCount
		'if no larger level was found then add it to the end of the list
		If lInsertionIndex = 0 Then
			ReDim Preserve adCurrentDataLevels(lUBound + 1)
			adCurrentDataLevels(lUBound + 1) = adDataLevelValue
		Else
			ReDim Preserve adCurrentDataLevels(lUBound + 1)
			' The shift runs from the top down so every element is moved before its slot is
			' overwritten.
			For lCount = lUBound To lInsertionIndex Step -1
				adCurrentDataLevels(lCount + 1) = adCurrentDataLevels(lCount)
			Next lCount
			For lCount = 1 To lInsertionIndex
				adCurrentDataLevels(lCount) = adCurrentDataLevels(lCount)
			Next lCount
			adCurrentDataLevels(lInsertionIndex) = adDataLevelValue
		End If
		'
	End Sub
	Public Sub CheckNewDataLevelValue(ByRef adDataLevelValue As Double, ByRef adCurrentDataLevels() As Double, ByRef abOk As Boolean)
		Dim lUBound As Integer
		Dim lCount As Integer
		lUBound = UBound(adCurrentDataLevels)
		abOk = True
		' Each matching level shows its own message and clears abOk, except when the upper bound
		' is exactly 2, where a duplicate is accepted silently.
		For lCount = 1 To lUBound
			If adDataLevelValue = adCurrentDataLevels(lCount) Then
				If Not lUBound = 2 Then
					MsgBox("Data level value of " & CStr(adDataLevelValue) & " already exists.")
					abOk = False
				End If
			End If
		Next lCount
	End Sub
    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        Dim lHelpCode As Integer
        Dim sFile As String
        With gclsSelectionState
            ' The help code is read from the selection state, passed by reference to
            ' DetermineInterviewHelpTopic, and the possibly changed value is stored back; an empty
            ' sFile means no topic was found.
            lHelpCode = .interview
            Call DetermineInterviewHelpTopic(lHelpCode, mclsSADAConstants.InterviewTypes, sFile)
            .interview = lHelpCode
        End With
        If sFile = "" Then
            MsgBox("No topic found")
        Else
            Call ShowHelpFile(Me, sFile)
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click

        ' Exit when current step is last step.
        If glCurrentStep < gclsInterview.NumberOfSteps Then
            Call AStepHasBeenClicked(glCurrentStep + 1)
        End If

    End Sub
    ''' <summary>
    ''' Writes the X and Y grid headers as "begin,count,size" lines, then the NumberOfX × NumberOfY
    ''' values of one layer, one per line.
    ''' </summary>
    Public Sub ExportToRaster(ByRef aclsGridDefinition As clsGridDefinition, ByRef aclsCurrentLayerID As Integer, ByRef adEstimatedValues() As Double, ByRef adMissingValue As Double, ByRef asFileName As String, ByRef asParameterFile As String, ByRef aclsErrorReport As clsErrorReport)
        Dim aclsErrorHandlingParent As New clsErrorReport
        Dim lExportParameterFile As Integer
        Dim lTotalNumberOfPoints As Integer
        Dim lIndex, lPoint As Integer
        Dim lLayerOffset As Integer
        '
        With aclsErrorHandlingParent
            ' The local report is prepared before the error trap is set, so errors after this
            ' point are recorded under the name ExportToRaster.
            Call .PrepareMeAsLocalErrorReport(aclsErrorReport, "ExportToRaster")
            On Error GoTo ErrorTrap
            'if there is no estimated value array then idiot-proof the function and return
            If adEstimatedValues Is Nothing Then
                ' The function returns without opening a file, and aclsErrorReport is left
                ' unchanged.
                MsgBox("No model is available for export.")
                Exit Sub
            End If
            '
            lTotalNumberOfPoints = aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY
            'Output each of the individual point results to the file.
            lExportParameterFile = FreeFile
            ' FreeFile supplies an unused file number; Output mode replaces any existing file of
            ' that name.
            FileOpen(lExportParameterFile, asParameterFile, OpenMode.Output)
            PrintLine(lExportParameterFile, CStr(aclsGridDefinition.Xbegin) & "," & CStr(aclsGridDefinition.NumberOfX) & "," & CStr(aclsGridDefinition.XSize))
            PrintLine(lExportParameterFile, CStr(aclsGridDefinition.Ybegin) & "," & CStr(aclsGridDefinition.NumberOfY) & "," & CStr(aclsGridDefinition.YSize))
            'start at the offset of the current layer
            lLayerOffset = ((aclsCurrentLayerID - 1) * aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY)
            For lPoint = 1 To lTotalNumberOfPoints
                lLayerOffset = lLayerOffset + 1
                PrintLine(lExportParameterFile, adEstimatedValues(lLayerOffset))
            Next lPoint
            FileClose(lExportParameterFile)
            '
            aclsErrorHandlingParent = Nothing
            Exit Sub
' The trap records Err, closes the file if a number was taken, shows the message, and passes a
' clone of the report back through aclsErrorReport.
ErrorTrap:
            With aclsErrorHandlingParent
                Call .SetMyErrorProperties(Err)
                If lExportParameterFile <> 0 Then FileClose(lExportParameterFile)
                Call .DisplayErrorMessage()
                aclsErrorReport = .Clone
            End With
        End With 'aclsErrorHandlingParent

    End Sub
    ''' <summary>
    ''' Writes asFileName as the first line, then every point value from index 1 to the upper bound,
    ''' one per line; errors are handled the same way as in ExportToRaster.
    ''' </summary>
    Public Sub ExportToPointShape(ByRef adThePointValues() As Double, ByRef adMissingValue As Double, ByRef asParameterFile As String, ByRef asFileName As String, ByRef aclsErrorReport As clsErrorReport)
        Dim lIndex As Integer
        Dim aclsErrorHandlingParent As New clsErrorReport
        Dim lExportParameterFile As Integer
        '
        With aclsErrorHandlingParent
            Call .PrepareMeAsLocalErrorReport(aclsErrorReport, "ExportToPointShape")
            On Error GoTo ErrorTrap
            If adThePointValues Is Nothing Then
                MsgBox("No points results are available for export.")
                Exit Sub
            End If
            '
            'Output each of the individual point results to the file.
            lExportParameterFile = FreeFile
            FileOpen(lExportParameterFile, asParameterFile, OpenMode.Output)
            PrintLine(lExportParameterFile, asFileName)
            For lIndex = 1 To adThePointValues.GetUpperBound(0)
                PrintLine(lExportParameterFile, adThePointValues(lIndex))
            Next lIndex
            FileClose(lExportParameterFile)
            '
            aclsErrorHandlingParent = Nothing
            Exit Sub
ErrorTrap:
            With aclsErrorHandlingParent
                Call .SetMyErrorProperties(Err)
                If lExportParameterFile <> 0 Then FileClose(lExportParameterFile)
                Call .DisplayErrorMessage()
                aclsErrorReport = .Clone
            End With
        End With 'aclsErrorHandlingParent

    End Sub
    Public Sub cmdShowMe_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShowMe.Click
        Dim lCount As Integer
        Dim aclsErrorReport As clsErrorReport
        '
        Call ShowResultsNow(aclsErrorReport)
        '
    End Sub
	''' <summary>
	''' Every close request is cancelled, so the form stays loaded.
	''' </summary>
	Private Sub frmControlPanel_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        'Cancel the unload so as not to have the control panel exit although there is no control box.
		eventArgs.Cancel = True
	End Sub
End Class
