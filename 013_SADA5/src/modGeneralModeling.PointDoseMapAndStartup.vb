' Handles application startup and one point dose-mapping routine, sharing global forms,
' preferences and the current workspace name (TheSADAFileName). Main blocks a second running copy
' and creates the global forms and preferences. It reads the INI-backed preferences, then either
' runs the splash-and-main-form startup with the optional opening wizard or passes the command
' line to TakeActionsPriorToStartup. That routine picks an action from the argument's last four
' characters. Paths that keep the interface call BasicStartupProcedures before opening or creating
' a workspace; the " efc" and " dfe" paths skip it and ask Main to end. DevelopPointDoseMap fills
' the result documentation with dose values and reports the outcome through abOk and the error
' report.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module modGeneralModeling

    ''' <summary>
    ''' Appends its own name to ErrorLocation on entry and restores the saved location only on
    ''' success. The cancel path blanks the location and the error handler leaves the extended path
    ''' in place. abOk starts False and becomes True only after the dose conversion reports success.
    ''' </summary>
    Public Sub DevelopPointDoseMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef acolLayers As colLayer, ByRef asContaminantName As String, ByRef asBenchmarkChoice As String, ByRef adBenchmarkValue As Double, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation)

        Dim bOK As Boolean
        Dim clsSADAConstants As New clsSADAConstants
        On Error GoTo ErrorHandler
        Const csThisProcedure As String = "DevelopPointDoseMap"
        Dim siErrNumb As Integer
        Dim sErrorString As String

        sErrorString = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = sErrorString & "\" & csThisProcedure
        abOk = False

        ' Order matters: the documentation is cleared before the site information and, later, the
        ' dose parameters are added to it.
        aclsResultDocumentation.Clear()
        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)

        siErrNumb = 18

        ' IncludePoint takes the sampled data's Include set, which pairs with the PointValues
        ' filled from the same sampled set by the conversion below.
        aclsResultDocumentation.MapResult.IncludePoint = aclsInformationSet.StandardSampledData.Include

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' The conversion writes dose values straight into MapResult.PointValues through the ByRef
        ' argument and reports success in bOK.
        Call modEcoRisk.ConvertPointValuesToEcologicalDose(aclsInformationSet.StandardSampledData.SampledValue, aclsDataQueryTools.SADAFile, aclsDataQueryTools.MediaData, asContaminantName, aclsResultDocumentation.MapResult.PointValues, True, aclsEcologicalRiskParameters, bOK)
        ' Dose parameters are recorded before bOK is tested, so they appear in the documentation
        ' even when the conversion fails.
        aclsResultDocumentation.AddDoseModelParameters(aclsEcologicalRiskParameters)

        ' A failed or cancelled conversion is reported with ErrorID -1 and an empty location,
        ' which separates it from runtime errors, whose Err.Number the handler stores.
        If bOK = False Then
            aclsErrorReport.ErrorDescription = "Benchmark not available or process was canceled."
            aclsErrorReport.ErrorLocation = ""
            aclsErrorReport.ErrorID = -1
            abOk = False
            Exit Sub
        End If

        abOk = True

        ' Restoring the caller's location keeps the path from growing across repeated calls.
        aclsErrorReport.ErrorLocation = sErrorString

        clsSADAConstants = Nothing
        Exit Sub

' Runtime errors store Err's description and number; ErrorLocation still ends with this
' procedure's name, which marks where the failure happened.
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        clsSADAConstants = Nothing
        abOk = False

    End Sub

    ''' <summary>
    ''' Counts running processes whose name matches this executable's file name without its
    ''' extension. For App.exe, GetProcessesByName("App") returns two entries when another copy is
    ''' open. An error while querying leaves the flag False, so startup continues.
    ''' </summary>
    Private Sub CheckInstanceOfApp(ByRef abShouldEndRightNow As Boolean)
        abShouldEndRightNow = False

        ' check another instance of the SADA application
        On Error Resume Next
        Dim sCurrentSADAAppName As String, sCurrentShortAppName As String
        Dim oProcess() As Process
        ' ModuleName includes the extension, while GetProcessesByName expects the bare process
        ' name, hence the strip on the next line.
        sCurrentSADAAppName = Process.GetCurrentProcess.MainModule.ModuleName
        sCurrentShortAppName = IO.Path.GetFileNameWithoutExtension(sCurrentSADAAppName)
        oProcess = Process.GetProcessesByName(sCurrentShortAppName)
        If Err.Number > 0 Then
            Exit Sub
        End If
        ' The list includes the current process, so only a count above one means another copy is
        ' running.
        If oProcess.Length > 1 Then
            System.Windows.Forms.MessageBox.Show("There is an instance of SADA running already. You can have only one SADA5 open at a time.")
            abShouldEndRightNow = True
        End If
    End Sub


    ' ********************************************************************************
    '     Main, the starting point for the Community of Modules is declared here. 
    ' ********************************************************************************
    Public Sub Main()

        ' The instance check runs before any form or global object is created, so a second copy
        ' stops at End without reading or writing the INI file.
        Dim bShouldEndSADA As Boolean
        CheckInstanceOfApp(bShouldEndSADA)
        If bShouldEndSADA Then End

        Dim lResponseOnQuitSADA As Integer
        Dim clsSADAConstants As New clsSADAConstants
        ' These globals must exist before BasicStartupProcedures runs, since it calls into
        ' gfrmGraphicsViewer. gfrmTheMainForm is not created here and must already exist for the
        ' next line.
        gfrmStepsWindow = New frmControlPanel
        gfrmGraphicsViewer = New frmMap()
        gclsEnvironmentalPreferences = New clsEnvironmentalPreferences
        gfrmFindLabel = New frmFindLabel

        SetHelpFileName(gfrmTheMainForm.HelpProvider1)

        ' Builds the text from the executable's file major, minor and build parts; parts 5, 0 and
        ' 12 give "Version 5.0.12". The string is later passed on when blank files are created
        ' from the command line.
        gsApplicationVersion = "Version " & CStr(System.Diagnostics.FileVersionInfo.GetVersionInfo(SADAApplication()).FileMajorPart) & "." & CStr(System.Diagnostics.FileVersionInfo.GetVersionInfo(SADAApplication().ToString).FileMinorPart) & "." & CStr(System.Diagnostics.FileVersionInfo.GetVersionInfo(SADAApplication()).FileBuildPart)

        Call SADAReboot() ' insure any extraneous copies of Excel are shut off.

        ' get environmental preferences
        Call OpenSADAINIFile(gdbSADAINIFile)
        Call ReadEnvironmentalPreferencesTable(gdbSADAINIFile, gclsEnvironmentalPreferences)
        ' The menu check is the inverse of the stored preference: hiding the wizard leaves the
        ' item unchecked.
        If gclsEnvironmentalPreferences.HideOpenWizardAtStartup = True Then
            gfrmTheMainForm.mnuShowOpenDialogueAtStartup.Checked = False
        Else
            gfrmTheMainForm.mnuShowOpenDialogueAtStartup.Checked = True
        End If

        Call GetPreviousWorkspaceNames(gdbSADAINIFile)

        gclsStepForms = New clsStepForms
        ' Starting with DummyForm gives the layout block at the end of Main a form to position
        ' even when no workspace is opened.
        gclsStepForms.CurrentStepForm = gclsStepForms.DummyForm
        TheMap = New clsMapStructure
        ' TheMap's viewer state starts off; the separate gclsPictureProperties object is set to
        ' e2DRoysMap in BasicStartupProcedures.
        TheMap.TwoDimensionalViewerState = e2DOff

        Dim sCommandArguments As String, bShouldQuitFromCommandLine As Boolean
        sCommandArguments = Command()
        ' Every double quote is removed, so a quoted file path ends in its real extension. This
        ' keeps the last four characters that TakeActionsPriorToStartup dispatches on intact.
        sCommandArguments = Replace(sCommandArguments, """", "")
        If sCommandArguments = "" Then
            'Step 1 -- call to basic startup procedures has to do with: loading the Data Preference, initializing the maps,  setting gclsStepForms=clsStepForms
            Call BasicStartupProcedures()
            ' load the open workspace wizard, if desired, at this point
            If gclsEnvironmentalPreferences.HideOpenWizardAtStartup = False Then

                Dim frmOpeningWizard As New frmOpeningWizard
                Dim sResultFileName As String
                Dim boolShowTheForm As Boolean, boolTheResult As Boolean, boolDoNotAskAgain As Boolean
                'Display the Opening Wizard form
                Call frmOpeningWizard.ShowTheForm(boolTheResult, sResultFileName, boolDoNotAskAgain, boolShowTheForm)
                frmOpeningWizard = Nothing

                ' The wizard's "do not ask again" answer is written back to the INI file at once,
                ' whatever the user chooses next.
                gclsEnvironmentalPreferences.HideOpenWizardAtStartup = boolDoNotAskAgain
                Call SaveEnvironmentalPreferencesTable(gdbSADAINIFile, gclsEnvironmentalPreferences)

                ' user wishes to exit?
                If boolShowTheForm = False Then
                    ' user wishes to create a new sada file
                    If boolTheResult = True Then
                        Dim sFileTitle As String
                        Dim bShouldFileExist As Boolean
                        Dim sTitleWithExtension As String
                        Dim bUserCancelled As Boolean
                        sTitleWithExtension = "SADA File (*.sda)|*.sda"
                        ' The new-file dialog fills sResultFileName with the chosen path and
                        ' reports whether it was cancelled.
                        Call BrowseDialogBox(mclsSADAConstants.NewDialogueBox, "*.sda", sResultFileName, sTitleWithExtension, bUserCancelled, mclsSADAConstants)

                        If bUserCancelled = True Then
                            Call gfrmTheMainForm.SetUpNewBlankFile(sResultFileName)
                        End If
                    Else
                        ' TheSADAFileName is global, so the opened file stays the current
                        ' workspace after Main returns.
                        TheSADAFileName = sResultFileName
                        Call OpenTheWorkspace(TheSADAFileName, True)
                    End If
                End If
            End If

        Else
            ' Any non-empty argument skips the wizard; the called routine may create or convert
            ' files without the interface and then ask for End.
            Call TakeActionsPriorToStartup(sCommandArguments, gsApplicationVersion, bShouldQuitFromCommandLine, mclsSADAConstants)
            If bShouldQuitFromCommandLine = True Then End
        End If
        ' Lays out three side-by-side windows: the control panel on the left, the map viewer on
        ' the right using two thirds of the remaining client width, and the step form between them
        ' with a 5-pixel gap. With client width 1200 and panel width 300, the viewer gets 600 at
        ' Left 600 and the step form gets 1200-300-600-5 = 295.
        If gclsStepForms.CurrentStepForm Is Nothing = False Then
            gfrmGraphicsViewer.Top = gfrmStepsWindow.Top
            gfrmGraphicsViewer.Height = gfrmStepsWindow.Height
            gfrmGraphicsViewer.Width = 0.6666666666666666 * (gfrmTheMainForm.ClientSize.Width - gfrmStepsWindow.Width)
            gfrmGraphicsViewer.Left = gfrmTheMainForm.ClientSize.Width - gfrmGraphicsViewer.Width
            gclsStepForms.CurrentStepForm.Left = gfrmStepsWindow.Left + gfrmStepsWindow.Width
            gclsStepForms.CurrentStepForm.Top = gfrmStepsWindow.Top
            gclsStepForms.CurrentStepForm.Height = gfrmStepsWindow.Height
            gclsStepForms.CurrentStepForm.Width = gfrmTheMainForm.ClientSize.Width - gfrmStepsWindow.Width - gfrmGraphicsViewer.Width - 5

        End If
        clsSADAConstants = Nothing

    End Sub


    ''' <summary>
    ''' Shows the splash, then the main form, resets the controls and pushes the 2D viewer state
    ''' into the map window. The wait loop polls DateDiff until it reports at least
    ''' udtSplashDuration seconds since started.
    ''' </summary>
    Public Sub BasicStartupProcedures()
        Dim frmSplash As New frmSplash
        Dim clsSADAConstants As New clsSADAConstants
        Dim dteStartDate As Date
        Dim udtSplashDuration As Integer 'Number of seconds

        dteStartDate = Today
        udtSplashDuration = 1 'Display splash screen for number of Seconds
        Dim started As System.DateTime = Now
        frmSplash.Show()
        frmSplash.Refresh()

        Do While DateDiff(DateInterval.Second, started, Now) < udtSplashDuration
            'Display splash screen for the period udtSplashDuration
        Loop

        frmSplash.Hide()

        ' Show the main form
        gfrmTheMainForm.Show()

        ' Initialize application
        Call ResetControls()
        Call ResetControls()

        ' The state is set before SetWindowParametersInPictureProperties hands
        ' gclsPictureProperties to the viewer.
        gclsPictureProperties.TwoDimensionalViewerState = e2DRoysMap

        Call gfrmGraphicsViewer.SetWindowParametersInPictureProperties(gclsPictureProperties)
        frmSplash.Close()
        ' Cleared only after the splash has been closed.
        gbShowSplashScreen = False

    End Sub

    ''' <summary>
    ''' Alternate startup sequence with the same instance check. It shows the main form and splash
    ''' before reading preferences, resets the controls before creating TheMap and lays out the
    ''' viewer through frmMap_Resize.
    ''' </summary>
    Public Sub Main_OLD()
        Dim bShouldEndSADA As Boolean
        CheckInstanceOfApp(bShouldEndSADA)
        If bShouldEndSADA Then End

        Dim lResponseOnQuitSADA As Integer
        Dim clsSADAConstants As New clsSADAConstants
        Dim frmSplash As New frmSplash
        Const csLocation As String = "Main"
        gfrmStepsWindow = New frmControlPanel
        gfrmGraphicsViewer = New frmMap()
        gclsEnvironmentalPreferences = New clsEnvironmentalPreferences
        gfrmFindLabel = New frmFindLabel
        Dim sNewWindowTop As String
        Dim sNewWindowLeft As String
        Dim sNewWindowHeight As String
        Dim sNewWindowWidth As String
        Dim dteStartDate As Date
        Dim started As System.DateTime
        Dim udtSplashDuration As Integer 'Number of seconds

        dteStartDate = Today
        udtSplashDuration = 1 'Display splash screen for number of Seconds

        Call SetHelpFileName(gfrmTheMainForm.HelpProvider1)

        ' Show the main form
        gfrmTheMainForm.Show()

        started = Now
        frmSplash.Show()
        frmSplash.Refresh()

        Do While DateDiff(DateInterval.Second, started, Now) < udtSplashDuration
            'Display splash screen for the period udtSplashDuration
        Loop

        frmSplash.Hide()

        Call SADAReboot() ' insure any extraneous copies of Excel are shut off.

        ' get environmental preferences
        Call OpenSADAINIFile(gdbSADAINIFile)
        Call ReadEnvironmentalPreferencesTable(gdbSADAINIFile, gclsEnvironmentalPreferences)
        If gclsEnvironmentalPreferences.HideOpenWizardAtStartup = True Then
            gfrmTheMainForm.mnuShowOpenDialogueAtStartup.Checked = False
        Else
            gfrmTheMainForm.mnuShowOpenDialogueAtStartup.Checked = True
        End If
        Call GetPreviousWorkspaceNames(gdbSADAINIFile)

        gclsStepForms = New clsStepForms
        gclsStepForms.CurrentStepForm = gclsStepForms.DummyForm

        Call ResetControls()

        TheMap = New clsMapStructure
        TheMap.TwoDimensionalViewerState = e2DOff

        ' Initialize application
        Call gfrmGraphicsViewer.frmMap_Resize(Nothing, Nothing)

        gclsPictureProperties.TwoDimensionalViewerState = e2DRoysMap

        Call gfrmGraphicsViewer.SetWindowParametersInPictureProperties(gclsPictureProperties)
        frmSplash.Close()
        gbShowSplashScreen = False

        ' check to see if the user wants to load an existing workspace, or create a new one at startup
        Dim sCommandArguments As String, bShouldQuitFromCommandLine As Boolean
        ' The string is fixed and ends in " dfe", so the Else branch below runs and
        ' TakeActionsPriorToStartup takes its " dfe" path.
        sCommandArguments = "c:\Program Files\SADA 5.0\mysada_onlyreqd.sdx dfe"
        If sCommandArguments = "" Then
            ' load the open workspace wizard, if desired, at this point
            If gclsEnvironmentalPreferences.HideOpenWizardAtStartup = False Then

                Dim frmOpeningWizard As New frmOpeningWizard
                Dim sResultFileName As String
                Dim boolShowTheForm As Boolean, boolTheResult As Boolean, boolDoNotAskAgain As Boolean
                'Display the Opening Wizard form
                Call frmOpeningWizard.ShowTheForm(boolTheResult, sResultFileName, boolDoNotAskAgain, boolShowTheForm)
                frmOpeningWizard = Nothing

                gclsEnvironmentalPreferences.HideOpenWizardAtStartup = boolDoNotAskAgain
                Call SaveEnvironmentalPreferencesTable(gdbSADAINIFile, gclsEnvironmentalPreferences)

                ' user wishes to exit?
                If boolShowTheForm = False Then
                    ' user wishes to create a new sada file
                    If boolTheResult = True Then
                        Dim sFileTitle As String
                        Dim bShouldFileExist As Boolean
                        Dim sTitleWithExtension As String
                        Dim bUserCancelled As Boolean
                        sTitleWithExtension = "SADA File (*.sda)|*.sda"
                        Call BrowseDialogBox(mclsSADAConstants.NewDialogueBox, "*.sda", sResultFileName, sTitleWithExtension, bUserCancelled, mclsSADAConstants)

                        gfrmTheMainForm.SetUpNewBlankFile(sResultFileName)
                    Else
                        TheSADAFileName = sResultFileName
                        Call OpenTheWorkspace(TheSADAFileName, True)
                    End If
                End If
            End If

        Else
            Call TakeActionsPriorToStartup(sCommandArguments, gsApplicationVersion, bShouldQuitFromCommandLine, mclsSADAConstants)
            If bShouldQuitFromCommandLine = True Then End
        End If

        If gclsStepForms.CurrentStepForm Is Nothing = False Then
            gclsStepForms.CurrentStepForm.Left = gfrmStepsWindow.Left + gfrmStepsWindow.Width
            gclsStepForms.CurrentStepForm.Top = gfrmStepsWindow.Top
            gclsStepForms.CurrentStepForm.Height = gfrmStepsWindow.Height
            ' Here the step form keeps DummyForm's width instead of the two-thirds split Main
            ' uses.
            gclsStepForms.CurrentStepForm.Width = gclsStepForms.DummyForm.Width
        End If

        clsSADAConstants = Nothing

    End Sub

    ''' <summary>
    ''' Dispatches on the argument's last four characters. ".sda" opens that workspace with the
    ''' interface, " efo" sets up a new blank file in the interface and " efc" creates a blank file
    ''' and ends. " dfo" and " dfe" read an import description and transfer data; the first keeps
    ''' the interface and the second ends. For "site.sda efc", the flag is " efc" and the file name
    ''' is "site.sda".
    ''' </summary>
    Public Sub TakeActionsPriorToStartup(ByRef asCommandLineArguement As String, ByRef asApplicationVersion As String, ByRef abTerminateSADA As Boolean, ByRef aclsSADAConstants As clsSADAConstants)
        Dim bSuccess As Boolean
        Dim clsErrorReport As New clsErrorReport
        Dim iTotalFields As Integer, iNumCategories As Integer
        Dim iFieldHasDataBinaryRep() As Integer
        Dim iTargetDataSet As Integer, sInputFile As String, sTitle As String, bSuccessful As Boolean
        Dim sImportType As String, sOutputSADAFile As String, iNumLayers As Integer
        Dim iTransferType As Integer
        Dim bArranged As Boolean, iTargetSurfaceDataSet As Integer
        Dim sLayerKey As String

        ' VB.Right returns the whole string when it is shorter than four characters; such input
        ' matches no case, so nothing runs and abTerminateSADA stays False.
        Dim sCommandLineExt As String = VB.Right(asCommandLineArguement, 4)
        abTerminateSADA = False

        Select Case sCommandLineExt
            Case ".sda"
                ' this argument should have no path enclosures (")
                ' new code -- kill first and last leading "*".
                BasicStartupProcedures()
                TheSADAFileName = asCommandLineArguement
                ' Strips one leading and one trailing quote; Main has already removed every quote,
                ' so these only change arguments from other callers.
                If VB.Left(TheSADAFileName, 1) = """" Then TheSADAFileName = VB.Right(TheSADAFileName, Len(TheSADAFileName) - 1)
                If VB.Right(TheSADAFileName, 1) = """" Then TheSADAFileName = VB.Left(TheSADAFileName, Len(TheSADAFileName) - 1)
                Call OpenTheWorkspace(TheSADAFileName, True)
            Case " efo"
                BasicStartupProcedures()
                ' Dropping the last four characters removes the space-plus-flag suffix: "site.sda
                ' efo" becomes "site.sda".
                TheSADAFileName = VB.Left(asCommandLineArguement, asCommandLineArguement.Length - 4)
                gfrmTheMainForm.SetUpNewBlankFile(TheSADAFileName)
            Case " efc"
                ' this argument should have no path enclosures (")
                TheSADAFileName = VB.Left(asCommandLineArguement, asCommandLineArguement.Length - 4)
                Call CreateABlankSADAFile(TheSADAFileName, asApplicationVersion, bSuccess)
                ' No interface was started on this path; setting the flag makes Main reach End
                ' once the file exists.
                abTerminateSADA = True
            Case " dfo", " dfe"
                ' the second type of arguement is a command "TheASADAXFile.asadax dfo"
                ' This argument should have no path enclosures (")
                If sCommandLineExt = " dfo" Then
                    BasicStartupProcedures()
                End If
                sImportType = VB.Left(asCommandLineArguement, asCommandLineArguement.Length - 4)
                ' sImportType holds the import description file's name. ReadASADAXFile fills the
                ' workspace name, input file, field flags, transfer type, layer key, layer count,
                ' output file and title from it.
                ReadASADAXFile(sImportType, TheSADAFileName, sInputFile, iFieldHasDataBinaryRep, bSuccessful, aclsSADAConstants, iTargetDataSet, iTransferType, sLayerKey, iNumLayers, sOutputSADAFile, sTitle)
                If bSuccessful = True Then
                    ' create a blank file if needed
                    If String.Compare(sTitle, "New", True) = 0 Then
                        Call CreateABlankSADAFile(TheSADAFileName, gsApplicationVersion, bSuccess)
                    Else
                        bSuccess = False
                    End If

                    ' once you have checked for an existing layer and validated the output file is fine, transfer data
                    If bSuccess = False Then ' this if block is used - use failure of open as bail out of program
                        Call SetInitialParameters()
                        Call OpenTheWorkspace(TheSADAFileName, False)
                        ' Type 6 runs the surface import; types 10 and 11 use the same external
                        ' model import, differing only in the interpolation option. Other values
                        ' import nothing but still reach the boundary snap and the save below.
                        Select Case iTransferType
                            Case Is = 6 ' Surface

                                Call ImportDataDialog(True, sInputFile, iFieldHasDataBinaryRep, iNumLayers, sOutputSADAFile)
                            Case Is = 10 ' All 6 Model Formats -- use- to support Grid (which is a point now).

                                Call ImportExternalModelDialogue(gclsStoredModelResults, glVerticalChoice, gclsSiteBoundaries, gcolLayerDesigns, gclsDataQueryTools, gclsAnalysisTypes, gcolLegends, gsLegendKey,
                                                                 iTransferType, e3DOptimizedWithInterpolation, sInputFile, clsErrorReport, sLayerKey, True, iNumLayers)
                            Case Is = 11
                                Call ImportExternalModelDialogue(gclsStoredModelResults, glVerticalChoice, gclsSiteBoundaries, gcolLayerDesigns, gclsDataQueryTools, gclsAnalysisTypes, gcolLegends, gsLegendKey,
                                                                 iTransferType, e3DOptimizedWithoutInterpolation, sInputFile, clsErrorReport, sLayerKey, True, iNumLayers)

                        End Select

                        ' Alter site extent to snap to the required layer
                        Call RestartSADA_ButDoNotIntializeInterface()
                        ' Snapping runs first and the user-defined extents are copied over
                        ' afterwards. The order keeps the user's extents in the saved workspace
                        ' instead of the snapped ones.
                        Call SnapBoundaryForAllDataSets(gclsUserDefinedSiteBoundaries, gclsDataQueryTools, gclsStoredModelResults, mclsSADAConstants)
                        ' maintain the site extents chosen by the user.
                        gclsSiteBoundaries.EastingMinimum = gclsUserDefinedSiteBoundaries.EastingMinimum
                        gclsSiteBoundaries.EastingMaximum = gclsUserDefinedSiteBoundaries.EastingMaximum
                        gclsSiteBoundaries.NorthingMinimum = gclsUserDefinedSiteBoundaries.NorthingMinimum
                        gclsSiteBoundaries.NorthingMaximum = gclsUserDefinedSiteBoundaries.NorthingMaximum
                        gclsSiteBoundaries.VerticalMinimum = gclsUserDefinedSiteBoundaries.VerticalMinimum
                        gclsSiteBoundaries.VerticalMaximum = gclsUserDefinedSiteBoundaries.VerticalMaximum

                        ' Saving before the " dfo" reopen means the reopened workspace already
                        ' holds the transferred data.
                        Call SaveTheWorkspace()

                        If sCommandLineExt = " dfo" Then
                            Call OpenTheWorkspace(TheSADAFileName, True)
                        Else
                            abTerminateSADA = True
                        End If
                    End If

                Else
                    ' A failed read ends the program for both " dfo" and " dfe", even though "
                    ' dfo" has already shown the interface.
                    MsgBox("Autotransfer to SADA failed.")
                    abTerminateSADA = True
                End If
        End Select
    End Sub

End Module
