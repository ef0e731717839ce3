Option Strict Off
Option Explicit On

Imports DAO
Imports Microsoft.VisualBasic.Compatibility

Module modHTMLOutput
	
	
	''' <summary>
	''' Resume Next makes a missing or locked file a silent no-op.
	''' </summary>
	Public Sub KillTheLogFile(ByRef asTempFileToUse As String)
		On Error Resume Next
		Kill(asTempFileToUse)
	End Sub
	
	''' <summary>
	''' Rebuilds the log page only when the report holds no error; otherwise the page and the viewer
	''' are left untouched. Sections are written in this fixed order, and empty ones are skipped.
	''' </summary>
	Public Sub FillInTheLog(ByRef aclsErrorReport As clsErrorReport, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aHTMLViewer As AxWebClientCtrl.AxWebClient, ByRef asTempFileToUse As String)
		
		Dim lSuccess As Boolean
		
		If aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.NoErrors Then
			On Error Resume Next
			
			Kill(asTempFileToUse)
			
			' StartPage opens in Output mode, so the page would be truncated even without the Kill
			' above.
			Call StartPage(asTempFileToUse, "logfile")
			
			With aclsResultDocumentation
				' With Resume Next, a section that fails to write is skipped and the remaining
				' sections are still written.
				On Error Resume Next
				If .SiteBoundaries <> "" Then Call AddLineOfText(asTempFileToUse, .SiteBoundaries, , True, True)
				If .VerticalLayers <> "" Then Call AddLineOfText(asTempFileToUse, .VerticalLayers, , True, True)
				If .Polygons <> "" Then Call AddLineOfText(asTempFileToUse, .Polygons, , True, True)
				If .GISLayers <> "" Then Call AddLineOfText(asTempFileToUse, .GISLayers, , True, True)
				If .Grid <> "" Then Call AddLineOfText(asTempFileToUse, .Grid, , True, True)
				If .ModelSpecificParameters <> "" Then Call AddLineOfText(asTempFileToUse, .ModelSpecificParameters, , True, True)
				If .PrimarySearchNeighborHoodInformation <> "" Then Call AddLineOfText(asTempFileToUse, .PrimarySearchNeighborHoodInformation, , True, True)
				If .Variography <> "" Then Call AddLineOfText(asTempFileToUse, .Variography, , True, True)
				If .CorrelationModel <> "" Then Call AddLineOfText(asTempFileToUse, .CorrelationModel, , True, True)
				If .DecisionCriteria <> "" Then Call AddLineOfText(asTempFileToUse, .DecisionCriteria, , True, True)
				If .RiskModelParameters <> "" Then Call AddLineOfText(asTempFileToUse, .RiskModelParameters, , True, True)
				If .SampleDesign <> "" Then Call AddLineOfText(asTempFileToUse, .SampleDesign, , True, True)
				If .SummaryOutcome <> "" Then Call AddLineOfText(asTempFileToUse, .SummaryOutcome, , True, True)
			End With
			
			lSuccess = aHTMLViewer.Load(asTempFileToUse)
			aHTMLViewer.Refresh()
		End If
		
	End Sub

	''' <summary>
	''' asValues must hold at least alNumberOfColumns entries, read from index 0; a shorter array
	''' raises an error.
	''' </summary>
	Public Sub HTMLTableAddRow(ByRef asFilename As String, ByRef asValues() As String, ByRef alNumberOfColumns As Integer)
		Dim lCounter As Integer

		' Every writer in this module uses file number 1 and opens and closes it within the call.
		' The caller must not hold number 1 open, and these calls must not be nested while it is
		' open.
		FileOpen(1, asFilename, OpenMode.Append)

		PrintLine(1, "<tr>")
		For lCounter = 0 To alNumberOfColumns - 1
			PrintLine(1, "     <td> &nbsp " & asValues(lCounter) & "</td>")
		Next lCounter
		PrintLine(1, "</tr>")

		FileClose(1)
		Exit Sub


	End Sub

	Public Sub HTMLTableCreate(ByRef asFilename As String, ByRef alNumberOfColumns As Integer, ByRef asTableTitle As String)

		FileOpen(1, asFilename, OpenMode.Append)

		PrintLine(1, "<br><b>" & asTableTitle & "</b>")

		' Width is 100 per column, capped at 900: 4 columns give 400, 12 give 900.
		PrintLine(1, "<table width= " & Min(900, alNumberOfColumns * 100) & " border= 1 > ")

		FileClose(1)

		Exit Sub

	End Sub

	Public Sub HTMLTableClose(ByRef asFilename As String)

		FileOpen(1, asFilename, OpenMode.Append)

		PrintLine(1, "</table> ")

		FileClose(1)

		Exit Sub

	End Sub

	''' <summary>
	''' asLineOfText is written as is, which lets callers pass markup such as img tags. Opening tags
	''' go break, li, p, b, i, size, color, and closing tags come in reverse order. Any nonzero size
	''' is applied, but a color only when it is above 0.
	''' </summary>
	Public Sub AddLineOfText(ByRef asFilename As String, ByRef asLineOfText As String, Optional ByRef alSize As Integer = 0, Optional ByRef abBreak As Boolean = False, Optional ByRef abParagraph As Boolean = False, Optional ByRef abBold As Boolean = False, Optional ByRef abItalic As Boolean = False, Optional ByRef abShift As Boolean = False, Optional ByRef alColor As Integer = 0)

		Dim TextFormatting As String

		FileOpen(1, asFilename, OpenMode.Append)

		TextFormatting = ""
		If abBreak = True Then TextFormatting = TextFormatting & "<br>"
		If abShift = True Then TextFormatting = TextFormatting & " <li>"
		If abParagraph = True Then TextFormatting = TextFormatting & " <p>"
		If abBold = True Then TextFormatting = TextFormatting & " <b>"
		If abItalic = True Then TextFormatting = TextFormatting & " <i>"
		If alSize <> 0 Then TextFormatting = TextFormatting & " <font size = " & """" & CStr(alSize) & """" & ">"
		If alColor > 0 Then TextFormatting = TextFormatting & "<font color = " & CStr(alColor) & ">"
		TextFormatting = TextFormatting & " " & asLineOfText
		If alColor > 0 Then TextFormatting = TextFormatting & " </font>"
		If alSize <> 0 Then TextFormatting = TextFormatting & " </font>"
		If abItalic = True Then TextFormatting = TextFormatting & " </i>"
		If abBold = True Then TextFormatting = TextFormatting & " </b>"
		If abParagraph = True Then TextFormatting = TextFormatting & " </p>"
		If abShift = True Then TextFormatting = TextFormatting & " </li>"

		PrintLine(1, TextFormatting)

		FileClose(1)
		Exit Sub


	End Sub

	
	Public Sub AddPicBoxToHTML(ByRef apbxPicBox As System.Windows.Forms.PictureBox, ByRef aclsHTMLReport As clsHTMLReport)
		Dim lsHTMLOutputFile As String
		'strTitle receives the conversion error message, blank if there is no error.
		Dim strTitle, lsPictureFileName As String
		On Error GoTo L0
		
		lsHTMLOutputFile = aclsHTMLReport.WorkingReportName
		
		'Save the Picbox's image to a .jpg file
		lsPictureFileName = aclsHTMLReport.ReportDirectory & "SADAPic" & CStr(aclsHTMLReport.NumberOfJPG) & ".jpg"
		Call savePictureBoxToJPG_UsesClipboard(apbxPicBox, lsPictureFileName, strTitle, False)
		If strTitle <> "" Then Err.Raise(vbObjectError + 1, "AddPicBoxToHTML", strTitle)
		
		'Put a reference to that jpg file into the html file
		Call AddLineOfText(lsHTMLOutputFile, "<img src = ""SADAPic" & CStr(aclsHTMLReport.NumberOfJPG) & ".jpg""" & ">", , , True)
		
		Exit Sub
		
L0: 
		MsgBox("Error during the import of a picbox to an HTML file.  Err: " & Err.Description)
		Exit Sub
	End Sub
	
	
	Public Sub InsertBMP(ByRef aclsHTMLReport As clsHTMLReport, ByRef asBMPDirectory As String, ByRef asBMPFileName As String, ByRef asPicTitle As String)
		
		Dim lsHTMLOutput As String
		
		On Error GoTo L0
		
		lsHTMLOutput = aclsHTMLReport.WorkingReportName
		
		'Copy the BMP file into the current report directory from whatever directory it is currently in
		FileCopy(asBMPDirectory & "\" & asBMPFileName & ".bmp", aclsHTMLReport.ReportDirectory & "\" & asBMPFileName & ".bmp")
		
		'Write the location of the new file to the HTML File for the current Report
		Call AddLineOfText(lsHTMLOutput, asPicTitle, , True, , True)
		Call AddLineOfText(lsHTMLOutput, "<img src = """ & asBMPFileName & ".bmp""" & ">", , , True)
		
		Exit Sub
		
L0: 
		MsgBox("Error during insert of BMP file. Error: " & Err.Description)
		Exit Sub
		
	End Sub
	
	
	Public Sub InsertJPEG(ByRef aclsHTMLReport As clsHTMLReport, ByRef asJPEGDirectory As String, ByRef asJPEGFileName As String, ByRef asPicTitle As String)
		
		Dim lsHTMLOutput As String
		
		On Error GoTo L0
		
		lsHTMLOutput = aclsHTMLReport.WorkingReportName
		
		'Copy the JPEG file into the current report directory from whatever directory it is currently in
		FileCopy(asJPEGDirectory & "\" & asJPEGFileName & ".jpeg", aclsHTMLReport.ReportDirectory & asJPEGFileName & ".jpeg")
		
		'Write the location of the new file to the HTML File for the current Report
		Call AddLineOfText(lsHTMLOutput, asPicTitle, , True, , True)
		' Unlike the BMP case, the src here is the full ReportDirectory path, not a bare name.
		Call AddLineOfText(lsHTMLOutput, "<img src = """ & aclsHTMLReport.ReportDirectory & asJPEGFileName & ".jpeg""" & ">")
		
		Exit Sub
		
L0: 
		MsgBox("Error during insert of jpeg file. Error: " & Err.Description)
		Exit Sub
		
	End Sub
	
	
	''' <summary>
	''' Columns.Item is 1-based, while CellAt takes 0-based row and column indexes.
	''' </summary>
	Public Sub MakeTableFromBeeGrid(ByRef aclsHTMLReport As clsHTMLReport, ByRef asTableTitle As String, ByRef aBeeGrid As AxBeeGrid10.AxSGGrid)
		Dim lHTMLCounter_Renamed As Integer, lHTMLCounter2 As Integer, lHTMLCounter3 As Integer, lRowCount As Integer
		Dim lsHTMLFileName As String

		On Error GoTo L0

		'Filename we are dumping the table to
		lsHTMLFileName = aclsHTMLReport.WorkingReportName

		'Get the number of rows from the Bee Views
		lRowCount = aBeeGrid.RowCount
		lHTMLCounter_Renamed = aBeeGrid.ColCount

		'Open this file to write the data
		FileOpen(1, lsHTMLFileName, OpenMode.Append)

		'Write the table title
		PrintLine(1, "<br><b>" & asTableTitle & "</b>")

		'Start creating the new HTML Table
		PrintLine(1, "<table width= " & CDbl(Min(900, lHTMLCounter_Renamed * 100)) & " border= 1 > ")


		'Write the Column Headers to the HTML files
		PrintLine(1, "<tr>")

		' The header row comes from column captions, and an empty caption becomes a nonbreaking
		' space so the cell keeps its border.
		For lHTMLCounter2 = 1 To lHTMLCounter_Renamed
			If aBeeGrid.Columns.Item(lHTMLCounter2).Caption <> "" Then
				PrintLine(1, "     <td>" & aBeeGrid.Columns.Item(lHTMLCounter2).Caption & "</td>")
			Else
				PrintLine(1, "<td>&nbsp</td>")
			End If
		Next lHTMLCounter2

		PrintLine(1, "</tr>")

		'Write each row to the html file
		For lHTMLCounter2 = 2 To lRowCount

			'Start a new table row
			PrintLine(1, "<tr>")

			'Fill in the columns
			For lHTMLCounter3 = 1 To lHTMLCounter_Renamed
				' Rows 2 to RowCount read grid rows 1 to RowCount-1; grid row 0 is the heading row,
				' written above from the column captions.
				If aBeeGrid.CellAt(lHTMLCounter2 - 1, lHTMLCounter3 - 1).Text <> "" Then
					PrintLine(1, "     <td>" & aBeeGrid.CellAt(lHTMLCounter2 - 1, lHTMLCounter3 - 1).Text & "</td>")
				Else
					PrintLine(1, "<td>&nbsp</td>")
				End If
			Next lHTMLCounter3

			'End the row information
			PrintLine(1, "</tr>")

		Next lHTMLCounter2

		'End the Table
		PrintLine(1, "</table>")

		'Close the file
		FileClose(1)

		Exit Sub

L0:
		MsgBox("Error Creating an HTML Table from a Bee Grid Table. Error: " & Err.Description)
		' Closing number 1 here lets the next writer reopen it after a failure partway through the
		' table.
		FileClose(1)
		Exit Sub


	End Sub
	
	''' <summary>
	''' Every row, including any fixed header rows, is written as a plain row. TextMatrix indexes
	''' are 0-based.
	''' </summary>
	Public Sub MakeTableFromMSFlexGrid(ByRef asFilename As String, ByRef asTableTitle As String, ByRef aMSFLEXGrid As AxMSFlexGridLib.AxMSFlexGrid)
		Dim lHTMLCounter_Renamed As Integer, lHTMLCounter2 As Integer, lHTMLCounter3 As Integer, lRowCount As Integer

		'Get the number of rows from the excel views
		lRowCount = aMSFLEXGrid.Rows
		lHTMLCounter_Renamed = aMSFLEXGrid.Cols

		'Open this file to write the data
		FileOpen(1, asFilename, OpenMode.Append)

		'Write the table title
		PrintLine(1, "<br><b>" & asTableTitle & "</b>")

		'Start creating the new HTML Table
		PrintLine(1, "<table width= " & CDbl(Min(900, lHTMLCounter_Renamed * 100)) & " border= 1 > ")

		'Write each row to the html file
		For lHTMLCounter2 = 1 To lRowCount

			'Start a row
			PrintLine(1, "<tr>")

			'Fill in the columns
			For lHTMLCounter3 = 1 To lHTMLCounter_Renamed
				PrintLine(1, "<td>" & aMSFLEXGrid.TextMatrix(lHTMLCounter2 - 1, lHTMLCounter3 - 1) & "</td>")
			Next lHTMLCounter3

			'End the row information
			PrintLine(1, "</tr>")

		Next lHTMLCounter2

		'End the Table
		PrintLine(1, "</table>")

		'Close the file
		FileClose(1)


	End Sub
	
	Public Sub DeleteFileIfItExists(ByRef strfilename As String)
		
		On Error Resume Next
		Kill(strfilename) ' delete the file
	End Sub
	
	''' <summary>
	''' Writes only the page head and the opening body tag; later calls append to the page, and
	''' nothing here closes body or html.
	''' </summary>
	Public Sub StartPage(ByRef asFilename As String, ByRef asDocumentTitle As String)
		
		
		FileOpen(1, asFilename, OpenMode.Output)
		
		PrintLine(1, "<html>")
		PrintLine(1, "<head>")
		PrintLine(1, "<title>" & asDocumentTitle & "</title>")
		PrintLine(1, "<meta http-equiv=""Content-Type""content=""; Text / html; Charset = iso - 8859 - 1; "">")
		PrintLine(1, "</head>")
		PrintLine(1, "<body bgcolor=""#FFFFFF"">")
		
		FileClose(1)
	End Sub

	''' <summary>
	''' Returns True when the rule is written; on failure it shows a message, closes number 1 and
	''' returns False.
	''' </summary>
	Public Function HorizontalLine(ByRef aclsHTMLReport As clsHTMLReport) As Boolean

		Dim bSuccess As Boolean
		Dim lsOutputFileName As String

		On Error GoTo L0

		lsOutputFileName = aclsHTMLReport.WorkingReportName

		'Open the file
		FileOpen(1, lsOutputFileName, OpenMode.Append)

		'Add a horizontal line
		PrintLine(1, "<br><hr><br>")

		bSuccess = True

		'Close the HTML File
		FileClose(1)

		HorizontalLine = bSuccess

		Exit Function

L0:
		MsgBox("Error Writing Horizontal Line.")
		FileClose(1)

		HorizontalLine = False


	End Function
	
	
	
	''' <summary>
	''' The BMP is written next to the target as a temporary file, converted, then deleted whether
	''' or not conversion set an error message.
	''' </summary>
	Private Sub savePictureBoxToJPG_UsesClipboard(ByRef pbx As System.Windows.Forms.PictureBox, ByRef strOutputFile As String, ByRef strErrorMessage_BlankIfNoErrors As String, Optional ByRef bUseClientDC As Boolean = False)
		Dim strOutputBMP As String
		
		strErrorMessage_BlankIfNoErrors = ""
		strOutputBMP = strOutputFile & "_tempbmp.telvimex"
		Call SavePictureBoxToBMP_UsesClipboard(pbx, strOutputBMP, bUseClientDC)
		Call convertBitMapFileToJpgFile_YouNeedConversionProgramInAppPath(strOutputBMP, strOutputFile, strErrorMessage_BlankIfNoErrors)
		Call DeleteFileIfItExists(strOutputBMP)
	End Sub
	
	Public Sub SavePictureBoxToBMP_UsesClipboard(ByRef pbx As System.Windows.Forms.PictureBox, ByRef strOutputFile As String, Optional ByRef bUseClientDC As Boolean = False)

	End Sub
	
	Public Sub convertBitMapFileToJpgFile_YouNeedConversionProgramInAppPath(ByRef strBitMapFile As String, ByRef strJPGFile As String, ByRef strErrorMessage_BlankIfNoErrors As String)
		'   one free converter is available from http://www.imageconverter.ws/catalog/imgconvert/download.html .
		'   Place this program in the SADA 5.0 program directory and call it ConvertBMPtoJPG.exe
		Dim s, s2 As String

		On Error GoTo L0
		' Both the program path and the file arguments are quoted so paths with spaces pass as
		' single arguments.
		s = """" & SADADirectoryLocation() & "\ConvertBMPtoJPG.exe"""
		s = s & " """ & strBitMapFile & """ """ & strJPGFile & """"
		s2 = s
		ShellAndWait(s2, CShort(6), CShort(-1))

		' On success the message is set blank, so callers can treat a blank message as no error.
		strErrorMessage_BlankIfNoErrors = ""
		Exit Sub
L0:
		strErrorMessage_BlankIfNoErrors = "Error " & CStr(Err.Number) & ": " & Err.Description
		On Error Resume Next
	End Sub
End Module
