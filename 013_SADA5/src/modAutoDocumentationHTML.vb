' Writes the sections of an HTML report and keeps each report's working and saved copies in step.
' Most section procedures take a clsHTMLReport, write only to its WorkingReportName, and pull
' their values from global state such as gclsRemedialDesign, gcolVariographySets or
' gcolGeospatialParameters (keyed by ChemicalID). Each table is written with HTMLTableCreate, then
' HTMLTableAddRow calls, then HTMLTableClose, in that order, or as raw tag lines passed to
' AddLineOfText. The report files go through a cycle: OpenALLReports copies each saved file to its
' working file, OpenReportForEdit stamps it, sections append to it, SaveReport or SaveAllReports
' copy it back, and CloseTempReports deletes it. Many functions trap errors, show a message box
' and return False, and Option Strict Off lets numeric values go straight into String arrays and
' concatenations.
Option Strict Off
Option Explicit On

Module modAutoDocumentationHTML
	
	''' <summary>
	''' Writes one table for each direction whose Parameterized flag is set. Each table has a header
	''' row, then one row per lag pairing Lags(i) with LagValues(i) for i from 1 to LagNumber, so
	''' both arrays are read from index 1 and must reach LagNumber. If LagNumber is 0 the table
	''' holds only its header. The tables are raw tag lines passed to AddLineOfText rather than
	''' HTMLTableCreate calls, so each opening tag must be paired by hand with its closing tag.
	''' </summary>
	Public Sub DocumentLagValues(ByRef asFileName As String, ByRef aclsVariographyCutoff As clsVariographyCutoff)
		' Purpose: to document the lag values for the major and minor directions
		'
		' Argument List:
		'	asFileName : name of the file to print to
		'	aclsVariographyCutoff: this contains the major and minor lag values
		
		Dim liIndex As Integer
		Dim lsMessage() As String
		
		If aclsVariographyCutoff.Major.Parameterized Then
			' The major heading passes a full set of nine arguments, while the minor heading below
			' passes only the file and text and takes AddLineOfText's defaults for the rest.
			Call AddLineOfText(asFileName, "Lag Results Major Direction", 0, False, False, False, False, False, 0)
			' Every row written between this opening tag and the closing tag after the loop lands
			' in the same open table. The minor table repeats the same -1 and True arguments.
			Call AddLineOfText(asFileName, "<table width = 500 border = 1>", - 1, True)
			Call AddLineOfText(asFileName, "<tr><td>Lag Distance</td><td>Lag Value</td></tr>")
			' Example: with LagNumber = 3 the loop writes three rows, for indexes 1, 2 and 3, and
			' index 0 of Lags and LagValues is never read.
			For liIndex = 1 To aclsVariographyCutoff.Major.LagNumber
				Call AddLineOfText(asFileName, "<tr><td>" & aclsVariographyCutoff.Major.Lags(liIndex) & "</td><td>" & aclsVariographyCutoff.Major.LagValues(liIndex) & "</td></tr>")
			Next 
			Call AddLineOfText(asFileName, "</table>")
		End If
		
		If aclsVariographyCutoff.Minor.Parameterized Then
			Call AddLineOfText(asFileName, "Lag Results Minor Direction")
			Call AddLineOfText(asFileName, "<table width = 500 border = 1>", - 1, True)
			Call AddLineOfText(asFileName, "<tr><td>Lag Distance</td><td>Lag Value</td></tr>")
			' The With block reads the same members as the major loop above, only through the
			' Minor object, so changes to one loop should be mirrored in the other.
			With aclsVariographyCutoff.Minor
				For liIndex = 1 To .LagNumber
					Call AddLineOfText(asFileName, "<tr><td>" & .Lags(liIndex) & "</td><td>" & .LagValues(liIndex) & "</td></tr>")
				Next 
			End With
			Call AddLineOfText(asFileName, "</table>")
		End If
		
	End Sub
	
	''' <summary>
	''' Writes a heading and a four-column table (Index, X, Y, Z) listing the new sample locations
	''' held in gclsNewSampleDesignParameters. Returns True once the table is closed, or False after
	''' a message box if any lookup or write raises.
	''' </summary>
	Public Function SampleDataCoordinates(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Purpose: To document the sample coordinates
		'
		' Created January 21, 2003
		
		On Error GoTo ErrorHandler
		
		Dim liIndex As Integer
		Dim liMDIChildNumber As Integer
		Dim asFileName As String
		Dim lsMessage() As String
		Dim liColNumber As Integer
		
		' Every write below goes to the working copy, not to FullReportName; SaveReport later
		' copies the working file over the saved one.
		asFileName = aclsHTMLReport.WorkingReportName
		
		
		Call AddLineOfText(asFileName, "New Sample Information", 0, False, True, True, False, False, 0)
		
		' ReDim lsMessage(4) creates indexes 0 to 4, five slots. Only 0 to 3 are filled, matching
		' the column count of 4 passed to HTMLTableAddRow.
		liColNumber = 4
		ReDim lsMessage(liColNumber)
		Call HTMLTableCreate(asFileName, liColNumber, "Sample Coordinates")
		
        lsMessage(0) = "Index"
        lsMessage(1) = "X"
        lsMessage(2) = "Y"
        lsMessage(3) = "Z"
		
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		' The row range comes from the upper bound of NewSampleEasting alone. NewSampleNorthing
		' and NewSampleDepth are read at the same indexes, so each must reach that bound, or the
		' read raises and control jumps to ErrorHandler before HTMLTableClose. Index 0 is skipped,
		' so the arrays are treated as 1-based. Example: arrays dimensioned 0 to 5 give five rows
		' numbered 1 to 5.
		For liIndex = 1 To UBound(gclsNewSampleDesignParameters.NewSampleEasting)
			' Option Strict Off lets the Integer index and the coordinate values be assigned
			' straight into the String array. Each value is converted to text with the current
			' culture's number format.
			lsMessage(0) = liIndex
			lsMessage(1) = gclsNewSampleDesignParameters.NewSampleEasting(liIndex)
			lsMessage(2) = gclsNewSampleDesignParameters.NewSampleNorthing(liIndex)
			lsMessage(3) = gclsNewSampleDesignParameters.NewSampleDepth(liIndex)
			Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		Next 
		
		Call HTMLTableClose(asFileName)
		
		SampleDataCoordinates = True
		Exit Function
		
' Errors from the global lookups or from the file writes land here. The message shows
' Err.Description and the function returns False, and any table already started in the working
' file gets no closing call.
ErrorHandler: 
		
		Call MsgBox("Error Documenting New Sample Data Points. Error: " & Err.Description)
		SampleDataCoordinates = False
		Exit Function
	End Function
	
	''' <summary>
	''' Writes one heading line naming the design selected by NewSampleDesignID. Every branch calls
	''' AddLineOfText with the same trailing arguments, so only the text differs between designs.
	''' </summary>
	Public Sub SampleDesignTitle(ByRef aclsHTMLReport As clsHTMLReport)
		' Determines the sample design type based on gclsNewSampleDesignParameters.NewSampleDesignID.
		'
		' Created January 24, 2003
		
		Dim lsMessage As String
		Dim asFileName As String
		Dim lclsSamplingDesign As clsSampleDesigns
		Dim lclsSADAConstants As New clsSADAConstants
		
		asFileName = aclsHTMLReport.WorkingReportName
		lclsSamplingDesign = lclsSADAConstants.SamplingDesigns
		
		' The Case values are members of clsSampleDesigns compared against the stored ID.
		' AOCBoundaryDesign and SimpleAOCBoundaryDesign produce the same "AOC Boundary Design"
		' text, so the report shows one wording for both IDs.
		Select Case gclsNewSampleDesignParameters.NewSampleDesignID
			
			Case clsSampleDesigns.JudgementalDesign 'Judgement Sample
				lsMessage = "Sample Design Type = Judgemental Sampling"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.SimpleRandomDesign 'Simple Random
				lsMessage = "Sample Design Type = Simple Random"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.SimpleGrid 'Simple Grid
				lsMessage = "Sample Design Type = Simple Grid"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.SimpleUnAlignedGrid 'Simple Unaligned Grid
				lsMessage = "Sample Design Type = Simple Unaligned Grid"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.StandardGridSampleDesign 'Standard Grid
				lsMessage = "Sample Design Type = Standard Grid"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.StandardUnalignedGridSampleDesign 'Standard Unaligned Grid
				lsMessage = "Sample Design Type = Standard Unaligned Grid"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.RadialNested 'Threshold Radial Sampling
				lsMessage = "Sample Design Type = Threshold Radial"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.HotSpotSearchCalculateProbability 'Probabilistic Hotspot Search
				lsMessage = "Sample Design Type = Hot spot search (Probability)"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef 'Hotspot Search BY hot spot definition
				lsMessage = "Sample Design Type = Hot spot search (By Hot Spot Def)"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.HotSpotSearchWithUnknownHotSpot 'Simple Hotspot
				lsMessage = "Sample Design Type = Hot spot search (Unknown Hot Spot)"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.ThreeDimensionalEllipgrid '3D-Hot Spot search
				lsMessage = "Sample Design Type = 3D Hot Spot Sampling"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.StoredSampleDesign 'Checkerboard
				lsMessage = "Sample Design Type = Stored Design"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.AdaptiveFill 'Adaptive Fill
				lsMessage = "Sample Design Type = Adaptive Fill"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.SimpleEstimateRank
				lsMessage = "Sample Design Type = High Value"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
				
			Case clsSampleDesigns.AOCBoundaryDesign 'AOC Grid Nodes
				lsMessage = "Sample Design Type = AOC Boundary Design"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.SimpleAOCBoundaryDesign 'AOC Boundary
				lsMessage = "Sample Design Type = AOC Boundary Design"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.RipleysKSampleDesign 'Ripleys K
				lsMessage = "Sample Design Type = Riply's K"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.MoransISampleDesign 'Morans I
				lsMessage = "Sample Design Type = Moran's I"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			Case clsSampleDesigns.GearysCSampleDesign 'Gerys C
				lsMessage = "Sample Design Type = Geary's C"
				Call AddLineOfText(asFileName, lsMessage, , , True, True)
			' An ID outside the listed designs writes no line and raises nothing, so that section
			' of the report simply has no design title.
			Case Else
				'none defined
		End Select
		
		lclsSamplingDesign = Nothing
	End Sub
	
	''' <summary>
	''' Writes a heading, a probabilistic threshold line, and then a three-column table of Alpha,
	''' Beta and Probability for indexes 1 to NumberOfValues of gclsAlphaBetaData. With zero values
	''' the table holds only its header row, and the function still returns True.
	''' </summary>
	Public Function BaysianParameters(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Purpose: to document the baysian parameters
		'
		' Arguement List:
		'		aclsHTMLReport : an html report class
		'
		' Created: January 24, 2003
		
		On Error GoTo ErrorHandler
		
		Dim liIndex As Integer
		Dim asFileName As String
		Dim lsMessage() As String
		Dim liColNumber As Integer
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		
		
		Call AddLineOfText(asFileName, "Baysian Specific Parameters", 0, False, True, True, False, False, 0)
		' The threshold is concatenated directly, so its text form follows VB's default conversion
		' of whatever type ProbabilisticThreshold returns.
		Call AddLineOfText(asFileName, "Probabilistic Threshold: " & gclsRemedialDesign.ProbabilisticThreshold, 0, True, False, False, True, True)
		
		liColNumber = 3
		ReDim lsMessage(liColNumber)
		Call HTMLTableCreate(asFileName, liColNumber, "Baysian Mapping Parameters")
		
		
		lsMessage(0) = "Alpha"
		lsMessage(1) = "Beta"
		lsMessage(2) = "Probability"
		
		
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		For liIndex = 1 To gclsAlphaBetaData.NumberOfValues
			' The alpha value is read through gclsAlphaBetaData's default indexed member, while
			' beta and probability are read through named members at the same index.
			lsMessage(0) = gclsAlphaBetaData(liIndex)
			lsMessage(1) = gclsAlphaBetaData.beta(liIndex)
			lsMessage(2) = gclsAlphaBetaData.Probability(liIndex)
			Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		Next 
		
		Call HTMLTableClose(asFileName)
		
		BaysianParameters = True
		Exit Function
		
ErrorHandler: 
		
		Call MsgBox("Error while documenting the Baysian Parameters. Error: " & Err.Description)
		BaysianParameters = False
		Exit Function
	End Function
	
	''' <summary>
	''' Writes a two-line LISA section whose search radius comes from the gcolGeospatialParameters
	''' entry keyed by ChemicalID as a string. A key not in the collection raises, and the handler
	''' shows a message and returns False.
	''' </summary>
	Public Function LISAParameters(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Purpose: to document the LISA parameters
		'
		' Argument List:
		'		aclsHTMLReport : an html report class
		'
		' Created: February 27, 2003
		
		Dim asFileName As String
		
		' This assignment runs before On Error is armed, so a Nothing report argument raises to
		' the caller instead of reaching ErrorHandler.
		asFileName = aclsHTMLReport.WorkingReportName
		
		On Error GoTo ErrorHandler
		
		Call AddLineOfText(asFileName, "Local Index of Spatial Association :", , , True, True)
		Call AddLineOfText(asFileName, "(LISA) Search Radius = " & gcolGeospatialParameters.Item(CStr(ChemicalID)).LISASearchRadius, , True, , , , True)
		
		LISAParameters = True
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while documenting the LISA Parameters. Error: " & Err.Description)
		LISAParameters = False
		Exit Function
		
	End Function
	
	''' <summary>
	''' Builds a two-column Name/Value table of four cross-validation statistics from
	''' gclsCrossValidationInformation, in a fixed order: Mean, Absolute Error, Mean Squared Error,
	''' Unestimated Points. The same array is overwritten for each row, so each HTMLTableAddRow must
	''' follow right after its two assignments, or the previous row's cells would be repeated.
	''' </summary>
	Public Function CrossValidation(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Purpose: to document the cross validation parameters
		'
		' Argument List:
		'	aclsHTMLReport : HTML report class value
		'
		' Returns Boolean to tell if the function failed or succeeded
		'
		' Subroutines or Functions Called: AddLineofText
		'
		' Created: January 24, 2003
		
		On Error GoTo ErrorHandler
		
		Dim asFileName As String
		Dim liColNumber As Integer
		Dim lsMessage() As String
		
		asFileName = aclsHTMLReport.WorkingReportName
		liColNumber = 2
		ReDim lsMessage(liColNumber)
		Call HTMLTableCreate(asFileName, liColNumber, "Cross Validation Statistics")
		
		lsMessage(0) = "Name"
		lsMessage(1) = "Value"
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		lsMessage(0) = "Mean"
		lsMessage(1) = gclsCrossValidationInformation.Mean
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		lsMessage(0) = "Absolute Error"
		lsMessage(1) = gclsCrossValidationInformation.AbsoluteMeanError
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		lsMessage(0) = "Mean Squared Error Error"
		lsMessage(1) = gclsCrossValidationInformation.MeanSquaredError
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		lsMessage(0) = "Unestimated Points"
		lsMessage(1) = gclsCrossValidationInformation.UnestimatedPoints
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		Call HTMLTableClose(asFileName)
		
		CrossValidation = True
		Exit Function
		
ErrorHandler: 
		
		Call MsgBox("Error Documenting Cross Validation Parameters.  Error: " & Err.Description)
		CrossValidation = False
		Exit Function
	End Function
	
	''' <summary>
	''' Restores the working copies when a session loads, copying each report's saved file at
	''' FullReportName over its WorkingReportName so that later section writes append to a current
	''' copy. abOk turns True only when every copy succeeds. The first failing copy stops the loop,
	''' leaves the earlier copies in place, and shows a message naming that report's saved path.
	''' </summary>
	Public Sub OpenALLReports(ByRef acolHTMLReports As colHTMLReports, ByRef abOk As Boolean)
		' This procedure opens the HTML reports from previous sessions.
		'
		' Argument List:
		'	acolHTMLReports : a colHTMLReports class
		'	abOk : a boolean flag that returns false if the procedure failed; else returns true
		'
		' Subroutines and Functions Called:  None
		'
		' Created:  January 25, 2003
		
		Dim lclsHTMLReport As clsHTMLReport
		
		' abOk is set before the handler is armed, so a caller sees False whenever anything below
		' fails.
		abOk = False
		
		On Error GoTo ErrorHandler
		
		For	Each lclsHTMLReport In acolHTMLReports
			' FileCopy replaces an existing working file, so leftover content at the working path
			' is overwritten by the saved report.
			FileCopy(lclsHTMLReport.FullReportName, lclsHTMLReport.WorkingReportName)
		Next lclsHTMLReport
		
		abOk = True
		Exit Sub
		
ErrorHandler: 
		' lclsHTMLReport is still Nothing if the error occurs before the loop assigns its first
		' item, so the message falls back to the generic text without a path.
		If Not lclsHTMLReport Is Nothing Then
			Call MsgBox("An error has occured while opening previously created auto-documentation reports. In particular, SADA expected a report (" & lclsHTMLReport.FullReportName & ") and could not find it. They file may have been moved.")
		Else
			Call MsgBox("An error has occured while opening previously created auto-documentation reports. The files may have been moved on your computer.")
		End If
	End Sub
	
	''' <summary>
	''' Marks the start of an editing session in the working file by writing a horizontal rule
	''' through HorizontalLine, then a line holding the current date and time. The result is set
	''' True before the writes, and only the handler switches it to False.
	''' </summary>
	Public Function OpenReportForEdit(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Purpose:  This procedure opens a HTML Report for editing and stamps it with the current time
		'
		' Argument List:
		'	aclsHTMLReport : the HTML report class
		'
		' Returns a boolean to denote if the procedure succeeded or failed
		'
		' Sub Rotuines or functions called:  None
		'
		' Created: January 26, 2003
		
		On Error GoTo ErrorHandler
		
		OpenReportForEdit = True
		
		Call HorizontalLine(aclsHTMLReport)
		
		' CStr(Now()) formats with the current culture's date and time pattern, so the layout of
		' the stamp depends on machine settings.
		Call AddLineOfText(aclsHTMLReport.WorkingReportName, CStr(Now()), 0, True, False, False, True)
		
		Exit Function
		
ErrorHandler: 
		
		Dim lsMessage(4) As String
		
		lsMessage(0) = "An error has occured while incorporating previously created reports. The error ("
		' The description is copied before Err.Clear because clearing the error also resets
		' Err.Description, and swapping the two steps would drop the reason from the message.
		lsMessage(1) = Err.Description
		
		'On error clear
		Call Err.Clear()
		
		lsMessage(2) = ") occured while trying to create a temporary file for for report ("
		lsMessage(3) = aclsHTMLReport.ReportName
		lsMessage(4) = "). This report will be closed out for now.  You may try to reopen it after the SADA file is loaded."
		' The five parts are joined in index order, so the error text sits inside the first pair
		' of parentheses and the report name inside the second.
		Call MsgBox(lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
		OpenReportForEdit = False
		Exit Function
		
	End Function
	
	''' <summary>
	''' Saves each report in collection order through SaveReport. SaveReport has no handler of its
	''' own, so a FileCopy failure inside it is raised into this procedure and reaches ErrorHandler
	''' here. The loop then stops at that report, earlier reports stay saved, and abOk stays False.
	''' </summary>
	Public Sub SaveAllReports(ByRef acolHTMLReports As colHTMLReports, ByRef abOk As Boolean)
		' This procedure performs a save on all opened reports.
		'
		' Argument List:
		'	acolHTMLReports: a colHTMLReports class
		'	abOK : a boolean flag that returns false if the procedure failed; else returns true
		'
		' Sub Rotuines or functions called:  SaveReports
		'
		' Created: January 26, 2003
		
		Dim lclsHTMLReport As clsHTMLReport
		
		abOk = False
		
		On Error GoTo ErrorHandler
		
		For	Each lclsHTMLReport In acolHTMLReports
			' A False return is routed to the same handler as a raised error, so both cases
			' produce the same message and leave abOk False.
			If Not SaveReport(lclsHTMLReport) Then GoTo ErrorHandler
		Next lclsHTMLReport
		
		abOk = True
		Exit Sub
		
ErrorHandler: 
		
		Call MsgBox("Error Saving All Reports. Error: " & Err.Description)
		
	End Sub
	
	''' <summary>
	''' Copies the working file over the saved file, the reverse direction of OpenALLReports. There
	''' is no handler here, so a missing working file or an unwritable target raises to the caller.
	''' </summary>
	Public Function SaveReport(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Purpose: to save a HTML report
		'
		' Argument List:
		'	aclsHTMLReport : the Report to save
		'
		' Returns a boolean that tells if the procedure succeeded or failed
		'
		' Sub Rotuines or functions called:  None
		'
		' Created: January 25, 2003
		
		'copy the temporary file to the final report
		FileCopy(aclsHTMLReport.WorkingReportName, aclsHTMLReport.FullReportName)
		
		' The result is set only after FileCopy returns, so True means the copy completed.
		SaveReport = True
	End Function
	
	''' <summary>
	''' Deletes each report's working file and leaves the saved copies at FullReportName untouched.
	''' SaveReport or SaveAllReports must run first if the additions made during the session are to
	''' be kept.
	''' </summary>
	Public Sub CloseTempReports(ByRef acolHTMLReports As colHTMLReports)
		' This procedure closes all temporary HTML reports.
		'
		' Argument List:
		'	acolHTMLReports : a colHTMLReports class
		'
		' Subroutines and Functions Called: None
		'
		' Created:  January 25, 2003
		
		Dim lclsHTMLReport As clsHTMLReport
		
		For	Each lclsHTMLReport In acolHTMLReports
			' Resume Next lets a missing or locked working file be skipped so the loop still
			' reaches the remaining reports. The setting stays in force for the rest of the sub.
			On Error Resume Next
			' Kill removes only the working path, so running this twice does no harm beyond the
			' errors that Resume Next skips.
			Kill(lclsHTMLReport.WorkingReportName)
		Next lclsHTMLReport
	End Sub
	
	Public Function DXFFileName(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		
	End Function
	
	Public Function SHPFileName(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		
	End Function
	
	''' <summary>
	''' Brings the global graphics viewer form to the front, writes a caption naming the JPG file,
	''' and then hands the picture box and the report to AddPicBoxToHTML to place the image. Returns
	''' False after a message box if any of these steps raises.
	''' </summary>
	Public Function SADAPicboxCapture(ByRef apbxSADAPicbox As PictureBox, ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Purpose: to capture the SADA screen and adds the image into the html report
		'	apbxSADAPicbox : the picture box whose image is placed in the report
		'	aclsHTMLReport : a HTML report class
		'
		' Returns a boolean to tell if the capture procedure succeded or failed
		'
		' Sub Rotuines or functions called:  AddPictureToHTML
		'
		' Created: January 30, 2003
		
		On Error GoTo ErrorHandler
		
		gfrmGraphicsViewer.BringToFront()
		' DoEvents processes pending window messages, such as the repaint caused by BringToFront,
		' before the picture box is captured.
		System.Windows.Forms.Application.DoEvents()
		
		' The caption uses NumberOfJPG as it stands before AddPicBoxToHTML runs. Example: with
		' NumberOfJPG = 3 the caption names SADA3.jpg.
		Call AddLineOfText(aclsHTMLReport.WorkingReportName, "The Following Picture is the JPG file named: SADA" & aclsHTMLReport.NumberOfJPG & ".jpg", 0, True)
		
		Call AddPicBoxToHTML(apbxSADAPicbox, aclsHTMLReport)
		
		SADAPicboxCapture = True
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while capturing a Picture box. Error: " & Err.Description)
		SADAPicboxCapture = False
		Exit Function
	End Function
	
	''' <summary>
	''' Writes the current layer design's name, then a five-column table with one row per layer of
	''' gcolLayerDesigns.CurrentLayerDesign in collection order. The rows are raw tag strings sent
	''' through AddLineOfText rather than HTMLTableAddRow calls.
	''' </summary>
	Public Function LayerDesignALL(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Purpose:  to correctly display the layer design variables in the HTML output
		'
		' Argument List:
		'  ByRef aclsHTMLReport : the variable that contains our HTML file name.
		'
		' Created January 30, 2003
		
		On Error GoTo ErrorHandler
		
		Dim asFileName As String
		
		Dim liTempVar As Integer
		Dim liCount As Integer
		Dim lclsLayer As clsLayer
		Dim lsMessage(10) As String
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		Call AddLineOfText(asFileName, "Layer Design Name: " & gcolLayerDesigns.CurrentLayerDesignName, 0, False, True, True, False, True)
		
		liTempVar = 0
		
		
		Call AddLineOfText(asFileName, "<table width = 500 border = 1>")
		Call AddLineOfText(asFileName, "<tr><td>Layer</td><td>Min</td><td>Max</td><td>Interpolation/Sample Point</td><td>Active</td></tr>")
		
		For	Each lclsLayer In gcolLayerDesigns.CurrentLayerDesign.Layers
			' liCount starts at 0 and is incremented before use, so the first layer is numbered 1.
			' Example: three layers produce rows numbered 1, 2 and 3.
			liCount = liCount + 1
			lsMessage(0) = "<tr><td>"
			lsMessage(1) = liCount
			lsMessage(2) = "</td><td>"
			' The Min column shows TopOfTheBlock and the Max column shows BottomOfTheBlock. The
			' Active column below shows the Interpolate value converted to text.
			lsMessage(3) = lclsLayer.TopOfTheBlock
			lsMessage(4) = "</td><td>"
			lsMessage(5) = lclsLayer.BottomOfTheBlock
			lsMessage(6) = "</td><td>"
			lsMessage(7) = lclsLayer.VerticalInterpolationPoint
			lsMessage(8) = "</td><td>"
			lsMessage(9) = lclsLayer.Interpolate
			lsMessage(10) = "</td></tr>"
			' The eleven slots alternate between tag fragments at even indexes and values at odd
			' indexes. Adding a column means inserting a tag and a value and enlarging lsMessage.
			Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4) & lsMessage(5) & lsMessage(6) & lsMessage(7) & lsMessage(8) & lsMessage(9) & lsMessage(10))
		Next lclsLayer
		
		Call AddLineOfText(asFileName, "</table>")
		
		LayerDesignALL = True
		Exit Function
		
ErrorHandler: 
		
		Call MsgBox("Error while documenting the Layer Design. Error: " & Err.Description)
		LayerDesignALL = False
		Exit Function
	End Function
	
	''' <summary>
	''' Writes the active polygon scheme of the current layer: a heading, the scheme name, then the
	''' name, style and geometry of each polygon not marked Exclude. Ellipse, Rectangle and Polygon
	''' styles each get their own coordinate format, and any other style prints only its name line.
	''' </summary>
	Public Function PolygonScheme(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Purpose: to document the polygon scheme
		'
		' Argument List:
		'   aclsHTMLReport: a html report class
		'
		' Returns a boolean telling if documentation succeeded or failed
		'
		' Created: January 31, 2003
		
		On Error GoTo ErrorHandler
		
		Dim asFileName As String
		Dim lclsPolygonTemp As New clsPolygonStructure
		Dim liTempVar As Integer
		Dim lsMessage(8) As String
		Dim lcolNewPolygonStructure As clsPolygonStructure
		
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		Call AddLineOfText(asFileName, "Active Polygon Scheme Definition : ", 0, False, True, True, False, False)
		
		Call AddLineOfText(asFileName, "Scheme Name : " & gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.Name, , , True, True)
		
		
		For	Each lclsPolygonTemp In gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.CollectionOfPolygonsAtThisLevel
			
			If Not lclsPolygonTemp.Exclude Then
				
				' The loop item is assigned to a second variable of the same class type, so both
				' refer to the same polygon object.
				lcolNewPolygonStructure = lclsPolygonTemp
				
				Call AddLineOfText(asFileName, "Polygon Name: " & lcolNewPolygonStructure.Name, , True, , , True)
				' if the style is an elipse then print the center and the radius
				
				If lcolNewPolygonStructure.Style = clsGraphicalConstants.Ellipse Then
					'  Center of ellipse
					
					Call AddLineOfText(asFileName, "Style: Ellipse", , True, , , , True)
					' For an ellipse only index 1 of the coordinate arrays is read: FirstX(1) and
					' FirstY(1) give the center, and SecondX(1) and SecondY(1) give the radii
					' printed below. Example: a center at 10, 20 prints as "Center of Elipse :(10
					' , 20)".
					lsMessage(0) = "Center of Elipse :" & "("
					lsMessage(1) = CStr(lcolNewPolygonStructure.FirstX(1))
					lsMessage(2) = " , "
					lsMessage(3) = CStr(lcolNewPolygonStructure.FirstY(1))
					lsMessage(4) = ")"
					Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4), , True, , , , True)
					
					
					Call AddLineOfText(asFileName, "Radius in X Direction: " & lcolNewPolygonStructure.SecondX(1), , True, , , , True)
					Call AddLineOfText(asFileName, "Radius in Y Direction: " & lcolNewPolygonStructure.SecondY(1), , True, , , , True)
					
				ElseIf lcolNewPolygonStructure.Style = clsGraphicalConstants.Rectangle Then 'if the style is rectangle, then print the corners
					Call AddLineOfText(asFileName, "Style: Rectangle", , True, , , , True)
					Call AddLineOfText(asFileName, "Format: ( X , Y ) -> ( X , Y )", , True, , , , True)
					' A rectangle always prints four edges, indexes 1 to 4, each as a start point
					' and an end point, so its coordinate arrays must hold at least four entries.
					For liTempVar = 1 To 4
						lsMessage(0) = "( "
						lsMessage(1) = CStr(lcolNewPolygonStructure.FirstX(liTempVar))
						lsMessage(2) = " , "
						lsMessage(3) = CStr(lcolNewPolygonStructure.FirstY(liTempVar))
						lsMessage(4) = " ) -> ( "
						lsMessage(5) = CStr(lcolNewPolygonStructure.SecondX(liTempVar))
						lsMessage(6) = " , "
						lsMessage(7) = CStr(lcolNewPolygonStructure.SecondY(liTempVar))
						lsMessage(8) = " )"
						Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4) & lsMessage(5) & lsMessage(6) & lsMessage(7) & lsMessage(8), , True, , , , True)
					Next liTempVar
				ElseIf lcolNewPolygonStructure.Style = clsGraphicalConstants.Polygon Then 
					Call AddLineOfText(asFileName, "Style: Polygon", , True, , , , True)
					Call AddLineOfText(asFileName, "Format: ( X , Y ) -> ( X , Y )", , True, , , , True)
					
					' A general polygon prints NumberOfLines edges in the same ( X , Y ) -> ( X ,
					' Y ) format. With NumberOfLines = 0, only the style and format lines appear.
					For liTempVar = 1 To lcolNewPolygonStructure.NumberOfLines
						lsMessage(0) = "( "
						lsMessage(1) = CStr(lcolNewPolygonStructure.FirstX(liTempVar))
						lsMessage(2) = " , "
						lsMessage(3) = CStr(lcolNewPolygonStructure.FirstY(liTempVar))
						lsMessage(4) = " ) -> ( "
						lsMessage(5) = CStr(lcolNewPolygonStructure.SecondX(liTempVar))
						lsMessage(6) = " , "
						lsMessage(7) = CStr(lcolNewPolygonStructure.SecondY(liTempVar))
						lsMessage(8) = " )"
						Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4) & lsMessage(5) & lsMessage(6) & lsMessage(7) & lsMessage(8), , True, , , , True)
					Next liTempVar
				End If
				
				' Clearing the variable drops only this reference; the polygon stays in its
				' collection.
				lcolNewPolygonStructure = Nothing
			End If
			
		Next lclsPolygonTemp
		PolygonScheme = True
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while documenting the Polygon Scheme.  Error: " & Err.Description)
		PolygonScheme = False
		Exit Function
		
	End Function
	
	''' <summary>
	''' Writes a heading and a five-column table from gclsActiveGridDefinition: a header row, then
	''' an Easting row and a Northing row, each with begin, end, block size and block count.
	''' </summary>
	Public Function Grid(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Purpose: to document the grid definition
		'
		' Argument List:
		'   aclsHTMLReport : a html report class
		'
		' Returns a boolean telling if the documentation passed or failed
		'
		' Created: January 31, 2003
		
		Dim asFileName As String
		' lsMessage(5) has six slots, 0 to 5. Indexes 0 to 4 carry the five cells passed with the
		' column count 5, and slot 5 is never filled.
		Dim lsMessage(5) As String
		
		On Error GoTo ErrorHandler
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		Call AddLineOfText(asFileName, "Grid Definition:", , , True, True)
		
		Call HTMLTableCreate(asFileName, 5, "Grid Information")
		' The first header cell is blank because its column holds the row labels Easting and
		' Northing.
		lsMessage(0) = ""
		lsMessage(1) = "Min Value"
		lsMessage(2) = "Max Value"
		lsMessage(3) = "Block Side"
		lsMessage(4) = "Num Blocks"
		Call HTMLTableAddRow(asFileName, lsMessage, 5)
		
		lsMessage(0) = "Easting"
		lsMessage(1) = gclsActiveGridDefinition.Xbegin
		lsMessage(2) = gclsActiveGridDefinition.XEnd
		lsMessage(3) = gclsActiveGridDefinition.XSize
		lsMessage(4) = gclsActiveGridDefinition.NumberOfX
		Call HTMLTableAddRow(asFileName, lsMessage, 5)
		
		lsMessage(0) = "Northing"
		lsMessage(1) = gclsActiveGridDefinition.Ybegin
		lsMessage(2) = gclsActiveGridDefinition.YEnd
		lsMessage(3) = gclsActiveGridDefinition.YSize
		lsMessage(4) = gclsActiveGridDefinition.NumberOfY
		Call HTMLTableAddRow(asFileName, lsMessage, 5)
		
		Call HTMLTableClose(asFileName)
		
		Grid = True
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while documenting the Grid Specifications. Error: " & Err.Description)
		Grid = False
		Exit Function
	End Function
	
	''' <summary>
	''' Writes a three-column table of the easting and northing minimum and maximum from
	''' gclsSiteBoundaries. There is no On Error here, so any error is raised to the caller's
	''' handler, if the caller has one.
	''' </summary>
	Public Function SiteBoundaries(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Purpose: to print the site boundaries in the html
		'
		' Argument List:
		'   aclsHTMLReport : a html report class
		'
		' Returns a boolean that tells if the func succeeded or failed.
		'
		' Created: January 30, 2003
		
		Dim asFileName As String
		Dim lsMessage(3) As String
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		
		Call HTMLTableCreate(asFileName, 3, "Site Boundaries")
		lsMessage(0) = "Direction"
		lsMessage(1) = "Begin"
		lsMessage(2) = "End"
		Call HTMLTableAddRow(asFileName, lsMessage, 3)
		
		lsMessage(0) = "East"
		lsMessage(1) = gclsSiteBoundaries.EastingMinimum
		lsMessage(2) = gclsSiteBoundaries.EastingMaximum
		Call HTMLTableAddRow(asFileName, lsMessage, 3)
		
		lsMessage(0) = "North"
		lsMessage(1) = gclsSiteBoundaries.NorthingMinimum
		lsMessage(2) = gclsSiteBoundaries.NorthingMaximum
		Call HTMLTableAddRow(asFileName, lsMessage, 3)
		
		' The result is set True before HTMLTableClose, so the close is the last step, and a
		' failure there is raised to the caller.
		SiteBoundaries = True
		
		Call HTMLTableClose(asFileName)
		
	End Function
	
	''' <summary>
	''' Writes the interpolation method heading for the scheme held in aclsGeospatialParameters,
	''' plus an estimate-type line for the two kriging methods. alPictureContent only decides which
	''' scheme field is read. On error it shows a message without the error description and returns
	''' False.
	''' </summary>
	Public Function InterpolationMethod(ByRef aclsHTMLReport As clsHTMLReport, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef alPictureContent As Integer) As Boolean
		' Purpose: to print the interpolation method in the html file(s)
		'
		' Argument list:
		'   aclsHTMLReport : a html report class
		'   aclsGeospatialParameters: a geospatial parameters class
		'
		' Returns a boolean that tells if the documentation succeeded or failed
		'
		' Created: February 3, 2003
		
		Dim liInterpolate As Integer
		Dim lclsSADAConstants As New clsSADAConstants
		
		On Error GoTo ErrorHandler
		
		
		Dim asFileName As String
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		
		' A geostatistical simulation map documents ChosenSimulationScheme, and every other
		' picture type documents ChosenInterpolationScheme. Example: passing
		' GeostatisticalSimulationMap reads the simulation scheme.
		If alPictureContent = clsPictureTypes.GeostatisticalSimulationMap Then
			liInterpolate = aclsGeospatialParameters.ChosenSimulationScheme
		Else
			liInterpolate = aclsGeospatialParameters.ChosenInterpolationScheme
		End If
		
		' These are separate If blocks, not ElseIf, so a scheme value matching none of the five
		' constants writes nothing, and the function still returns True.
		If liInterpolate = clsGeospatialConstants.NearestNeighbor Then
			Call AddLineOfText(asFileName, "Interpolation Method : Nearest Neighbor ", , False, True, True)
		End If
		If liInterpolate = clsGeospatialConstants.NaturalNeighbor Then
			Call AddLineOfText(asFileName, "Interpolation Method : Natural Neighbor ", , False, True, True)
		End If
		If liInterpolate = clsGeospatialConstants.InverseDistance Then
			Call AddLineOfText(asFileName, "Interpolation Method : Inverse Distance ", , False, True, True)
		End If
		If liInterpolate = clsGeospatialConstants.Ordinarykriging Then
			Call AddLineOfText(asFileName, "Interpolation Method : Ordinary Kriging ", , False, True, True)
			' Under kriging, the Mean and Percentile options each add a line. The percentile line
			' shows EstimationPercentile in parentheses, so 90 prints as "Percentile (90)". Any
			' other option adds no estimate line.
			If aclsGeospatialParameters.EstimationOption = clsGeospatialConstants.MeanKriging Then
				Call AddLineOfText(asFileName, "Estimate Type: Mean", , False, True, True)
			End If
			If aclsGeospatialParameters.EstimationOption = clsGeospatialConstants.PercentileKriging Then
				Call AddLineOfText(asFileName, "Estimate Type: Percentile (" & aclsGeospatialParameters.EstimationPercentile & ")", , False, True, True)
			End If
		End If
		If liInterpolate = clsGeospatialConstants.IndicatorKriging Then
			Call AddLineOfText(asFileName, "Interpolation Method : Indicator Kriging", , False, True, True)
			If aclsGeospatialParameters.EstimationOption = clsGeospatialConstants.MeanKriging Then
				Call AddLineOfText(asFileName, "Estimate Type: Mean", , False, True, True)
			End If
			If aclsGeospatialParameters.EstimationOption = clsGeospatialConstants.PercentileKriging Then
				Call AddLineOfText(asFileName, "Estimate Type: Percentile (" & aclsGeospatialParameters.EstimationPercentile & ")", , False, True, True)
			End If
		End If
		
		InterpolationMethod = True
		lclsSADAConstants = Nothing
		Exit Function
		
ErrorHandler: 
		
		InterpolationMethod = False
		Call MsgBox("An error occured while documenting the interpolation method.")
		lclsSADAConstants = Nothing
		Exit Function
	End Function
	
	''' <summary>
	''' Writes a two-column table of search settings from the gcolGeospatialParameters entry keyed
	''' by ChemicalID: three radii, three angles, minimum and maximum data counts, octant, and a
	''' Power row when inverse distance is the chosen scheme. A missing key raises at the lookup,
	''' before any table is started.
	''' </summary>
	Public Function SpatialParams(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Purpose: to display the geospatial parameters in the html output
		'
		' Argument List:
		'   aclsHTMLReport : a html report class
		'
		' Returns a boolean to tell if documentation succeeded
		'
		' Created: January 30, 2003
		
		Dim lclsGeospatialParameters As clsGeospatialParameters
		Dim asFileName As String
		Dim lsMessage(2) As String
		
		On Error GoTo ErrorHandler
		
		asFileName = aclsHTMLReport.WorkingReportName
		' The entry is fetched once into a local variable and reused for every row. ChemicalID is
		' passed as a string, the same form used for this collection elsewhere in this file.
		lclsGeospatialParameters = gcolGeospatialParameters.Item(CStr(ChemicalID))
		
		Call HTMLTableCreate(asFileName, 2, "Spatial Parameters")
		
		lsMessage(0) = "Name"
		lsMessage(1) = "Value"
		Call HTMLTableAddRow(asFileName, lsMessage, 2)
		
		lsMessage(0) = "Major Search Radius"
		lsMessage(1) = lclsGeospatialParameters.SearchRadiusAlongMajorAxis
		Call HTMLTableAddRow(asFileName, lsMessage, 2)
		
		lsMessage(0) = "Minor Search Radius"
		lsMessage(1) = lclsGeospatialParameters.SearchRadiusAlongMinorAxis
		Call HTMLTableAddRow(asFileName, lsMessage, 2)
		
		lsMessage(0) = "Vertical Search Radius"
		lsMessage(1) = lclsGeospatialParameters.VerticalSearchRadius
		Call HTMLTableAddRow(asFileName, lsMessage, 2)
		
		lsMessage(0) = "Horizontal Angle"
		lsMessage(1) = lclsGeospatialParameters.MajorAxisHorizontalSearchAngle
		Call HTMLTableAddRow(asFileName, lsMessage, 2)
		
		lsMessage(0) = "Vertical Angle"
		lsMessage(1) = lclsGeospatialParameters.MajorAxisVerticalSearchAngle
		Call HTMLTableAddRow(asFileName, lsMessage, 2)
		
		lsMessage(0) = "Rotation Angle"
		lsMessage(1) = lclsGeospatialParameters.RotationAngleAboutMajorAxis
		Call HTMLTableAddRow(asFileName, lsMessage, 2)
		
		lsMessage(0) = "Min Number of Data Values"
		lsMessage(1) = lclsGeospatialParameters.MinimumData
		Call HTMLTableAddRow(asFileName, lsMessage, 2)
		
		lsMessage(0) = "Max Number of Data Values"
		lsMessage(1) = lclsGeospatialParameters.MaximumData
		Call HTMLTableAddRow(asFileName, lsMessage, 2)
		
		lsMessage(0) = "Octant"
		lsMessage(1) = lclsGeospatialParameters.Octant
		Call HTMLTableAddRow(asFileName, lsMessage, 2)
		
		' The Power row is added only for inverse distance, so other schemes produce just the nine
		' rows above.
		If gcolGeospatialParameters.Item(CStr(ChemicalID)).ChosenInterpolationScheme = clsGeospatialConstants.InverseDistance Then
			lsMessage(0) = "Power"
			lsMessage(1) = lclsGeospatialParameters.InverseDistancePower
			Call HTMLTableAddRow(asFileName, lsMessage, 2)
		End If
		
		Call HTMLTableClose(asFileName)
		
		SpatialParams = True
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while documenting the Geospatial Parameters. Error: " & Err.Description)
		SpatialParams = False
		Exit Function
		
	End Function
	
	''' <summary>
	''' Writes a table of the ordinary variogram settings from cutoff 0 of the ChemicalID
	''' variography set. When both directions are parameterized, each row has a label and two
	''' values, major then minor. Otherwise the major rows and then the minor rows follow as
	''' label-value pairs. If neither direction is parameterized, the table holds only its title
	''' line.
	''' </summary>
	Public Function DocumentOrdinaryVariographValues(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Purpose: To Document the Ordinary Variography Values inclusive of :
		'	Caption, Lag Number, Lag Length, Lag Tolerance, Horizontal Angle,
		'	Horizontal Angle Tolerance, Lag Length Tolerance, Horizontal Bandwidth,
		'	Z Angle, Z Angle Tolerance, Z Bandwidth.
		'
		' Arguement List:
		'	 aclsHTMLReport : a html report class
		'
		' Returns a boolean that tells if the function succeeded or failed.
		'
		' Subrotuines or functions called: AddLineOfText
		'
		' Created January 30, 2003
		
		On Error GoTo ErrorHandler
		
		
		Dim asFileName As String
		Dim lclsVariographyCutoff As clsVariographyCutoff
		Dim lsMessage(4) As String
		
		
		asFileName = aclsHTMLReport.WorkingReportName
		' Index 0 of the variography set holds the ordinary cutoff, while the indicator procedures
		' below read indexes 1 to IndicatorTransformCount of the same set.
		lclsVariographyCutoff = gcolVariographySets.Item(ChemicalID, ChemicalID, "")(0)
		
		
		' The opening tag and the title line are written before the branch so that all paths share
		' them. The closing tag after the branch must stay paired with this line.
		Call AddLineOfText(asFileName, "<table width = 500 border = 1>", - 1, True, False, False, False, False)
		Call AddLineOfText(asFileName, "Ordinary Semi-variogram", 0, True, False, False, False, True)
		
		' print the table headings
		If lclsVariographyCutoff.Major.IsParameterized And lclsVariographyCutoff.Minor.IsParameterized Then
			
			' Each row is built from five slots: the label cell, the major value, a separator, the
			' minor value and the row end. Example: lag numbers 10 and 8 give "<tr><td>Lag
			' Number</td><td>10</td><td>8</td></tr>".
			lsMessage(0) = "<tr><td>Caption</td><td>"
			lsMessage(1) = lclsVariographyCutoff.Major.Caption
			lsMessage(2) = "</td><td>"
			lsMessage(3) = lclsVariographyCutoff.Minor.Caption
			lsMessage(4) = "</td></tr>"
			Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
			
			lsMessage(0) = "<tr><td>Lag Number</td><td>"
			lsMessage(1) = lclsVariographyCutoff.Major.LagNumber
			lsMessage(2) = "</td><td>"
			lsMessage(3) = lclsVariographyCutoff.Minor.LagNumber
			lsMessage(4) = "</td></tr>"
			Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
			
			lsMessage(0) = "<tr><td>Lag Length</td><td>"
			lsMessage(1) = lclsVariographyCutoff.Major.LagLength
			lsMessage(2) = "</td><td>"
			lsMessage(3) = lclsVariographyCutoff.Minor.LagLength
			lsMessage(4) = "</td></tr>"
			Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
			
			lsMessage(0) = "<tr><td>Lag Tolerance</td><td>"
			lsMessage(1) = lclsVariographyCutoff.Major.LagTolerance
			lsMessage(2) = "</td><td>"
			lsMessage(3) = lclsVariographyCutoff.Minor.LagTolerance
			lsMessage(4) = "</td></tr>"
			Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
			
			lsMessage(0) = "<tr><td>Horizontal Angle</td><td>"
			lsMessage(1) = lclsVariographyCutoff.Major.HorizontalAngle
			lsMessage(2) = "</td><td>"
			lsMessage(3) = lclsVariographyCutoff.Minor.HorizontalAngle
			lsMessage(4) = "</td></tr>"
			Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
			
			lsMessage(0) = "<tr><td>Horizontal Angle Tolerance</td><td>"
			lsMessage(1) = lclsVariographyCutoff.Major.HorizontalAngleTolerance
			lsMessage(2) = "</td><td>"
			lsMessage(3) = lclsVariographyCutoff.Minor.HorizontalAngleTolerance
			lsMessage(4) = "</td></tr>"
			Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
			
			lsMessage(0) = "<tr><td>Horizontal Bandwidth</td><td>"
			lsMessage(1) = lclsVariographyCutoff.Major.HorizontalBandwidth
			lsMessage(2) = "</td><td>"
			lsMessage(3) = lclsVariographyCutoff.Minor.HorizontalBandwidth
			lsMessage(4) = "</td></tr>"
			Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
			
			lsMessage(0) = "<tr><td>Z Angle</td><td>"
			lsMessage(1) = lclsVariographyCutoff.Major.ZAngle
			lsMessage(2) = "</td><td>"
			lsMessage(3) = lclsVariographyCutoff.Minor.ZAngle
			lsMessage(4) = "</td></tr>"
			Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
			
			lsMessage(0) = "<tr><td>Z Angle Tolerance</td><td>"
			lsMessage(1) = lclsVariographyCutoff.Major.ZAngleTolerance
			lsMessage(2) = "</td><td>"
			lsMessage(3) = lclsVariographyCutoff.Minor.ZAngleTolerance
			lsMessage(4) = "</td></tr>"
			Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
			
			lsMessage(0) = "<tr><td>Z Bandwidth</td><td>"
			lsMessage(1) = lclsVariographyCutoff.Major.ZBandwidth
			lsMessage(2) = "</td><td>"
			lsMessage(3) = lclsVariographyCutoff.Minor.ZBandwidth
			lsMessage(4) = "</td></tr>"
			Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
			
		Else
			' Document the major values
			If lclsVariographyCutoff.Major.IsParameterized Then
				
				' With only one direction parameterized, the rows have two cells instead of three.
				' If both directions are off, this whole block writes nothing.
				Call AddLineOfText(asFileName, "<tr><td>Caption</td><td>" & lclsVariographyCutoff.Major.Caption & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Lag Number</td><td>" & lclsVariographyCutoff.Major.LagNumber & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Lag Length</td><td>" & lclsVariographyCutoff.Major.LagLength & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Lag Tolerance</td><td>" & lclsVariographyCutoff.Major.LagTolerance & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Horizontal Angle</td><td>" & lclsVariographyCutoff.Major.HorizontalAngle & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Horizontal Angle Tolerance</td><td>" & lclsVariographyCutoff.Major.HorizontalAngleTolerance & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Horizontal Bandwidth</td><td>" & lclsVariographyCutoff.Major.HorizontalBandwidth & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Z Angle</td><td>" & lclsVariographyCutoff.Major.ZAngle & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Z Angle Tolerance</td><td>" & lclsVariographyCutoff.Major.ZAngleTolerance & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Z Bandwidth</td><td>" & lclsVariographyCutoff.Major.ZBandwidth & "</td></tr>")
				
			End If
			
			' Document the minor values
			If lclsVariographyCutoff.Minor.IsParameterized Then
				
				Call AddLineOfText(asFileName, "<tr><td>Caption</td><td>" & lclsVariographyCutoff.Minor.Caption & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Lag Number</td><td>" & lclsVariographyCutoff.Minor.LagNumber & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Lag Length</td><td>" & lclsVariographyCutoff.Minor.LagLength & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Lag Tolerance</td><td>" & lclsVariographyCutoff.Minor.LagTolerance & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Horizontal Angle</td><td>" & lclsVariographyCutoff.Minor.HorizontalAngle & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Horizontal Angle Tolerance</td><td>" & lclsVariographyCutoff.Minor.HorizontalAngleTolerance & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Horizontal Bandwidth</td><td>" & lclsVariographyCutoff.Minor.HorizontalBandwidth & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Z Angle</td><td>" & lclsVariographyCutoff.Minor.ZAngle & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Z Angle Tolerance</td><td>" & lclsVariographyCutoff.Minor.ZAngleTolerance & "</td></tr>")
				Call AddLineOfText(asFileName, "<tr><td>Z Bandwidth</td><td>" & lclsVariographyCutoff.Minor.ZBandwidth & "</td></tr>")
			End If
		End If
		
		Call AddLineOfText(asFileName, "</table><p>", , False, False, False)
		' Only the minor direction's UseOnlySelectedData is written, after the table is closed.
		Call AddLineOfText(asFileName, "Use Only Selected Data = " & lclsVariographyCutoff.Minor.UseOnlySelectedData, , False, False, False)
		
		DocumentOrdinaryVariographValues = True
		Exit Function
		
ErrorHandler: 
		
		Call MsgBox("Error while documenting the Variography Parameters. Error: " & Err.Description)
		DocumentOrdinaryVariographValues = False
		Exit Function
	End Function
	
	''' <summary>
	''' Repeats the ordinary variogram layout for each indicator cutoff, indexes 1 to
	''' IndicatorTransformCount of the ChemicalID variography set, each in its own table titled with
	''' the cutoff value. With a count of 0 nothing is written and the function returns True.
	''' </summary>
	Public Function DocumentIndicatorVariographValues(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Purpose: To Document the indicator variographic values
		'
		' Argument List:
		'	aclsHTMLReport : a html report class
		'
		' Returns a boolean that tells if the function succeeded or failed.
		'
		' Sub Rotuines or functions called: AddLineOfText
		'
		' Created: January 30, 2003
		
		On Error GoTo ErrorHandler
		
		Dim liTransform As Integer
		Dim asFileName As String
		Dim lclsVariographyCutoff As clsVariographyCutoff
		Dim lsMessage(4) As String
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		'print the indicator outputs
		For liTransform = 1 To gcolVariographySets.Item(ChemicalID, ChemicalID, "").IndicatorTransformCount
			' The set is fetched again from gcolVariographySets for each cutoff, while the loop
			' bound was read once at entry. Example: a count of 3 writes tables for cutoffs 1, 2
			' and 3.
			lclsVariographyCutoff = gcolVariographySets.Item(ChemicalID, ChemicalID, "")(liTransform)
			
			Call AddLineOfText(asFileName, "<table width = 500 border = 1>", - 1, True, False, False, False, False)
			' CStr formats the cutoff with the current culture, so the decimal separator in the
			' title follows machine settings.
			Call AddLineOfText(asFileName, "Indicator Threshold Value = " & CStr(lclsVariographyCutoff.Cutoff), , True, False, False, False, True)
			If lclsVariographyCutoff.Major.IsParameterized And lclsVariographyCutoff.Minor.IsParameterized Then
				
				lsMessage(0) = "<tr><td>Caption</td><td>"
				lsMessage(1) = lclsVariographyCutoff.Major.Caption
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.Minor.Caption
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				lsMessage(0) = "<tr><td>Lag Number</td><td>"
				lsMessage(1) = lclsVariographyCutoff.Major.LagNumber
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.Minor.LagNumber
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				lsMessage(0) = "<tr><td>Lag Length</td><td>"
				lsMessage(1) = lclsVariographyCutoff.Major.LagLength
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.Minor.LagLength
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				lsMessage(0) = "<tr><td>Lag Tolerance</td><td>"
				lsMessage(1) = lclsVariographyCutoff.Major.LagTolerance
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.Minor.LagTolerance
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				lsMessage(0) = "<tr><td>Horizontal Angle</td><td>"
				lsMessage(1) = lclsVariographyCutoff.Major.HorizontalAngle
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.Minor.HorizontalAngle
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				lsMessage(0) = "<tr><td>Horizontal Angle Tolerance</td><td>"
				lsMessage(1) = lclsVariographyCutoff.Major.HorizontalAngleTolerance
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.Minor.HorizontalAngleTolerance
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				lsMessage(0) = "<tr><td>Horizontal Bandwidth</td><td>"
				lsMessage(1) = lclsVariographyCutoff.Major.HorizontalBandwidth
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.Minor.HorizontalBandwidth
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				lsMessage(0) = "<tr><td>Z Angle</td><td>"
				lsMessage(1) = lclsVariographyCutoff.Major.ZAngle
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.Minor.ZAngle
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				lsMessage(0) = "<tr><td>Z Angle Tolerance</td><td>"
				lsMessage(1) = lclsVariographyCutoff.Major.ZAngleTolerance
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.Minor.ZAngleTolerance
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				lsMessage(0) = "<tr><td>Z Bandwidth</td><td>"
				lsMessage(1) = lclsVariographyCutoff.Major.ZBandwidth
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.Minor.ZBandwidth
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
			Else
				' Document the major values
				If lclsVariographyCutoff.Major.IsParameterized Then
					
					Call AddLineOfText(asFileName, "<tr><td>Caption</td><td>" & lclsVariographyCutoff.Major.Caption & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Lag Number</td><td>" & lclsVariographyCutoff.Major.LagNumber & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Lag Length</td><td>" & lclsVariographyCutoff.Major.LagLength & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Lag Tolerance</td><td>" & lclsVariographyCutoff.Major.LagTolerance & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Horizontal Angle</td><td>" & lclsVariographyCutoff.Major.HorizontalAngle & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Horizontal Angle Tolerance</td><td>" & lclsVariographyCutoff.Major.HorizontalAngleTolerance & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Horizontal Bandwidth</td><td>" & lclsVariographyCutoff.Major.HorizontalBandwidth & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Z Angle</td><td>" & lclsVariographyCutoff.Major.ZAngle & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Z Angle Tolerance</td><td>" & lclsVariographyCutoff.Major.ZAngleTolerance & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Z Bandwidth</td><td>" & lclsVariographyCutoff.Major.ZBandwidth & "</td></tr>")
					
				End If
				
				' Document the minor values
				If lclsVariographyCutoff.Minor.IsParameterized Then
					
					Call AddLineOfText(asFileName, "<tr><td>Caption</td><td>" & lclsVariographyCutoff.Minor.Caption & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Lag Number</td><td>" & lclsVariographyCutoff.Minor.LagNumber & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Lag Length</td><td>" & lclsVariographyCutoff.Minor.LagLength & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Lag Tolerance</td><td>" & lclsVariographyCutoff.Minor.LagTolerance & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Horizontal Angle</td><td>" & lclsVariographyCutoff.Minor.HorizontalAngle & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Horizontal Angle Tolerance</td><td>" & lclsVariographyCutoff.Minor.HorizontalAngleTolerance & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Horizontal Bandwidth</td><td>" & lclsVariographyCutoff.Minor.HorizontalBandwidth & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Z Angle</td><td>" & lclsVariographyCutoff.Minor.ZAngle & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Z Angle Tolerance</td><td>" & lclsVariographyCutoff.Minor.ZAngleTolerance & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Z Bandwidth</td><td>" & lclsVariographyCutoff.Minor.ZBandwidth & "</td></tr>")
				End If
			End If
			' The table is closed and the selected-data line written inside the loop, so each
			' cutoff's section is complete before the next one begins.
			Call AddLineOfText(asFileName, "</table><p>", , False, False, False)
			Call AddLineOfText(asFileName, "Use Only Selected Data = " & lclsVariographyCutoff.Minor.UseOnlySelectedData, , False, False, False)
			
		Next liTransform
		
		DocumentIndicatorVariographValues = True
		Exit Function
		
ErrorHandler: 
		
		Call MsgBox("Error while documenting the Variography Parameters. Error: " & Err.Description)
		DocumentIndicatorVariographValues = False
		
	End Function
	
	''' <summary>
	''' Writes the fitted correlation models for each indicator cutoff whose IsComplete is set, and
	''' skips incomplete cutoffs without output. Each table shows the first and second structures
	''' side by side when both are complete, otherwise each complete structure in turn, and the
	''' cutoff's nugget follows the table.
	''' </summary>
	Public Function DocumentAllIKModels(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Purpose: to document the Indicator Kriging Models
		'
		' Argument List:
		'	aclsHTMLReport : a html report class
		'
		' Returns a boolean that tells if the function succeeded or failed.
		'
		' Sub Rotuines or functions called:  AddLineOfText
		'
		' Created: January 30, 2003
		
		On Error GoTo ErrorHandler
		
		Dim asFileName As String
		Dim liTransform As Integer
		Dim lclsVariographyCutoff As clsVariographyCutoff
		Dim lsMessage(4) As String
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		Call AddLineOfText(asFileName, "Correlation Parameters:", , , True, True)
		
		' print the indicator outputs
		For liTransform = 1 To gcolVariographySets.Item(ChemicalID, ChemicalID, "").IndicatorTransformCount
			lclsVariographyCutoff = gcolVariographySets.Item(ChemicalID, ChemicalID, "")(liTransform)
			If lclsVariographyCutoff.IsComplete Then
				Call AddLineOfText(asFileName, "<table width = 500 border = 1>", - 1, True)
				' The cutoff value comes first in the title line, so a cutoff of 5 prints as "5
				' Cutoff Value".
				Call AddLineOfText(asFileName, lclsVariographyCutoff.Cutoff & "     Cutoff Value", , True, , , , True)
				If lclsVariographyCutoff.CorrelationFirst.IsComplete And lclsVariographyCutoff.CorrelationSecond.IsComplete Then
					
					lsMessage(0) = "<tr><td>Model</td><td>"
					lsMessage(1) = lclsVariographyCutoff.CorrelationFirst.StructureName
					lsMessage(2) = "</td><td>"
					lsMessage(3) = lclsVariographyCutoff.CorrelationSecond.StructureName
					lsMessage(4) = "</td></tr>"
					Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
					
					lsMessage(0) = "<tr><td>Major Range</td><td>"
					lsMessage(1) = lclsVariographyCutoff.CorrelationFirst.MajorRange
					lsMessage(2) = "</td><td>"
					lsMessage(3) = lclsVariographyCutoff.CorrelationSecond.MajorRange
					lsMessage(4) = "</td></tr>"
					Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
					
					lsMessage(0) = "<tr><td>Minor Range</td><td>"
					lsMessage(1) = lclsVariographyCutoff.CorrelationFirst.MinorRange
					lsMessage(2) = "</td><td>"
					lsMessage(3) = lclsVariographyCutoff.CorrelationSecond.MinorRange
					lsMessage(4) = "</td></tr>"
					Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
					
					lsMessage(0) = "<tr><td>Angle</td><td>"
					lsMessage(1) = lclsVariographyCutoff.CorrelationFirst.HorizontalAngle
					lsMessage(2) = "</td><td>"
					lsMessage(3) = lclsVariographyCutoff.CorrelationSecond.HorizontalAngle
					lsMessage(4) = "</td></tr>"
					Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
					
					lsMessage(0) = "<tr><td>Contribution</td><td>"
					lsMessage(1) = lclsVariographyCutoff.CorrelationFirst.Contribution
					lsMessage(2) = "</td><td>"
					lsMessage(3) = lclsVariographyCutoff.CorrelationSecond.Contribution
					lsMessage(4) = "</td></tr>"
					Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
					
					lsMessage(0) = "<tr><td>Z Angle</td><td>"
					' The Z Angle row shows the structure's VerticalAngle member.
					lsMessage(1) = lclsVariographyCutoff.CorrelationFirst.VerticalAngle
					lsMessage(2) = "</td><td>"
					lsMessage(3) = lclsVariographyCutoff.CorrelationSecond.VerticalAngle
					lsMessage(4) = "</td></tr>"
					Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
					
					lsMessage(0) = "<tr><td>Z Range</td><td>"
					lsMessage(1) = lclsVariographyCutoff.CorrelationFirst.ZRange
					lsMessage(2) = "</td><td>"
					lsMessage(3) = lclsVariographyCutoff.CorrelationSecond.ZRange
					lsMessage(4) = "</td></tr>"
					Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
					
					lsMessage(0) = "<tr><td>Rotation</td><td>"
					lsMessage(1) = lclsVariographyCutoff.CorrelationFirst.RotationAboutMajorAxis
					lsMessage(2) = "</td><td>"
					lsMessage(3) = lclsVariographyCutoff.CorrelationSecond.RotationAboutMajorAxis
					lsMessage(4) = "</td></tr>"
					Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
					
				Else
					If lclsVariographyCutoff.CorrelationFirst.IsComplete Then
						
						Call AddLineOfText(asFileName, "<tr><td>Model</td><td>" & lclsVariographyCutoff.CorrelationFirst.StructureName & "</td></tr>")
						Call AddLineOfText(asFileName, "<tr><td>Major Range</td><td>" & lclsVariographyCutoff.CorrelationFirst.MajorRange & "</td></tr>")
						Call AddLineOfText(asFileName, "<tr><td>Minor Range</td><td>" & lclsVariographyCutoff.CorrelationFirst.MinorRange & "</td></tr>")
						Call AddLineOfText(asFileName, "<tr><td>Angle</td><td>" & lclsVariographyCutoff.CorrelationFirst.HorizontalAngle & "</td></tr>")
						Call AddLineOfText(asFileName, "<tr><td>Contribution</td><td>" & lclsVariographyCutoff.CorrelationFirst.Contribution & "</td></tr>")
						Call AddLineOfText(asFileName, "<tr><td>Z Angle</td><td>" & lclsVariographyCutoff.CorrelationFirst.VerticalAngle & "</td></tr>")
						Call AddLineOfText(asFileName, "<tr><td>Z Range</td><td>" & lclsVariographyCutoff.CorrelationFirst.ZRange & "</td></tr>")
						Call AddLineOfText(asFileName, "<tr><td>Rotation</td><td>" & lclsVariographyCutoff.CorrelationFirst.RotationAboutMajorAxis & "</td></tr>")
						
					End If
					If lclsVariographyCutoff.CorrelationSecond.IsComplete Then
						Call AddLineOfText(asFileName, "<tr><td>Model</td><td>" & lclsVariographyCutoff.CorrelationSecond.StructureName & "</td></tr>")
						Call AddLineOfText(asFileName, "<tr><td>Major Range</td><td>" & lclsVariographyCutoff.CorrelationSecond.MajorRange & "</td></tr>")
						Call AddLineOfText(asFileName, "<tr><td>Minor Range</td><td>" & lclsVariographyCutoff.CorrelationSecond.MinorRange & "</td></tr>")
						Call AddLineOfText(asFileName, "<tr><td>Angle</td><td>" & lclsVariographyCutoff.CorrelationSecond.HorizontalAngle & "</td></tr>")
						Call AddLineOfText(asFileName, "<tr><td>Contribution</td><td>" & lclsVariographyCutoff.CorrelationSecond.Contribution & "</td></tr>")
						Call AddLineOfText(asFileName, "<tr><td>Z Angle</td><td>" & lclsVariographyCutoff.CorrelationSecond.VerticalAngle & "</td></tr>")
						Call AddLineOfText(asFileName, "<tr><td>Z Range</td><td>" & lclsVariographyCutoff.CorrelationSecond.ZRange & "</td></tr>")
						Call AddLineOfText(asFileName, "<tr><td>Rotation</td><td>" & lclsVariographyCutoff.CorrelationSecond.RotationAboutMajorAxis & "</td></tr>")
						
					End If
				End If
				Call AddLineOfText(asFileName, "</table><p>", , False, False, False)
				' The nugget belongs to the cutoff rather than to either structure, so it is
				' written once after the table.
				Call AddLineOfText(asFileName, "Nugget " & lclsVariographyCutoff.Nugget, , False, False, False)
			End If
		Next liTransform
		
		DocumentAllIKModels = True
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while documenting the Correlation Parameters. Error: " & Err.Description)
		DocumentAllIKModels = False
		Exit Function
	End Function
	
	''' <summary>
	''' Documents only cutoff 0, the ordinary model, using the same table layout as
	''' DocumentAllIKModels. If that cutoff is not complete, only the heading is written and the
	''' function still returns True.
	''' </summary>
	Public Function DocumentOrdinaryCorrelationModel(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Purpose: to document all the Kriging Models
		'
		' Argument List:
		'	aclsHTMLReport : an html report class
		'
		' Returns a boolean that tells if the function succeeded or failed.
		'
		' Subroutines or Functions called:  AddLineOfText
		'
		' Created: January 30, 2003
		
		On Error GoTo ErrorHandler
		
		Dim lclsVariographyCutoff As clsVariographyCutoff
		Dim asFileName As String
		Dim lsMessage(4) As String
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		Call AddLineOfText(asFileName, "Correlation Parameters:", , , True, True)
		
		' This is the same cutoff 0 that DocumentOrdinaryVariographValues reads for the
		' experimental settings.
		lclsVariographyCutoff = gcolVariographySets.Item(ChemicalID, ChemicalID, "")(0)
		If lclsVariographyCutoff.IsComplete Then
			Call AddLineOfText(asFileName, "<table width = 500 border = 1>", - 1, True)
			Call AddLineOfText(asFileName, "Ordinary Semi-Variogram Model(s)", , True, , , , True)
			If lclsVariographyCutoff.CorrelationFirst.IsComplete And lclsVariographyCutoff.CorrelationSecond.IsComplete Then
				
				lsMessage(0) = "<tr><td>Model</td><td>"
				lsMessage(1) = lclsVariographyCutoff.CorrelationFirst.StructureName
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.CorrelationSecond.StructureName
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				lsMessage(0) = "<tr><td>Major Range</td><td>"
				lsMessage(1) = lclsVariographyCutoff.CorrelationFirst.MajorRange
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.CorrelationSecond.MajorRange
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				lsMessage(0) = "<tr><td>Minor Range</td><td>"
				lsMessage(1) = lclsVariographyCutoff.CorrelationFirst.MinorRange
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.CorrelationSecond.MinorRange
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				lsMessage(0) = "<tr><td>Angle</td><td>"
				lsMessage(1) = lclsVariographyCutoff.CorrelationFirst.HorizontalAngle
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.CorrelationSecond.HorizontalAngle
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				lsMessage(0) = "<tr><td>Contribution</td><td>"
				lsMessage(1) = lclsVariographyCutoff.CorrelationFirst.Contribution
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.CorrelationSecond.Contribution
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				lsMessage(0) = "<tr><td>Z Angle</td><td>"
				lsMessage(1) = lclsVariographyCutoff.CorrelationFirst.VerticalAngle
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.CorrelationSecond.VerticalAngle
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				lsMessage(0) = "<tr><td>Z Range</td><td>"
				lsMessage(1) = lclsVariographyCutoff.CorrelationFirst.ZRange
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.CorrelationSecond.ZRange
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				lsMessage(0) = "<tr><td>Rotation</td><td>"
				lsMessage(1) = lclsVariographyCutoff.CorrelationFirst.RotationAboutMajorAxis
				lsMessage(2) = "</td><td>"
				lsMessage(3) = lclsVariographyCutoff.CorrelationSecond.RotationAboutMajorAxis
				lsMessage(4) = "</td></tr>"
				Call AddLineOfText(asFileName, lsMessage(0) & lsMessage(1) & lsMessage(2) & lsMessage(3) & lsMessage(4))
				
				
			Else
				If lclsVariographyCutoff.CorrelationFirst.IsComplete Then
					
					Call AddLineOfText(asFileName, "<tr><td>Model</td><td>" & lclsVariographyCutoff.CorrelationFirst.StructureName & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Major Range</td><td>" & lclsVariographyCutoff.CorrelationFirst.MajorRange & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Minor Range</td><td>" & lclsVariographyCutoff.CorrelationFirst.MinorRange & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Angle</td><td>" & lclsVariographyCutoff.CorrelationFirst.HorizontalAngle & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Contribution</td><td>" & lclsVariographyCutoff.CorrelationFirst.Contribution & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Z Angle</td><td>" & lclsVariographyCutoff.CorrelationFirst.VerticalAngle & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Z Range</td><td>" & lclsVariographyCutoff.CorrelationFirst.ZRange & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Rotation</td><td>" & lclsVariographyCutoff.CorrelationFirst.RotationAboutMajorAxis & "</td></tr>")
					
					
				End If
				If lclsVariographyCutoff.CorrelationSecond.IsComplete Then
					Call AddLineOfText(asFileName, "<tr><td>Model</td><td>" & lclsVariographyCutoff.CorrelationSecond.StructureName & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Major Range</td><td>" & lclsVariographyCutoff.CorrelationSecond.MajorRange & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Minor Range</td><td>" & lclsVariographyCutoff.CorrelationSecond.MinorRange & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Angle</td><td>" & lclsVariographyCutoff.CorrelationSecond.HorizontalAngle & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Contribution</td><td>" & lclsVariographyCutoff.CorrelationSecond.Contribution & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Z Angle</td><td>" & lclsVariographyCutoff.CorrelationSecond.VerticalAngle & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Z Range</td><td>" & lclsVariographyCutoff.CorrelationSecond.ZRange & "</td></tr>")
					Call AddLineOfText(asFileName, "<tr><td>Rotation</td><td>" & lclsVariographyCutoff.CorrelationSecond.RotationAboutMajorAxis & "</td></tr>")
					
				End If
			End If
			Call AddLineOfText(asFileName, "</table><p>", , False, False, False)
			Call AddLineOfText(asFileName, "Nugget " & lclsVariographyCutoff.Nugget, , False, False, False)
		End If
		
		DocumentOrdinaryCorrelationModel = True
		Exit Function
		
ErrorHandler: 
		
		Call MsgBox("Error while documenting the Correlation Parameters. Error: " & Err.Description)
		DocumentOrdinaryCorrelationModel = False
		Exit Function
	End Function
	
	''' <summary>
	''' Lists the included sample points of the primary information set, each with the map value of
	''' the current picture content. The columns depend on gbThreeDimensional: X, Y, Z and Value in
	''' 3D, or X, Y and Value otherwise.
	''' </summary>
	Public Function IncludedData(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Documents the included data
		
		Dim liIndex As Integer
		Dim liMDIChildNumber As Integer
		Dim asFileName As String
		Dim lsMessage() As String
		Dim liColNumber As Integer
		
		On Error GoTo ErrorHandler
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		If gbThreeDimensional Then
			liColNumber = 4
			' Both branches size the array one slot larger than the column count: ReDim(4) holds
			' indexes 0 to 4 for four columns, and ReDim(3) holds 0 to 3 for three.
			ReDim lsMessage(liColNumber)
		Else
			liColNumber = 3
			ReDim lsMessage(3)
		End If
		
		Call AddLineOfText(asFileName, " ", 0, False, True)
		
		Call HTMLTableCreate(asFileName, liColNumber, "Included Data Points")
		
		lsMessage(0) = "X"
		lsMessage(1) = "Y"
		If gbThreeDimensional Then
            lsMessage(2) = "Z"
			lsMessage(3) = "Value"
		Else
            lsMessage(2) = "Value"
		End If
		
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
        
		
		' The loop range comes from Include, and Easting, Northing, Depth and PointValues are read
		' at the same index, so they must reach the same upper bound. Example: Include(1) = True,
		' Include(2) = False, Include(3) = True writes rows for points 1 and 3 only.
		For liIndex = 1 To UBound(gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include)
			
			
			If gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include(liIndex) Then
				If gbThreeDimensional Then
                    lsMessage(0) = gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting(liIndex)
					lsMessage(1) = gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing(liIndex)
					lsMessage(2) = gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth(liIndex)
					' The result document is looked up by glPictureContent as a string on every
					' included row. A missing key sends control to ErrorHandler with the table not
					' yet closed.
					lsMessage(3) = gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.PointValues(liIndex)
					
				Else
					lsMessage(0) = gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting(liIndex)
					lsMessage(1) = gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing(liIndex)
					lsMessage(2) = gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.PointValues(liIndex)
					
				End If
				
				Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
				
			End If
			
		Next liIndex
		
		Call HTMLTableClose(asFileName)
		
		IncludedData = True
		Exit Function
		
ErrorHandler: 
        Call MsgBox("Error while documenting the Included Data. Error: " & Err.Description)
		IncludedData = False
	End Function
	
	''' <summary>
	''' Lists the included points with Easting, Northing, Depth and the map value for the current
	''' picture content. Unlike IncludedData, it always writes four columns, Depth included,
	''' whatever gbThreeDimensional holds, and it takes its row range from the Easting array.
	''' </summary>
	Public Sub DocumentCrossValidationData(ByRef aclsHTMLReport As clsHTMLReport)
		' Purpose: to document the values of cross validation data in the html report
		'
		' Argument List:
		'	aclsHTMLReport : a html report class
		'
		' Returns nothing
		'
		' Created: January 24, 2003
		
		On Error GoTo ErrorHandler
		
		Dim liIndex As Integer
		Dim liMDIChildNumber As Integer
		Dim asFileName As String
		Dim lsMessage(4) As String
		' this variable holds our column numbers
		Dim liColNumber As Integer
		asFileName = aclsHTMLReport.WorkingReportName
		
		Call AddLineOfText(asFileName, " ", 0, False, True)
		liColNumber = 4
		Call HTMLTableCreate(asFileName, liColNumber, "Cross Validated Data Points")
		' The ReDim replaces the five-slot array declared above with a new array of the same size.
		ReDim lsMessage(liColNumber)
		
		lsMessage(0) = "Easting"
		lsMessage(1) = "Northing"
		lsMessage(2) = "Depth"
		lsMessage(3) = "Value"
		
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		' Include is indexed up to the Easting bound, so it must hold at least as many entries as
		' Easting.
		For liIndex = 1 To UBound(gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting)
			' check to see if the value is an included value
			If gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include(liIndex) Then
				lsMessage(0) = gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting(liIndex)
				lsMessage(1) = gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing(liIndex)
				lsMessage(2) = gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth(liIndex)
				lsMessage(3) = gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.PointValues(liIndex)
				Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
			End If
		Next liIndex
		Call HTMLTableClose(asFileName)
		Exit Sub
		
ErrorHandler: 
		Call MsgBox("Error while documenting the Included Data. Error: " & Err.Description)
		
	End Sub
	
	''' <summary>
	''' Writes one line with the name that MediaData.Item returns for the current MediaId. The
	''' result is set True first and is switched to False only by the handler.
	''' </summary>
	Public Function MediaData(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Documents the media type
		'
		' Created January 25, 2003
		
		On Error GoTo ErrorHandler
		
		Dim lsMessage As String
		Dim asFileName As String
		
		MediaData = True
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		Call AddLineOfText(asFileName, "Media Type: " & gclsDataQueryTools.MediaData.Item(gclsDataQueryTools.MediaData.MediaId), , , True, True)
		
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while documenting the Media Data.  Error: " & Err.Description)
		MediaData = False
		Exit Function
	End Function
	
	''' <summary>
	''' Writes the single decision goal of gclsRemedialDesign as one heading-style line.
	''' </summary>
	Public Function DecisionCriteria(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Documents the Decision Criteria
		'
		' Created: January 24, 2003
		
		On Error GoTo ErrorHandler
		
		Dim lsMessage As String
		Dim asFileName As String
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		lsMessage = "Decision Criteria : " & gclsRemedialDesign.TheSingleDecisionGoal
		Call AddLineOfText(asFileName, lsMessage, , , True, True)
		
		DecisionCriteria = True
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while documenting the Decision Criteria.  Error: " & Err.Description)
		DecisionCriteria = False
		Exit Function
	End Function
	
	''' <summary>
	''' Writes the decision scale, the number of blocks and the volume to clean, and, unless the
	''' media type is a user-defined model, the density, mass to clean and post-remediation
	''' concentration for ChemicalID. A scale matching neither SiteScale nor BlockScale writes no
	''' scale line.
	''' </summary>
	Public Function DecisionFramework(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Documents the Decision Frame for Remediation
		'
		' Created: January 25, 2003
		
		Dim lsMessage As String
		Dim asFileName As String
		Dim lclsSADAConstants As New clsSADAConstants
		
		On Error GoTo ErrorHandler
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		If gclsRemedialDesign.DecisionFrameworkScale = clsGeospatialConstants.SiteScale Then
			lsMessage = "Decision framework is site scale."
			Call AddLineOfText(asFileName, lsMessage, , , True, True)
		ElseIf gclsRemedialDesign.DecisionFrameworkScale = clsGeospatialConstants.BlockScale Then 
			lsMessage = "Decision framework is block scale."
			Call AddLineOfText(asFileName, lsMessage, , , True, True)
		End If
		' TotalNumberOfBlocksToRemove is called with empty parentheses, while the other totals are
		' read as plain members.
		lsMessage = "Number of blocks to clean = " & gclsRemedialDesign.TotalNumberOfBlocksToRemove()
		Call AddLineOfText(asFileName, lsMessage, , , True, True)
		lsMessage = "Volume to clean = " & gclsRemedialDesign.TotalVolumeToRemove
		Call AddLineOfText(asFileName, lsMessage, , , True, True)
		' Density, mass and post concentration are written or skipped together, based on the media
		' type alone.
		If gclsDataQueryTools.MediaData.MediaId <> clsMediaTypes.UserDefinedModel Then
			lsMessage = "Density = " & gclsRemedialDesign.Density
			' The density line passes True as the third argument and no heading flags, unlike the
			' lines around it.
			Call AddLineOfText(asFileName, lsMessage, , True)
			lsMessage = "Mass to Clean = " & gclsRemedialDesign.TotalContaminantedMassToRemove
			Call AddLineOfText(asFileName, lsMessage, , , True, True)
			lsMessage = "Post Concentration = " & gclsRemedialDesign.PostRemediationConcentration(ChemicalID)
			Call AddLineOfText(asFileName, lsMessage, , , True, True)
		End If
		
		DecisionFramework = True
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while documenting the Decision Framework.  Error: " & Err.Description)
		DecisionFramework = False
		
	End Function
	
	''' <summary>
	''' Writes a heading and a two-column table that contains only its Parameter/Value header row.
	''' </summary>
	Public Function HistogramValues(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Documents the histogram values
		'
		' Created: January 25, 2003
		
		On Error GoTo ErrorHandler
		
		Dim liTempVar As Integer
		Dim lsMessage(2) As String
		Dim liColNumber As Integer
		Dim asFileName As String
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		liColNumber = 2
		Call AddLineOfText(asFileName, "Histogram Plot Values", , False, True, True)
		Call HTMLTableCreate(asFileName, liColNumber, "Histogram Values")
		
		lsMessage(0) = "Parameter"
		lsMessage(1) = "Value"
		
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		Call HTMLTableClose(asFileName)
		
		HistogramValues = True
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while documenting the Decision Framework.  Error: " & Err.Description)
		HistogramValues = False
	End Function
	
	''' <summary>
	''' Writes a two-column table that turns the numeric codes in gclsRiskParameters into labels for
	''' age, carcinogen, radionuclide, scenario and pathway. A target index row follows, plus a
	''' target risk row for some picture types. A code outside a listed range prints None.
	''' </summary>
	Public Function HumanHealthRisk(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Documents the Risk Parameters
		
		Dim liIndex As Integer
		Dim lclsSADAConstants As New clsSADAConstants
		Dim asFileName As String
		Dim liColNumber As Integer
		Dim lsMessage(2) As String
		
		On Error GoTo ErrorHandler
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		liColNumber = 2
		Call HTMLTableCreate(asFileName, liColNumber, "Human Health Risk Parameters")
		
		
		lsMessage(0) = "Names"
		lsMessage(1) = "Values"
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		' Age
		lsMessage(0) = "Age"
		' Age code 1 prints Child, 2 prints Adult, and anything else prints None. The code rows
		' below follow the same pattern with their own ranges.
		If gclsRiskParameters.AgeId = 1 Then
			lsMessage(1) = "Child"
		ElseIf gclsRiskParameters.AgeId = 2 Then 
			lsMessage(1) = "Adult"
		Else
			lsMessage(1) = "None"
		End If
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		' Carcinogen
		lsMessage(0) = "Carcinogen"
		If gclsRiskParameters.CarcId = 1 Then
			lsMessage(1) = "Carcinogenic"
		ElseIf gclsRiskParameters.CarcId = 2 Then 
			lsMessage(1) = "Noncarcinogenic"
		ElseIf gclsRiskParameters.CarcId = 3 Then 
			lsMessage(1) = "Both"
		Else
			lsMessage(1) = "None"
		End If
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		' rad
		lsMessage(0) = "Rad"
		If gclsRiskParameters.RadId = 1 Then
			lsMessage(1) = "Radionuclide"
		ElseIf gclsRiskParameters.RadId = 2 Then 
			lsMessage(1) = "Nonradionuclide"
		ElseIf gclsRiskParameters.RadId = 3 Then 
			lsMessage(1) = "Both"
		Else
			lsMessage(1) = "None"
		End If
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		' scenario
		lsMessage(0) = "Scenario"
		If gclsRiskParameters.ScenarioId = 1 Then
			lsMessage(1) = "Residential"
		ElseIf gclsRiskParameters.ScenarioId = 2 Then 
			lsMessage(1) = "Industrial"
		ElseIf gclsRiskParameters.ScenarioId = 3 Then 
			lsMessage(1) = "Agricultural"
		ElseIf gclsRiskParameters.ScenarioId = 4 Then 
			lsMessage(1) = "Recreational"
		ElseIf gclsRiskParameters.ScenarioId = 5 Then 
			lsMessage(1) = "Excavation"
		Else
			lsMessage(1) = "None"
		End If
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		' pathway
		lsMessage(0) = "Pathway"
		If gclsRiskParameters.PathwayId = 1 Then
			lsMessage(1) = "Ingestion"
		ElseIf gclsRiskParameters.PathwayId = 2 Then 
			lsMessage(1) = "Inhalation"
		ElseIf gclsRiskParameters.PathwayId = 3 Then 
			lsMessage(1) = "Dermal"
		ElseIf gclsRiskParameters.PathwayId = 4 Then 
			lsMessage(1) = "External"
		ElseIf gclsRiskParameters.PathwayId = 5 Then 
			lsMessage(1) = "Fish"
		ElseIf gclsRiskParameters.PathwayId = 6 Then 
			lsMessage(1) = "Vegetable"
		ElseIf gclsRiskParameters.PathwayId = 7 Then 
			lsMessage(1) = "Milk"
		ElseIf gclsRiskParameters.PathwayId = 8 Then 
			lsMessage(1) = "Beef"
		ElseIf gclsRiskParameters.PathwayId = 9 Then 
			' Pathway code 9 writes an All Pathways row with a blank value, then one row for each
			' component pathway, indexes 0 to NumberOfComponentPathways - 1, with a blank label.
			' Component codes 1 to 8 map to the same names as single-pathway codes. Example:
			' components 1 and 3 add rows for Ingestion and Dermal.
			lsMessage(0) = "All Pathways"
			lsMessage(1) = ""
			Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
			lsMessage(0) = ""
			For liIndex = 0 To gclsRiskParameters.NumberOfComponentPathways - 1
				If gclsRiskParameters.ComponentPathways(liIndex) = 1 Then
					lsMessage(1) = "Ingestion"
				ElseIf gclsRiskParameters.ComponentPathways(liIndex) = 2 Then 
					lsMessage(1) = "Inhalation"
				ElseIf gclsRiskParameters.ComponentPathways(liIndex) = 3 Then 
					lsMessage(1) = "Dermal"
				ElseIf gclsRiskParameters.ComponentPathways(liIndex) = 4 Then 
					lsMessage(1) = "External"
				ElseIf gclsRiskParameters.ComponentPathways(liIndex) = 5 Then 
					lsMessage(1) = "Fish"
				ElseIf gclsRiskParameters.ComponentPathways(liIndex) = 6 Then 
					lsMessage(1) = "Vegetable"
				ElseIf gclsRiskParameters.ComponentPathways(liIndex) = 7 Then 
					lsMessage(1) = "Milk"
				ElseIf gclsRiskParameters.ComponentPathways(liIndex) = 8 Then 
					lsMessage(1) = "Beef"
				End If
				Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
			Next liIndex
		Else
			lsMessage(1) = "None"
		End If
		
		' For code 9 the rows were already added inside the branch, so the single pathway row is
		' added only for the other codes.
		If gclsRiskParameters.PathwayId <> 9 Then
			Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		End If
		
		' Target Index
		lsMessage(0) = "Target Index"
		lsMessage(1) = gclsRiskParameters.TargetIndex
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		' And binds tighter than Or, so Target Risk is added for a remedial map, for a
		' cost-benefit plot, or for a screen-by-analysis picture whose analysis index for
		' ChemicalID is 2. Or and And do not short-circuit, so glAnalysisIndexes(ChemicalID) is
		' read for every picture type. Example: a remedial map whose analysis index is 1 still
		' gets the row.
		If glPictureContent = clsPictureTypes.RemedialMap Or glPictureContent = clsPictureTypes.CostBenefitPlot Or glPictureContent = clsPictureTypes.ScreenByAnalysis And glAnalysisIndexes(ChemicalID) = 2 Then
			lsMessage(0) = "Target Risk"
			lsMessage(1) = gclsRiskParameters.TargetRisk
			Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		End If
		
		Call HTMLTableClose(asFileName)
		
		lclsSADAConstants = Nothing
		
		HumanHealthRisk = True
		Exit Function
		
ErrorHandler: 
		lclsSADAConstants = Nothing
		Call MsgBox("Error while documenting the Decision Framework.  Error: " & Err.Description)
		HumanHealthRisk = False
		Exit Function
	End Function
	
	''' <summary>
	''' Opens a titled two-column table, writes one sentence naming the basis of the ecological
	''' decision, and closes the table. DecisionBasis 2 selects the dose sentence, and any other
	''' value selects the benchmark sentence. The sentence is written with AddLineOfText rather than
	''' as a table row.
	''' </summary>
	Public Function EcoFramework(ByRef aclsHTMLReport As clsHTMLReport, ByRef aclsSADAConstants As clsSADAConstants) As Boolean
		' Documents the ecological decision framework
		'
		' Created: February 27, 2003
		
		Dim asFileName As String
		Dim liColNumber As Integer
		Dim lsMessage(2) As String
		
		On Error GoTo ErrorHandler
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		liColNumber = 2
		Call HTMLTableCreate(asFileName, liColNumber, "Ecological Framework Parameters")
		
		If gclsEcologicalRiskParameters.DecisionBasis = 2 Then
			Call AddLineOfText(asFileName, "The framework is based on dose.", , True)
		Else
			Call AddLineOfText(asFileName, "The framework is based on a benchmark value.", , True)
		End If
		
		Call HTMLTableClose(asFileName)
		
		EcoFramework = True
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while documenting the Ecological Decision Framework.  Error: " & Err.Description)
		EcoFramework = False
		
	End Function
	
	''' <summary>
	''' Writes a two-column Names/Values table of the benchmark choice and value from
	''' gclsEcologicalRiskParameters.
	''' </summary>
	Public Function EcoBenchmark(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Documents the Ecological Risk Parameters
		'
		' Created: December 5, 2002
		
		Dim asFileName As String
		Dim liColNumber As Integer
		Dim lsMessage(2) As String
		
		On Error GoTo ErrorHandler
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		liColNumber = 2
		Call HTMLTableCreate(asFileName, liColNumber, "Ecological Benchmark Parameters")
		
		lsMessage(0) = "Names"
		lsMessage(1) = "Values"
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		lsMessage(0) = "Benchmark Choice"
		lsMessage(1) = gclsEcologicalRiskParameters.BenchmarkChoice
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		lsMessage(0) = "Benchmark Value"
		lsMessage(1) = gclsEcologicalRiskParameters.BenchmarkValue
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		Call HTMLTableClose(asFileName)
		
		EcoBenchmark = True
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while documenting the Ecological Benchmark Values.  Error: " & Err.Description)
		EcoBenchmark = False
	End Function
	
	''' <summary>
	''' Writes a two-column Names/Values table of the species name, dose criteria and selected
	''' pathway names from gclsEcologicalRiskParameters.
	''' </summary>
	Public Function EcoDose(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Documents the Ecological Dose Criteria
		'
		' Created: February 27, 2003
		
		Dim asFileName As String
		Dim liColNumber As Integer
		Dim lsMessage(2) As String
		
		' turn error handling to on
		On Error GoTo ErrorHandler
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		liColNumber = 2
		Call HTMLTableCreate(asFileName, liColNumber, "Ecological Dose Parameters")
		
		lsMessage(0) = "Names"
		lsMessage(1) = "Values"
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		lsMessage(0) = "Common Species Name"
		lsMessage(1) = gclsEcologicalRiskParameters.CommonSpeciesName
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		lsMessage(0) = "Dose Criteria"
		lsMessage(1) = gclsEcologicalRiskParameters.DoseCriteria
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		lsMessage(0) = "Selected Pathway Names"
		lsMessage(1) = gclsEcologicalRiskParameters.PathwayNamesSelected
		Call HTMLTableAddRow(asFileName, lsMessage, liColNumber)
		
		Call HTMLTableClose(asFileName)
		
		EcoDose = True
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while documenting the Ecological Dose Criteria.  Error: " & Err.Description)
		EcoDose = False
	End Function
	
	''' <summary>
	''' Writes a heading and two lines: the selected criteria field name and the single decision
	''' goal of gclsRemedialDesign, which is the same goal DecisionCriteria reports.
	''' </summary>
	Public Function CustomAnalysis(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Documents the Custom Analysis Criteria
		' Created: February 4, 2003
		
		Dim asFileName As String
		Dim liColNumber As Integer
		Dim lsMessage(2) As String
		
		On Error GoTo ErrorHandler
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		
		liColNumber = 2
		Call AddLineOfText(asFileName, "Custom Analysis Decision Parameters", , , True, True)
		
		Call AddLineOfText(asFileName, "Criteria Name : " & gclsRemedialDesign.SelectedCriteriaFieldName, , True, , , , True)
		
		Call AddLineOfText(asFileName, "Criteria Value : " & gclsRemedialDesign.TheSingleDecisionGoal, , True, , , , True)
		
		CustomAnalysis = True
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while documenting the Custom Analysis Decision Criteria.  Error: " & Err.Description)
		CustomAnalysis = False
	End Function
	
	''' <summary>
	''' Writes the locked design parameters of CurrentMARSSIMSampleDesign as a two-column tag table.
	''' Classification 2 gets a shorter table, and any other classification adds the design, area
	''' factor, instrument test and sample count rows. There is no error handler, so errors are
	''' raised to the caller.
	''' </summary>
	Public Sub LockedMARSSIMParameters(ByRef aclsHTMLReport As clsHTMLReport)
		' Documents the locked MARSSIM Parameters
		
		' Created February 18, 2003
		
		Dim asFileName As String
		Dim lsMessage() As String
		Dim lclsMARSSIMSampleDesign As clsMARSSIMSampleDesign
		Dim liColNumber As Integer
		
		Dim lclsSADAConstants As New clsSADAConstants
		
		asFileName = aclsHTMLReport.WorkingReportName
		
		Call AddLineOfText(asFileName, "MARSSIM Design Parameters: ", , True, , True)
		lclsMARSSIMSampleDesign = gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign
		' Classification 2 is displayed as class 3, and its table leaves out the grid design, area
		' factor, instrument and original or alternative count rows.
		If lclsMARSSIMSampleDesign.Classification = 2 Then
			
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<table width = 500 border = 1>")
			' Inside the & expression, + is evaluated first, so the stored classification is
			' shifted up by one for display: 0 prints as Class 1 and 2 as Class 3.
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Class</td><td>" & lclsMARSSIMSampleDesign.Classification + 1 & "</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Test</td><td>" & lclsMARSSIMSampleDesign.StatisticalTestName & "</td></tr>")
			
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>DCGLw</td><td>" & lclsMARSSIMSampleDesign.DCGL & "</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>LBGR</td><td>" & lclsMARSSIMSampleDesign.LBGR & "</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Alpha</td><td>" & lclsMARSSIMSampleDesign.alpha & "</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Beta</td><td>" & lclsMARSSIMSampleDesign.beta & "</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Sigma</td><td>" & lclsMARSSIMSampleDesign.Sigma & "</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Selected Number Of Samples</td><td>" & lclsMARSSIMSampleDesign.NumberOfSamples & "</td></tr>")
			' When no polygon level name is set, the row reads None Used; otherwise the level name
			' is printed followed by (Locked).
			If gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign.PolygonLevelName = "" Then
				Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Polygon Layer</td><td>None Used</td></tr>")
			Else
				Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Polygon Layer</td><td>" & lclsMARSSIMSampleDesign.PolygonLevelName & "(Locked)</td></tr>")
			End If
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Easting Boundary</td><td>(" & lclsMARSSIMSampleDesign.SiteBoundaries.EastingMinimum & "," & lclsMARSSIMSampleDesign.SiteBoundaries.EastingMaximum & ")</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Northing Boundary</td><td>(" & lclsMARSSIMSampleDesign.SiteBoundaries.NorthingMinimum & "," & lclsMARSSIMSampleDesign.SiteBoundaries.NorthingMaximum & ")</td></tr>")
			
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "</table><p>")
		Else
			
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<table width = 500 border = 1>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Class</td><td>" & lclsMARSSIMSampleDesign.Classification + 1 & "</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Test</td><td>" & lclsMARSSIMSampleDesign.StatisticalTestName & "</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Design</td><td>" & lclsMARSSIMSampleDesign.GridTypeName & "</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>DCGLw</td><td>" & lclsMARSSIMSampleDesign.DCGL & "</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>LBGR</td><td>" & lclsMARSSIMSampleDesign.LBGR & "</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Alpha</td><td>" & lclsMARSSIMSampleDesign.alpha & "</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Beta</td><td>" & lclsMARSSIMSampleDesign.beta & "</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Sigma</td><td>" & lclsMARSSIMSampleDesign.Sigma & "</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Area Factor</td><td>" & lclsMARSSIMSampleDesign.AreaFactor & "</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>DCGLemc</td><td>" & lclsMARSSIMSampleDesign.DCGLemc & "</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>MDC</td><td>" & lclsMARSSIMSampleDesign.MDC & "</td></tr>")
			
			' When the instrument test passed, the adjusted values and, further down, the
			' alternative sample count print NA. Otherwise the revised values and
			' AlternativeNumberOfSamples are printed.
			If (gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign.InstrumentSensitivityPassed = True) Then
				Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Instrument Test</td><td>Passed</td></tr>")
				Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Adjusted DCGLemc</td><td>NA</td></tr>")
				Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Adjusted Grid Area</td><td>NA</td></tr>")
			Else
				Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Instrument Test</td><td>Failed</td></tr>")
				Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Adjusted DCGLemc</td><td>" & lclsMARSSIMSampleDesign.RevisedDCGLemc & "</td></tr>")
				Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Adjusted Grid Area</td><td>" & lclsMARSSIMSampleDesign.RESRADGridArea & "</td></tr>")
			End If

			' The original count is written between the two instrument checks, so it follows the
			' adjusted rows and comes before the alternative count.
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Original Number Of Samples</td><td>" & lclsMARSSIMSampleDesign.OriginalNumberOfSamples & "</td></tr>")
			
			If (gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign.InstrumentSensitivityPassed = True) Then
				Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Alternative Number Of Samples</td><td>NA</td></tr>")
			Else
				Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Alternative Number Of Samples</td><td>" & lclsMARSSIMSampleDesign.AlternativeNumberOfSamples & "</td></tr>")
			End If
			
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Selected Number Of Samples</td><td>" & lclsMARSSIMSampleDesign.NumberOfSamples & "</td></tr>")
			If gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign.PolygonLevelName = "" Then
				Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Polygon Layer</td><td>None Used</td></tr>")
			Else
				Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Polygon Layer</td><td>" & lclsMARSSIMSampleDesign.PolygonLevelName & "(Locked)</td></tr>")
			End If
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Easting Boundary</td><td>(" & lclsMARSSIMSampleDesign.SiteBoundaries.EastingMinimum & "," & lclsMARSSIMSampleDesign.SiteBoundaries.EastingMaximum & ")</td></tr>")
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "<tr><td>Northing Boundary</td><td>(" & lclsMARSSIMSampleDesign.SiteBoundaries.NorthingMinimum & "," & lclsMARSSIMSampleDesign.SiteBoundaries.NorthingMaximum & ")</td></tr>")
			
			Call AddLineOfText(aclsHTMLReport.WorkingReportName, "</table><p>")
		End If
		
		lclsMARSSIMSampleDesign = Nothing
		lclsSADAConstants = Nothing
		
		Exit Sub
	End Sub
	
	Public Function ThreeDViewerParameters(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' displays the three d view parameters in the temporary html file.
		'
		On Error GoTo ErrorHandler
		
		Call MsgBox("Hello!")
		
		ThreeDViewerParameters = True
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while documenting the Decision Framework.  Error: " & Err.Description)
		ThreeDViewerParameters = False
	End Function
	
	Public Function StatsGrid(ByRef aclsHTMLReport As clsHTMLReport) As Boolean
		' Statistics grid is no longer used in SADA.
		'
		On Error GoTo ErrorHandler
		
		StatsGrid = True
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while documenting the Decision Framework.  Error: " & Err.Description)
		StatsGrid = False
	End Function
	
	''' <summary>
	''' Passes the grid control to MakeTableFromBeeGrid with the title Information to write the
	''' table into the report. Returns False after a message box if that call raises.
	''' </summary>
	Public Function InfoGrid(ByRef aclsHTMLReport As clsHTMLReport, ByRef aGrid As AxBeeGrid10.AxSGGrid) As Boolean
		
		' MOVES the info from beegrid 10 to HTML
		'
		On Error GoTo ErrorHandler
		
		Call MakeTableFromBeeGrid(aclsHTMLReport, "Information", aGrid)
		
		InfoGrid = True
		Exit Function
		
ErrorHandler: 
		Call MsgBox("Error while documenting the Decision Framework.  Error: " & Err.Description)
		InfoGrid = False
	End Function
End Module
