Option Strict Off
Option Explicit On
Module modCommonFileFunctions
	
	''' <summary>
	''' Lets the user pick an output file, then returns its folder and name separately. abOk is True
	''' only when the dialog was accepted and the chosen path either opened for reading or does not
	''' exist yet. On cancel or rejection asFilePath and asFilename keep their old values.
	''' </summary>
	Public Sub SelectAnOutputFileNameSplit(ByRef asFilePath As String, ByRef asFilename As String, ByRef abOk As Boolean, ByRef aclsSADAConstants As clsSADAConstants)
		
		Dim lhandle As Integer
		Dim lcharacter As String
		Dim lNumber As String
		Dim ltempLongInt As Integer
		Dim lRegKey As String
		Dim lRegString As String
		Dim lFilterString As String
		Dim sTempFilename As String
		
		Dim lAns As Boolean
		
		abOk = False
		Err.Clear()
		On Error GoTo ErrHand
		Dim frmL As New frmUtilityForm
		' Grid output formats are offered only when ContainsEstimatedValues is true, and the
		' hdr.adf file set only when QueryValue also reports "PATH". Otherwise only CSV is
		' offered.
		If ContainsEstimatedValues(glPictureContent, gclsDataQueryTools.MediaData.MediaId, gclsNewSampleDesignParameters.NewSampleDesignID) Then
			If QueryValue("", "PATH") Then
				lFilterString = "Comma Delimited File (*.csv)|*.csv|ESRI ASCII Grid (*.asc)|*.asc|ArcView File Set (hdr.adf)|hdr.adf|Earth Vision 2D Grid (*.2grd)|*.2grd|Earth Vision 3D Grid (*.3grd)|*.3grd|All Files(*.*)|*.*"
			Else
				lFilterString = "Comma Delimited File (*.csv)|*.csv|ESRI ASCII Grid (*.asc)|*.asc|Earth Vision 2D Grid (*.2grd)|*.2grd|Earth Vision 3D Grid (*.3grd)|*.3grd|All Files(*.*)|*.*"
			End If
		Else
			lFilterString = "Comma Delimited File (*.csv)|*.csv|All Files(*.*)|*.*"
		End If
		BrowseDialogBox(aclsSADAConstants.SaveAsDialogueBox, "*.csv", sTempFilename, lFilterString, lAns, aclsSADAConstants)
		frmL = Nothing
		If lAns Then
			' Opening for input only probes the path; the handle is closed straight away so the
			' caller can write the file later.
			On Error Resume Next
			lhandle = FreeFile()
			FileOpen(lhandle, sTempFilename, OpenMode.Input)
			
			Select Case Err.Number
				Case 0
					
					abOk = True
					Dim vntHandles(0) As Integer
					vntHandles(0) = lhandle
					FileClose(vntHandles)
				Case 52, 64
					'Bad file name.
					abOk = False
					Exit Sub
				Case 68
					'Device Unavailable.
					MsgBox("Device is not available. Try again.")
					abOk = False
					Exit Sub
				Case 71
					'Drive Not Ready.
					MsgBox("Drive not ready.  Please close the drive door.")
					abOk = False
					Exit Sub
				Case 53
					'File not found, so it can be created.
					abOk = True
				Case Else
					'Unknown error. Exit.
					abOk = False
					MsgBox("An error (" & Err.Number & ") has occured in checking the selected file.  Please check the format of the file and file path and retry or make sure no other application is using it.")
					Exit Sub
			End Select
			
			' Scans from the end. Until the last backslash or slash is reached, asFilePath holds the
			' "JJROCKS" marker and characters go to the name; after it they go to the path, so the
			' separator itself is dropped. For example "C:\data\out.csv" gives path "C:\data" and
			' name "out.csv".
			asFilename = ""
			asFilePath = "JJROCKS"
			For ltempLongInt = Len(sTempFilename) To 1 Step -1
				lcharacter = Mid(sTempFilename, ltempLongInt, 1)
				If asFilePath = "JJROCKS" Then
					If lcharacter = "\" Or lcharacter = "/" Then
						asFilePath = ""
					Else
						asFilename = lcharacter & asFilename
					End If
				Else
					asFilePath = lcharacter & asFilePath
				End If
			Next ltempLongInt
		End If
		
		Exit Sub
' Any error before the probe lands here and leaves abOk False without a message.
ErrHand: 
		
	End Sub
	
	''' <summary>
	''' Shows an open or save dialog chosen by comparing alDialogBoxType with the constants in
	''' aclsSADAConstants. abOk is True only when the user presses OK, and only then is asFilename
	''' overwritten. A type matching none of the four constants shows nothing.
	''' </summary>
	Public Sub BrowseDialogBox(ByRef alDialogBoxType As Integer, ByRef asSuggestedFileName As String, ByRef asFilename As String, ByRef asFilterString As String, ByRef abOk As Boolean, ByRef aclsSADAConstants As clsSADAConstants)
		
		Dim OpenDialog As New System.Windows.Forms.OpenFileDialog
		Dim SaveDialog As New System.Windows.Forms.SaveFileDialog
		
		Err.Clear()
		
		abOk = False
		With aclsSADAConstants
			Select Case alDialogBoxType
				Case .OpenDialogueBox
					SaveDialog.Title = "Open"
					OpenDialog.CheckFileExists = True 'makes sure files you've input exist
					OpenDialog.CheckPathExists = True
					OpenDialog.FileName = asSuggestedFileName
					OpenDialog.Filter = asFilterString
					OpenDialog.Multiselect = False
					OpenDialog.ReadOnlyChecked = False ' if you want read only path
					OpenDialog.ShowHelp = False
					OpenDialog.ShowReadOnly = False ' if you want a readonly check
					abOk = OpenDialog.ShowDialog = System.Windows.Forms.DialogResult.OK
					If abOk Then
						
						asFilename = OpenDialog.FileName
					End If
					
				' The save dialogs accept a file that does not exist yet and ask before
				' overwriting one that does.
				Case .SaveAsDialogueBox
					SaveDialog.Title = "Save as "
					SaveDialog.CheckFileExists = False
					SaveDialog.CheckPathExists = True
					SaveDialog.FileName = asSuggestedFileName
					SaveDialog.Filter = asFilterString
					SaveDialog.OverwritePrompt = True
					SaveDialog.ShowHelp = False
					abOk = SaveDialog.ShowDialog = System.Windows.Forms.DialogResult.OK
					If abOk Then
						
						asFilename = SaveDialog.FileName
					End If
					
					
				Case .NewDialogueBox
					SaveDialog.Title = "New"
					SaveDialog.CheckFileExists = False
					SaveDialog.CheckPathExists = True
					SaveDialog.FileName = asSuggestedFileName
					SaveDialog.Filter = asFilterString
					SaveDialog.OverwritePrompt = True
					SaveDialog.ShowHelp = False
					abOk = SaveDialog.ShowDialog = System.Windows.Forms.DialogResult.OK
					If abOk Then
						
						asFilename = SaveDialog.FileName
					End If
					
				Case .OpenImageFileBox
					SaveDialog.Title = "Open"
					OpenDialog.CheckFileExists = True 'makes sure files you've input exist
					OpenDialog.CheckPathExists = True
					OpenDialog.FileName = asSuggestedFileName
					OpenDialog.Filter = asFilterString
					OpenDialog.Multiselect = False
					OpenDialog.ReadOnlyChecked = False ' if you want read only path
					OpenDialog.ShowHelp = False
					OpenDialog.ShowReadOnly = False ' if you want a readonly check
					abOk = OpenDialog.ShowDialog = System.Windows.Forms.DialogResult.OK
					If abOk Then
						
						asFilename = OpenDialog.FileName
					End If
					
			End Select
		End With
	End Sub
	
	
	''' <summary>
	''' Returns the text after the last backslash or slash (a file dialog's path under Mono), or the
	''' whole input when there is none. An input ending in one gives an empty string. For example
	''' "C:\a\b.txt" gives "b.txt".
	''' </summary>
	Public Function FileNameWithPathStrippedOff(ByRef asFullFileLocation As String) As String
		
		'A nice little function which gets the name of a file given the full filepath and filename.
		Dim l As Integer
		Dim sTempString As String
		Dim sfilename As String
		Dim llPosition As Integer
		
		sTempString = asFullFileLocation
		sfilename = asFullFileLocation
		llPosition = Len(asFullFileLocation)
		For l = llPosition To 1 Step -1
			If Mid(asFullFileLocation, l, 1) = "\" Or Mid(asFullFileLocation, l, 1) = "/" Then
				sfilename = Right(asFullFileLocation, llPosition - l)
				Exit For
			End If
		Next l
		
		FileNameWithPathStrippedOff = sfilename
		
	End Function
	
	''' <summary>
	''' Everything from the first dot of the file name on is removed, so "b.tar.gz" loses ".tar.gz".
	''' A name without a dot is kept whole.
	''' </summary>
	Public Function PathWithFileNameWithExtensionStrippedOff(ByRef asFullFileLocation As String) As String
		
		'A nice little function which gets the full filepath and filename without extension of a file given the full filepath and filename.
		Dim i As Integer
		Dim sTempString As String
		Dim sfilename As String
		
		sTempString = asFullFileLocation
		sfilename = FileNameWithPathStrippedOff(asFullFileLocation)
		Dim lsPath As String
		lsPath = PathWithFileNameStrippedOff(asFullFileLocation)
		
		Dim Position As Integer
		Position = LocationOfDotInFileNameWithPathStrippedOff(sfilename)
		If Position > 0 Then
			sfilename = Left(sfilename, Position - 1)
		End If
		
		PathWithFileNameWithExtensionStrippedOff = lsPath & sfilename
		
	End Function
	''' <summary>
	''' Here the trailing backslash (or slash) is kept: "C:\a\b.txt" gives "C:\a\". Input without
	''' one is returned unchanged.
	''' </summary>
	Public Function PathWithFileNameStrippedOff(ByRef asFullFileLocation As String) As String
		
		'A nice little function which gets the path of a file given the full filepath and filename.
		Dim l As Integer
		Dim sTempString As String
		Dim sFilePath As String
		
		Dim llPosition As Integer
		
		sTempString = asFullFileLocation
		sFilePath = asFullFileLocation
		llPosition = Len(asFullFileLocation)
		For l = llPosition To 1 Step -1
			If Mid(asFullFileLocation, l, 1) = "\" Or Mid(asFullFileLocation, l, 1) = "/" Then
				sFilePath = Left(asFullFileLocation, l)
				Exit For
			End If
		Next l
		PathWithFileNameStrippedOff = sFilePath
		
	End Function
	''' <summary>
	''' The position is 1-based, so "a.b.c" gives 2.
	''' </summary>
	Public Function LocationOfDotInFileNameWithPathStrippedOff(ByRef asFilename As String) As Integer
		
		'A nice little function which gets the NUMBER VALUE OF THE FIRST DOT IN A GIVEN FILENAME,
		' 0 if there is no dot
		Dim i As Integer
		Dim sTempstring As String
		Dim lLocationOfDot As Integer
		Dim lLength As Integer
		Dim lNumber As Integer
		Dim lChar As String
		
		
		lLocationOfDot = 0
		lLength = Len(asFilename)
		For lNumber = 1 To lLength
			lChar = Mid(asFilename, lNumber, 1)
			If lChar = "." Then
				lLocationOfDot = lNumber
				Exit For
			End If
		Next lNumber
		LocationOfDotInFileNameWithPathStrippedOff = lLocationOfDot 'Locates the first .
		
	End Function
End Module
