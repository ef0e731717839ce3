Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Module modGraphicFunctionsLibrary

	''' <summary>
	''' Maps c in [0, 1] onto a ramp of five bands: dark blue to blue, blue to cyan, cyan to green,
	''' green to yellow, yellow to red. Each band has 80 steps. Components are written as fractions
	''' to color(1) to color(3). A c outside [0, 1] leaves color unchanged.
	''' </summary>
	Private Sub Coloring(ByRef c As Double, ByRef color() As Double)

		'
		' This routine converts scalar 'c' in range [0.0 1.0] to
		' color (red,green,blue) using modified HSV conversion
		'

		Const Colors As Short = 80

		Dim i As Short

		' Both ends of each step are inclusive in this band, so a c on a step boundary matches two
		' steps and the later one wins. c = 0 still gives blue 1/80, not black.
		If ((c >= 0) And (c <= 0.25)) Then

			Dim g As Double

			For i = 1 To Colors
				g = i / (4 * Colors)
				If ((c >= ((i - 1) / (4 * Colors))) And (c <= g)) Then
					' red
					color(1) = 0
					' green
					color(2) = 0
					' blue
					color(3) = i / Colors
				End If
			Next i

		End If

		' These two middle bands are half as wide as the others, so each step spans 1/640 of the
		' scale. For example, c = 0.3125 lands in step 40 and gets green 0.5 with blue 1.
		If ((c > 0.25) And (c <= 0.375)) Then

			Dim g As Double

			For i = 1 To Colors
				g = 0.25 + (i / (8 * Colors))
				If ((c > (0.25) + (i - 1) / (8 * Colors)) And (c <= g)) Then
					' red
					color(1) = 0
					' green
					color(2) = i / Colors
					' blue
					color(3) = 1
				End If
			Next i

		End If

		If ((c > 0.375) And (c <= 0.5)) Then

			Dim g As Double

			For i = 1 To Colors
				g = 0.375 + (i / (8 * Colors))
				If ((c > (0.375) + (i - 1) / (8 * Colors)) And (c <= g)) Then
					' red
					color(1) = 0
					' green
					color(2) = 1
					' blue
					color(3) = (Colors - i) / Colors
				End If
			Next i

		End If

		' For example, c = 0.625 lands in step 40 of this band, giving red 0.5, green 1, blue 0.
		If ((c > 0.5) And (c <= 0.75)) Then

			Dim g As Double

			For i = 1 To Colors
				g = 0.5 + (i / (4 * Colors))
				If ((c > (0.5) + (i - 1) / (4 * Colors)) And (c <= g)) Then
					' red
					color(1) = i / Colors
					' green
					color(2) = 1
					' blue
					color(3) = 0
				End If
			Next i

		End If

		' At c = 1.0 the last step gives green 0, so the top of the scale is pure red.
		If ((c > 0.75) And (c <= 1.0)) Then

			Dim g As Double

			For i = 1 To Colors
				g = 0.75 + (i / (4 * Colors))
				If ((c > (0.75) + (i - 1) / (4 * Colors)) And (c <= g)) Then
					' red
					color(1) = 1
					' green
					color(2) = 1 - i / Colors
					' blue
					color(3) = 0
				End If
			Next i

		End If

	End Sub

	Public Sub DeterminePictureScalingForZoomedMaps(ByRef aclsPictureProperties As clsPictureProperties, ByRef adPictureScaleLeft As Double, ByRef adPictureScaleTop As Double, ByRef adPictureScaleHeight As Double, ByRef adPictureScaleWidth As Double)

		' -------------------------------------------------
		' SUB: DeterminePictureScalingForZoomedMaps
		'
		' Description:
		' Determines the picture scale for zoomed maps
		' -------------------------------------------------

		adPictureScaleLeft = aclsPictureProperties.ZoomScaleLeft
		adPictureScaleTop = aclsPictureProperties.ZoomScaleTop
		adPictureScaleHeight = aclsPictureProperties.ZoomScaleHeight
		adPictureScaleWidth = aclsPictureProperties.ZoomScaleWidth

	End Sub

	''' <summary>
	''' Sets DataPlotMinimum and DataPlotMaximum on a late-bound picture object. Both arrays are
	''' read from index 1, so index 0 is ignored.
	''' </summary>
	Public Sub DetermineValueArrayMinMax(ByRef alPictureContent As Integer, ByRef aobjThePicture As Object, ByRef adThePointValues() As Double, ByRef adTheEstimatedValues() As Double)

		' -------------------------------------------------
		' SUB: DetermineValueArrayMinMax
		'
		' Description:
		' Determines the plot min and max values from the
		' available data
		' -------------------------------------------------

		'UPGRADE_NOTE: i was upgraded to i_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim i_Renamed As Integer
		Dim lHard As Integer
		Dim lEst As Integer

		Dim ClsSADAFAQOut As clsSADAConstants

		ClsSADAFAQOut = New clsSADAConstants

		'UPGRADE_ISSUE: The On Error construct has a limited scope and may behave differently. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8AFCB74B-4C29-43C0-B6C7-43346551F511"'
		On Error Resume Next
		' Resume Next stays in force for the rest of the sub, so a failing property access on the
		' picture is passed over silently.
		lEst = UBound(adTheEstimatedValues)
		lHard = UBound(adThePointValues)
		' Err is tested only after both UBound calls. If either array is unallocated, the count of
		' estimates is forced to 0 and the whole range step is skipped, leaving the picture's
		' minimum and maximum as they were.
		If Err.Number > 0 Then
			lEst = 0
		End If

		' Nothing is set unless the estimated array has an element past index 0. Point values
		' alone never set the range here.
		If lEst > 0 Then

			'UPGRADE_WARNING: Couldn't resolve default property of object aobjThePicture.DataPlotMinimum. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			aobjThePicture.DataPlotMinimum = 1.0E+20
			'UPGRADE_WARNING: Couldn't resolve default property of object aobjThePicture.DataPlotMaximum. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			aobjThePicture.DataPlotMaximum = -1.0E+20

			' Content 9 always plots on a fixed 0 to 1 scale, whatever the data.
			If alPictureContent = clsPictureTypes.ProbabilityMap Then
				'UPGRADE_WARNING: Couldn't resolve default property of object aobjThePicture.DataPlotMinimum. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				aobjThePicture.DataPlotMinimum = 0
				'UPGRADE_WARNING: Couldn't resolve default property of object aobjThePicture.DataPlotMaximum. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				aobjThePicture.DataPlotMaximum = 1
				Exit Sub

			End If
			If alPictureContent <> clsPictureTypes.RemedialMap Then      'Anything but BRC

				For i_Renamed = 1 To lEst
					' -1E+20 marks a missing estimate and is skipped.
					If adTheEstimatedValues(i_Renamed) <> -1.0E+20 Then
						If aobjThePicture.DataPlotMinimum > adTheEstimatedValues(i_Renamed) Then
							'UPGRADE_WARNING: Couldn't resolve default property of object aobjThePicture.DataPlotMinimum. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							aobjThePicture.DataPlotMinimum = adTheEstimatedValues(i_Renamed)
						End If
						If aobjThePicture.DataPlotMaximum < adTheEstimatedValues(i_Renamed) Then
							'UPGRADE_WARNING: Couldn't resolve default property of object aobjThePicture.DataPlotMaximum. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							aobjThePicture.DataPlotMaximum = adTheEstimatedValues(i_Renamed)
						End If
					End If
				Next
			End If

			' Point values are scanned even for content 10, where the estimates were left out.
			For i_Renamed = 1 To lHard
				If adThePointValues(i_Renamed) <> -1.0E+20 And aobjThePicture.DataPlotMinimum > adThePointValues(i_Renamed) Then
					'UPGRADE_WARNING: Couldn't resolve default property of object aobjThePicture.DataPlotMinimum. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					aobjThePicture.DataPlotMinimum = adThePointValues(i_Renamed)
				End If
				If adThePointValues(i_Renamed) <> -1.0E+20 And aobjThePicture.DataPlotMaximum < adThePointValues(i_Renamed) Then
					'UPGRADE_WARNING: Couldn't resolve default property of object aobjThePicture.DataPlotMaximum. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					aobjThePicture.DataPlotMaximum = adThePointValues(i_Renamed)
				End If
			Next

			'UPGRADE_WARNING: Couldn't resolve default property of object aobjThePicture.DataPlotMinimum. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			'UPGRADE_WARNING: Couldn't resolve default property of object aobjThePicture.DataPlotMaximum. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If aobjThePicture.DataPlotMinimum = aobjThePicture.DataPlotMaximum Then
				'UPGRADE_WARNING: Couldn't resolve default property of object aobjThePicture.DataPlotMinimum. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				'UPGRADE_WARNING: Couldn't resolve default property of object aobjThePicture.DataPlotMaximum. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				aobjThePicture.DataPlotMaximum = aobjThePicture.DataPlotMinimum + 1.0E-08
			End If
		End If
		ClsSADAFAQOut = Nothing

	End Sub

	Public Sub DetermineRangeOfPlottedValuesForModeledMaps(ByRef aTheMap As clsMapStructure, _
			ByRef alPictureContent As Integer, ByRef adThePointValues() As Double, ByRef adTheEstimatedValues() As Double, ByRef abSADAFileHasHardData As _
			Boolean, ByRef alMediaId As Integer, ByRef alSampleDesign As Integer, ByRef abDrawEstimationResultsBehindNewSampleValues As Boolean, ByRef alChemicalID As Integer, ByRef aclsInformationSet As clsInformationSet)

		' -------------------------------------------------
		' SUB: DetermineRangeOfPlottedValuesForModeledMaps
		'
		' Description:
		' Determines the min and max values of the data to
		' be displayed
		' -------------------------------------------------

		'UPGRADE_NOTE: j was upgraded to j_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim j_Renamed As Integer

		Dim ClsSADAFAQOut As clsSADAConstants
		ClsSADAFAQOut = New clsSADAConstants

		aTheMap.DataPlotMinimum = 1.0E+20
		aTheMap.DataPlotMaximum = -1.0E+20

		' The range is gathered in locals and written to the map at the end. If no value
		' qualifies, the map ends with minimum 1E+20 above maximum -1E+20.
		Dim dDataMaximum As Double = -1.0E+20
		Dim dDataMinimum As Double = 1.0E+20

		' Point values count only when the map plots data and not just locations. Entries of
		' -1E+20 are skipped as missing.
		If MapHasDataPlottedInIt(alPictureContent, alSampleDesign, abSADAFileHasHardData, alChemicalID, aclsInformationSet) And Not aTheMap.DataArePlottedWithLocationOnly Then

			For j_Renamed = 1 To UBound(adThePointValues)
				If adThePointValues(j_Renamed) <> -1.0E+20 Then
					If dDataMinimum > adThePointValues(j_Renamed) Then
						dDataMinimum = adThePointValues(j_Renamed)
					End If
					If dDataMaximum < adThePointValues(j_Renamed) Then
						dDataMaximum = adThePointValues(j_Renamed)
					End If
				End If
			Next
		End If

		' Estimates are added for contents that hold them, or for content 13 when estimates are
		' drawn behind new sample values. They are never added for contents 10 or 7, or for
		' content 13 with sample design 3 or 15.
		If (ContainsEstimatedValues(alPictureContent, alMediaId, modGlobalVariables.gclsNewSampleDesignParameters.NewSampleDesignID) Or (alPictureContent = clsPictureTypes.NewSampleMap And abDrawEstimationResultsBehindNewSampleValues = True)) And Not (alPictureContent = clsPictureTypes.RemedialMap) And Not (alPictureContent = clsPictureTypes.GridMap) And Not (alPictureContent = clsPictureTypes.NewSampleMap And (alSampleDesign = clsSampleDesigns.AOCBoundaryDesign Or alSampleDesign = clsSampleDesigns.SimpleAOCBoundaryDesign)) Then
			'UPGRADE_ISSUE: The On Error construct has a limited scope and may behave differently. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8AFCB74B-4C29-43C0-B6C7-43346551F511"'
			On Error Resume Next

			For j_Renamed = 1 To UBound(adTheEstimatedValues)

				' If evaluating the loop bound raised error 13, the sub leaves here with the map
				' still at minimum 1E+20 and maximum -1E+20. The 0-to-1 override for contents 9
				' and 23 and the zero-width widening are both skipped.
				If Err.Number = 13 Then
					Err.Clear()
					Exit Sub
				End If
				' Error trapping is turned back on once the bound has been checked, so a failure
				' while reading the values themselves goes up to the caller.
				On Error GoTo 0
				If adTheEstimatedValues(j_Renamed) <> -1.0E+20 Then
					If dDataMinimum > adTheEstimatedValues(j_Renamed) Then
						dDataMinimum = adTheEstimatedValues(j_Renamed)
					End If
					If dDataMaximum < adTheEstimatedValues(j_Renamed) Then
						dDataMaximum = adTheEstimatedValues(j_Renamed)
					End If
				End If

			Next

		End If

		' Contents 9 and 23 replace whatever was gathered with a fixed 0 to 1 scale.
		If alPictureContent = clsPictureTypes.ProbabilityMap Or alPictureContent = clsPictureTypes.BayesianBasedProbabilityMap Then
			dDataMinimum = 0
			dDataMaximum = 1
		End If

		aTheMap.DataPlotMinimum = dDataMinimum
		aTheMap.DataPlotMaximum = dDataMaximum

		' A zero-width range is widened by 1E-08 so the ends always differ. A single value of 5
		' gives 5 to 5.00000001.
		If aTheMap.DataPlotMinimum = aTheMap.DataPlotMaximum Then
			aTheMap.DataPlotMaximum = aTheMap.DataPlotMinimum + 1.0E-08
		End If
		ClsSADAFAQOut = Nothing

	End Sub

	Public Sub DetermineRangeOfPlottedValuesForUserDefinedMaps(ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef adUserDefinedValues(,,) As Double)

		' -------------------------------------------------
		' SUB: DetermineRangeOfPlottedValuesForUserDefinedMaps
		'
		' Description:
		' Determines the min and max values of the user
		' defined data to be displayed
		' -------------------------------------------------

		aTheMap.DataPlotMinimum = 1.0E+20
		aTheMap.DataPlotMaximum = -1.0E+20

		Dim i As Integer
		Dim j As Integer
		Dim k As Integer

		Dim dDataMaximum As Double = -1.0E+20
		Dim dDataMinimum As Double = 1.0E+20

		' If the array is unallocated the UBound calls fail, the bounds stay 0 and no value is
		' read, leaving minimum 1E+20 and maximum -1E+20. Trapping stays on for the rest of the
		' sub.
		On Error Resume Next
		Dim lUpperI As Integer = UBound(adUserDefinedValues, 1)
		Dim lUpperJ As Integer = UBound(adUserDefinedValues, 2)
		Dim lUpperK As Integer = UBound(adUserDefinedValues, 3)

		' Index 0 of every dimension is skipped, and -1E+20 entries are ignored as missing.
		For i = 1 To lUpperI
			For j = 1 To lUpperJ
				For k = 1 To lUpperK
					If adUserDefinedValues(i, j, k) <> -1.0E+20 Then
						If dDataMinimum > adUserDefinedValues(i, j, k) Then
							dDataMinimum = adUserDefinedValues(i, j, k)
						End If
						If dDataMaximum < adUserDefinedValues(i, j, k) Then
							dDataMaximum = adUserDefinedValues(i, j, k)
						End If
					End If
				Next k
			Next j
		Next i

		aTheMap.DataPlotMinimum = dDataMinimum
		aTheMap.DataPlotMaximum = dDataMaximum

		If aTheMap.DataPlotMinimum = aTheMap.DataPlotMaximum Then
			aTheMap.DataPlotMaximum = aTheMap.DataPlotMinimum + 1.0E-08
		End If

	End Sub

	Public Sub DetermineRangeOfPlottedValuesForDataAndGridViews(ByRef aTheMap As clsMapStructure, ByRef adThePointValues() As Double)

		' -------------------------------------------------
		' SUB: DetermineRangeOfPlottedValuesForDataAndGridViews
		'
		' Description:
		' Determines the min and max values of the point
		' data shown in data and grid views
		' -------------------------------------------------

		Dim i As Integer
		Dim dDataMaximum As Double = -1.0E+20
		Dim dDataMinimum As Double = 1.0E+20

		' There is no error trap here, so the array must be allocated. Index 0 is skipped and
		' -1E+20 entries are ignored as missing.
		For i = 1 To UBound(adThePointValues)
			If adThePointValues(i) <> -1.0E+20 Then
				If dDataMinimum > adThePointValues(i) Then dDataMinimum = adThePointValues(i)
				If dDataMaximum < adThePointValues(i) Then dDataMaximum = adThePointValues(i)
			End If
		Next i

		aTheMap.DataPlotMinimum = dDataMinimum
		aTheMap.DataPlotMaximum = dDataMaximum

		If aTheMap.DataPlotMinimum = aTheMap.DataPlotMaximum Then aTheMap.DataPlotMaximum = aTheMap.DataPlotMinimum + 1.0E-08

	End Sub

	''' <summary>
	''' Fills in tick sizes, the gap, and the positions of axes, labels and titles in plot units
	''' where vertical values grow upward. X labels and the X title sit below the X axis, and the
	''' main title sits above the plot maximum.
	''' </summary>
	Private Sub DetermineAxisAndTitlePositionSettings(ByRef aclsMapStructure As clsMapStructure)

		' -------------------------------------------------
		' SUB: DetermineAxisAndTitlePositionSettings
		'
		' Description:
		' Determines all location factors relevant to the
		' current map:
		' -------------------------------------------------

		' Clear any previous error
		Err.Clear()

		'UPGRADE_ISSUE: The On Error construct has a limited scope and may behave differently. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8AFCB74B-4C29-43C0-B6C7-43346551F511"'
		On Error Resume Next
		' With Resume Next in force, a failing font or measurement leaves its property unchanged
		' and the remaining steps still run.
		Dim clsGeneralAxisAndTileCalculationTools1 As clsGeneralAxisAndTileCalculationTools = New clsGeneralAxisAndTileCalculationTools
		With aclsMapStructure

			' Start with 5 percent of the overall range
			' of the plot region in each direction
			.XAxisTickMarkSize = Math.Abs(Math.Min((CDbl(.HorizontalPlotMaximum - .HorizontalPlotMinimum)), (CDbl(.VerticalPlotMaximum - .VerticalPlotMinimum))) * 0.05)
			' Both tick sizes are 5 percent of the smaller plot extent. A 200 by 100 plot gives
			' ticks of 5, and the gap set next is 3 percent, i.e. 3.
			.YAxisTickMarkSize = .XAxisTickMarkSize

			Dim dXAxisLabelHeight As Double ' horizontal range of the plot
			Dim UserFont As System.Drawing.Font
			Dim UserFontFamily As System.Drawing.FontFamily
			Dim fontstyle As System.Drawing.FontStyle
			Dim GraphicsCanvas As System.Drawing.Graphics

			GraphicsCanvas = .GraphicsCanvas


			.SpacingGap = Math.Abs(Math.Min(.VerticalPlotMaximum - .VerticalPlotMinimum, .HorizontalPlotMaximum - .HorizontalPlotMinimum)) * 0.03       ' Specifies the general distance between axis, title, and labels 

			' Determine axis position
			.XAxisVerticalPosition = .VerticalPlotMinimum
			.YAxisHorizontalPosition = .HorizontalPlotMinimum

			'====== Determine y tick start horizontal position
			.YAxisTickStartHorizontalPosition = .YAxisHorizontalPosition - .YAxisTickMarkSize / 2

			'====== Determine the Y axis labels position (labels will be beside y-axis tick marks)
			Dim dLabelMeasurement As Double = Math.Abs(.VerticalPlotMaximum - .VerticalPlotMinimum)
			UserFontFamily = New System.Drawing.FontFamily(.AxisFormat.YAxisFont.FontFamily.Name)
			fontstyle = .AxisFormat.YAxisFont.Style
			UserFont = New System.Drawing.Font(UserFontFamily, .YAxisFontSizeScaled, fontstyle)
			Dim i As Integer

			'====== Determine the width of the Y plot axis tick mark labels under no rot
			Dim TicklabelSize, TickLabelSizeUnderNoRot, TickLabelMaxSize As System.Drawing.SizeF
			Dim dThisTickValue As Double
			Dim sThisTickString As String
			' Labels are measured for all NumberOfTickMarks + 1 evenly spaced values, and the
			' largest width and height are kept so placement fits the widest label.
			For i = 0 To .NumberOfTickMarks

				' For a range of 0 to 100 with 4 marks the values are 0, 25, 50, 75 and 100.
				dThisTickValue = dLabelMeasurement / .NumberOfTickMarks * i + .VerticalPlotMinimum
				sThisTickString = clsGeneralAxisAndTileCalculationTools1.TickFormatter(dThisTickValue, .YAxisNumberFormat)
				TicklabelSize = GraphicsCanvas.MeasureString(sThisTickString, UserFont)
				TickLabelMaxSize.Height = Math.Max(TicklabelSize.Height, TickLabelMaxSize.Height)
				TickLabelMaxSize.Width = Math.Max(TicklabelSize.Width, TickLabelMaxSize.Width)

			Next

			clsGeneralAxisAndTileCalculationTools1.DetermineTextSizeUnderRotation(TickLabelMaxSize, .AxisFormat.YAxisLabelRotation, TickLabelSizeUnderNoRot)

			' Determine the X-Position of the Y axis labels
			.YAxisLabelsHorizontalPosition = .YAxisTickStartHorizontalPosition - TickLabelSizeUnderNoRot.Width / 2 - .SpacingGap
			UserFont.Dispose()
			UserFont = Nothing

			'====== Determine Y axis title horizontal position
			UserFontFamily.Dispose()
			UserFontFamily = New System.Drawing.FontFamily(.TitleInformation.YTitleFont.FontFamily.Name)
			fontstyle = .TitleInformation.YTitleFont.Style

			'UPGRADE_ISSUE: The On Error construct has a limited scope and may behave differently. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="8AFCB74B-4C29-43C0-B6C7-43346551F511"'
			On Error Resume Next
			UserFont = New System.Drawing.Font(UserFontFamily, .YTitleFontSizeScaled, fontstyle)

			' Determine the height and width of the Y axis title
			Dim YAxisTitleSizeUnderNoRot As System.Drawing.SizeF
			YAxisTitleSizeUnderNoRot = GraphicsCanvas.MeasureString(.YAxisTitle, UserFont)

			' Determine the x position of the Y axis title
			' x-pos is determined by the left offset of the Y axis labels - the x-size of the longest Y axis label
			.YAxisTitleHorizontalPosition = .YAxisLabelsHorizontalPosition - TickLabelSizeUnderNoRot.Width / 2 - .SpacingGap - YAxisTitleSizeUnderNoRot.Height
			UserFont.Dispose()
			UserFont = Nothing

			'====== Determine X axis tick and tick label start vertical positions
			.XAxisTickStartVerticalPosition = .XAxisVerticalPosition + .XAxisTickMarkSize / 2

			'====== Determine the X plot axis tick mark labels size
			dXAxisLabelHeight = Math.Abs(.HorizontalPlotMaximum - .HorizontalPlotMinimum)

			UserFontFamily.Dispose()
			UserFontFamily = New System.Drawing.FontFamily(.AxisFormat.XAxisFont.FontFamily.Name)

			fontstyle = .AxisFormat.XAxisFont.Style

			UserFont = New System.Drawing.Font(UserFontFamily, .XAxisFontSizeScaled, fontstyle)
			Dim XAxisTickLabelSizeUnderNoRot, XAxisTickLabelMaxSize As System.Drawing.SizeF
			For i = 0 To .NumberOfTickMarks
				Dim dTickLabelValue As Double = dXAxisLabelHeight / .NumberOfTickMarks * i + .HorizontalPlotMinimum
				Dim XAxisThisTickString As String = clsGeneralAxisAndTileCalculationTools1.TickFormatter(dTickLabelValue, .XAxisNumberFormat) : TicklabelSize = GraphicsCanvas.MeasureString(XAxisThisTickString, UserFont)
				XAxisTickLabelMaxSize.Height = Math.Max(TicklabelSize.Height, XAxisTickLabelMaxSize.Height)
				XAxisTickLabelMaxSize.Width = Math.Max(TicklabelSize.Width, XAxisTickLabelMaxSize.Width)
			Next
			clsGeneralAxisAndTileCalculationTools1.DetermineTextSizeUnderRotation(XAxisTickLabelMaxSize, .AxisFormat.XAxisLabelRotation, XAxisTickLabelSizeUnderNoRot)

			'====== Determine X axis labels vertical position
			.XAxisLabelVerticalPosition = .XAxisTickStartVerticalPosition - .XAxisTickMarkSize - .SpacingGap
			UserFont.Dispose()
			UserFont = Nothing

			' Determine X axis title vertical position
			UserFontFamily.Dispose()
			UserFontFamily = New System.Drawing.FontFamily(.TitleInformation.XTitleFont.FontFamily.Name)
			fontstyle = .TitleInformation.XTitleFont.Style
			UserFont = New System.Drawing.Font(UserFontFamily, .XTitleFontSizeScaled, fontstyle)

			' Determine the size of the X axis title
			Dim XAxisTitleSizeUnderNoRot As System.Drawing.SizeF
			XAxisTitleSizeUnderNoRot = GraphicsCanvas.MeasureString(.XAxisTitle, UserFont)
			' The X title goes below the labels by their height after rotation plus one gap.
			.XAxisTitleVerticalPosition = .XAxisLabelVerticalPosition - XAxisTickLabelSizeUnderNoRot.Height - .SpacingGap

			'====== SAVE THIS VALUE FOR GETTING LEGEND
			.XAxisTitleHeight = XAxisTitleSizeUnderNoRot.Height
			UserFont.Dispose()
			UserFont = Nothing

			'====== Determine title vertical position
			Dim MaintitleSizeUnderNoRot, MaxValueTickLabelSize As System.Drawing.SizeF
			UserFontFamily.Dispose()
			UserFontFamily = New System.Drawing.FontFamily(.TitleInformation.MainTitleFont.FontFamily.Name)
			fontstyle = .TitleInformation.MainTitleFont.Style
			UserFont = New System.Drawing.Font(UserFontFamily, .MainTitleFontSizeScaled, fontstyle)
			MaintitleSizeUnderNoRot = GraphicsCanvas.MeasureString(.Maintitle, UserFont)
			' The main title's centre sits three gaps plus half its own height above the top of
			' the plot.
			.TitleVerticalPosition = .VerticalPlotMaximum + 3 * .SpacingGap + MaintitleSizeUnderNoRot.Height / 2
			UserFont.Dispose()
			UserFont = Nothing

			UserFontFamily.Dispose()
			UserFontFamily = New System.Drawing.FontFamily(.TitleInformation.MainTitleFont.FontFamily.Name)
			fontstyle = .TitleInformation.MainTitleFont.Style


			UserFont = New System.Drawing.Font(UserFontFamily, .XAxisFontSizeScaled, fontstyle)
			MaxValueTickLabelSize = GraphicsCanvas.MeasureString(clsGeneralAxisAndTileCalculationTools1.TickFormatter(CDbl(.VerticalPlotMaximum), .XAxisNumberFormat), UserFont)
			UserFont.Dispose()
			UserFontFamily.Dispose()

			clsGeneralAxisAndTileCalculationTools1 = Nothing

			' Determine the best position of the y axis title
			.YAxisTitleVerticalPosition = ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2) - (YAxisTitleSizeUnderNoRot.Height)

			' Determine the best position of the x axis title
			.XAxisTitleHorizontalPosition = (.HorizontalPlotMaximum + .HorizontalPlotMinimum) / 2

			' Determine the best position of the title
			.TitleHorizontalPosition = (.HorizontalPlotMaximum + .HorizontalPlotMinimum) / 2

		End With

	End Sub

	Public Sub DetermineDefaultPictureScalingForSpatialPlots(ByRef aclsMapStructure As clsMapStructure, ByRef abPreserveAspectRatio As Boolean, ByRef adPictureScaleWidth As Double, ByRef adPictureScaleHeight As Double, ByRef adPictureScaleLeft As Double, ByRef adPictureScaleTop As Double)

		' -------------------------------------------------
		' SUB: DetermineDefaultPictureScalingForSpatialPlots
		'
		' Description:
		' This method handles determining default picture
		' scaling information for spatial pictures. It is
		' recalled when a map is loaded for the first time,
		' and when a map is re-sized. The scaling that is
		' done in this method is related to providing a
		' spatial map view that handles scaling of axes,
		' titles, labels, and plot values. The vb.net
		' graphic library scaling is inverted with
		' translation in the y axis unless something like
		' the picture scaling translation values are
		' changed (see picture scaling properties for
		' VB6). The reason for this is so that plot
		' coordinates will be consistent with the vb.net
		' graphic library.
		' -------------------------------------------------

		Dim RegionFraction As Double ' This is the region that will be given different axis titles etc.
		Dim ValidGraphHeight As Double
		Dim ValidGraphWidth As Double

		' Set the y-Axis Title Height and left coordinate
		Dim YaxisTitleCoordinate_RegionFraction As Double
		Dim YaxisTitleAndPLotRegionTopInfo_RegionFraction As Double
		Dim XaxisTitleAndPlotRegionInfo_RegionFraction As Double

		' compose our PictureScaling Values
		Dim VisibleGraphHeight As Double
		Dim VisibleGraphWidth As Double
		Dim WorkingHeight As Double
		Dim ScaledGraphWidth As Double
		Dim ScaledGraphHeight As Double

		Dim GraphicsCanvas As Graphics = aclsMapStructure.PictureBox.CreateGraphics()

		' Set the region fraction to determine the total height of the map 
		'    It needs to account for the bottom x axis title and labels
		WorkingHeight = aclsMapStructure.VerticalPlotMaximum - aclsMapStructure.VerticalPlotMinimum
		RegionFraction = 0.03
		YaxisTitleAndPLotRegionTopInfo_RegionFraction = 0

		VisibleGraphWidth = Math.Abs(aclsMapStructure.HorizontalPlotMaximum - aclsMapStructure.HorizontalPlotMinimum)
		ValidGraphHeight = Math.Abs(aclsMapStructure.VerticalPlotMaximum - aclsMapStructure.VerticalPlotMinimum)

		' Despite its name this is the horizontal span of the view: from the Y axis title to the
		' right edge of the plot, plus four gaps. With HorizontalPlotMaximum 100,
		' YAxisTitleHorizontalPosition -20 and SpacingGap 3 it is 12 + 120 = 132. It reads
		' positions set by DetermineAxisAndTitlePositionSettings, so those must be current.
		VisibleGraphHeight = aclsMapStructure.SpacingGap * 4 + (aclsMapStructure.HorizontalPlotMaximum - aclsMapStructure.YAxisTitleHorizontalPosition)
		' Despite its name this is the vertical span: from the bottom of the X axis title up to
		' the main title, plus four gaps.
		ValidGraphWidth = aclsMapStructure.SpacingGap * 4 + (aclsMapStructure.TitleVerticalPosition - (aclsMapStructure.XAxisTitleVerticalPosition - aclsMapStructure.XAxisTitleHeight))

		' Without aspect preservation the height is negated here and negated again on output.
		' PictureScaleHeight is then positive and PictureScaleTop is the lower edge. With a
		' vertical centre of 50 and a span of 140, Top is -20 and Bottom 120.
		If Not abPreserveAspectRatio Then
			ScaledGraphWidth = VisibleGraphHeight
			ScaledGraphHeight = -ValidGraphWidth
		Else
			ScaleToMaximizeABoxInABox(VisibleGraphHeight, ValidGraphWidth, aclsMapStructure.PictureBox.Width, aclsMapStructure.PictureBox.Height, ScaledGraphWidth, ScaledGraphHeight)
		End If

		XaxisTitleAndPlotRegionInfo_RegionFraction = aclsMapStructure.HorizontalPlotMaximum + 2 * aclsMapStructure.SpacingGap

		' Set the y-Axis Title Height and left coordinate
		YaxisTitleCoordinate_RegionFraction = aclsMapStructure.YAxisTitleHorizontalPosition - 2 * aclsMapStructure.SpacingGap
		YaxisTitleAndPLotRegionTopInfo_RegionFraction = aclsMapStructure.TitleVerticalPosition + 2 * aclsMapStructure.SpacingGap
		RegionFraction = aclsMapStructure.XAxisTitleVerticalPosition - aclsMapStructure.XAxisTitleHeight - 2 * (aclsMapStructure.SpacingGap)

		' Centres the view horizontally between two gaps left of the Y axis title and two gaps
		' right of the plot.
		adPictureScaleLeft = (XaxisTitleAndPlotRegionInfo_RegionFraction + YaxisTitleCoordinate_RegionFraction) / 2 - ScaledGraphWidth / 2

		' Centres the view vertically between two gaps above the main title and two gaps below the
		' X axis title. Adding half of ScaledGraphHeight lowers the top when that height is
		' negative.
		adPictureScaleTop = (YaxisTitleAndPLotRegionTopInfo_RegionFraction + RegionFraction) / 2 + ScaledGraphHeight / 2

		adPictureScaleWidth = ScaledGraphWidth
		adPictureScaleHeight = -ScaledGraphHeight

		aclsMapStructure.Left = adPictureScaleLeft
		aclsMapStructure.Top = adPictureScaleTop
		aclsMapStructure.Right = adPictureScaleLeft + adPictureScaleWidth
		aclsMapStructure.Bottom = adPictureScaleTop + adPictureScaleHeight

		aclsMapStructure.SetGraphicsCanvasScalingForAbsoluteDrawing()
		GraphicsCanvas.Dispose()

	End Sub

End Module
