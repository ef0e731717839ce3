' Fills a grid with the values behind the current picture, picked by glPictureContent and the
' primary information set, and shows it as a modal dialog. ShowInformation calls
' InformationRetrieval, which tries its layouts in a fixed order and stops at the first that
' matches: smoothed sample points, plotted sampled points, new sample design locations, then
' either imported or pooled data rows or estimated block values. While it loads imported rows, it
' records a duplicate ID and a chemical ID for each grid row in mclsDuplicatesDataByRow and
' mlChemicalIdByRow. The mouse-down handler reads those records for the clicked row. Toolbar
' buttons print, save, export or copy the grid, or add it to the current HTML report.
Option Strict Off
Option Explicit On

Friend Class frmInfoGrid
	Inherits System.Windows.Forms.Form
	
	'------------------------------------------------------------------------------------------------------------
	'  this form is used to display raw data values in a grid format.
	'------------------------------------------------------------------------------------------------------------
	Private Const mclHelpContextID As Integer = 1048
	
	''' <summary>
	''' Created in the constructor and passed to WriteGridResultsToFile when the save button is
	''' clicked.
	''' </summary>
	Private mclsSADAConstants As clsSADAConstants
	
	''' <summary>
	''' Duplicate IDs indexed by zero-based grid row, not by data point. It is rebuilt on each
	''' InformationRetrieval run that gets past the early branches, and the mouse-down handler uses
	''' it to decide whether to open the duplicate window.
	''' </summary>
	Private mclsDuplicatesDataByRow As clsDuplicatesData
	
	''' <summary>
	''' ChemicalID for each zero-based grid row. It is filled on the imported-data path and passed
	''' ByRef to ShowPooledInformationInAGrid on the pooled path.
	''' </summary>
	Private mlChemicalIdByRow() As Integer
	
	Public Sub New()
		MyBase.New()
		
		mclsSADAConstants = New clsSADAConstants
		
		InitializeComponent()
	End Sub
	
    ''' <summary>
    ''' Enables the AddToReport button before loading. The dialog opens only if retrieval reports
    ''' success, so a canceled or failed load never shows the form.
    ''' </summary>
    Public Sub ShowInformation()

        Dim lbOk As Boolean

        Toolbar1.Buttons.Item("AddToReport").Enabled = True

        InformationRetrieval(lbOk)

        If lbOk = True Then Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Sets abOk to True when the grid is ready. It starts False, so any exit before a success
    ''' point, such as a cancel, leaves the caller with False. Data arrays are one-based and grid
    ''' rows zero-based, which is why rows are written at i - 1.
    ''' </summary>
    Public Sub InformationRetrieval(ByRef abOk As Boolean)

        Dim lsoFile As Object
        Dim lsTempStr As String
        Dim lsQueryString As String

        Dim ldXmin As Double
        Dim ldBeginY As Double
        Dim ldYmin As Double
        Dim ldXSize As Double
        Dim ldYSize As Double

        Dim laResultPosition(,) As Integer

        Dim lrsPooledData As DAO.Recordset
        Dim lrsData As DAO.Recordset
        Dim lbLoadCiMinMax As Boolean

        Dim i As Integer
        Dim lMaxNumberOfdepths As Integer
        Dim lgridNumCols As Integer
        Dim llDataCount As Integer
        Dim lnumRows As Integer
        Dim lgridNumRows As Integer
        Dim llZcount As Integer
        Dim lrow As Integer
        Dim lcol As Integer
        Dim IVals As Integer
        Dim JVals As Integer

        Dim liError As Integer
        Dim lbKeepLooping As Boolean

        Dim lclsSADAConstants As clsSADAConstants

        lclsSADAConstants = New clsSADAConstants

        abOk = False

        Me.Text = "Information Retrieval"


        ' This picture uses the smoothed data set's points, paired with the result document stored
        ' under the picture number as a string key.
        If glPictureContent = 52 Then
            Grid.DataColCount = 4
            Grid.DataRowCount = gclsSmoothedDataSet.StandardSampledData.NumberOfData

            Grid.Columns.Item(1).Caption = "Easting"
            Grid.Columns.Item(2).Caption = "Northing"
            Grid.Columns.Item(3).Caption = "Depth"
            Grid.Columns.Item(4).Caption = "Result"

            For i = 1 To gclsSmoothedDataSet.StandardSampledData.NumberOfData
                Grid.Array.Value(i - 1, 0) = gclsSmoothedDataSet.StandardSampledData.Easting(i)
                Grid.Array.Value(i - 1, 1) = gclsSmoothedDataSet.StandardSampledData.Northing(i)
                Grid.Array.Value(i - 1, 2) = gclsSmoothedDataSet.StandardSampledData.Depth(i)
                Grid.Array.Value(i - 1, 3) = gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.PointValues(i)
            Next i

            abOk = True
            Exit Sub
        End If

        ' Only pictures 4 and 18 are handled here. Other picture numbers fall through to the
        ' checks below.
        If gcolInformationSets.PrimaryInformationSet.DataType = 2 Then
            Select Case glPictureContent
                Case 4, 18
                    Grid.DataColCount = 4
                    Grid.DataRowCount = gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData

                    Grid.Columns.Item(1).Caption = "Easting"
                    Grid.Columns.Item(2).Caption = "Northing"
                    Grid.Columns.Item(3).Caption = "Depth"
                    Grid.Columns.Item(4).Caption = "Plotted Result"

                    For i = 1 To gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData
                        Grid.Array.Value(i - 1, 0) = gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting(i)
                        Grid.Array.Value(i - 1, 1) = gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing(i)
                        Grid.Array.Value(i - 1, 2) = gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth(i)
                        Grid.Array.Value(i - 1, 3) = gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.PointValues(i)
                    Next i

                    abOk = True
                    Exit Sub

                Case Else
                    'do nothing
            End Select
        End If

        ' On Error Resume Next lets UBound fail on an unallocated array, leaving llDataCount at 0
        ' so nothing is written. abOk is still set True. Index 0 is skipped, so UBound equals the
        ' point count.
        If glPictureContent = 13 Or glPictureContent = 42 Then

            On Error Resume Next
            llDataCount = UBound(gclsNewSampleDesignParameters.NewSampleEasting)

            lgridNumRows = llDataCount
            If lgridNumRows > 0 Then
                Grid.DataColCount = 3
                Grid.DataRowCount = lgridNumRows

                Grid.Columns.Item(1).Caption = "New Easting"
                Grid.Columns.Item(2).Caption = "New Northing"
                Grid.Columns.Item(3).Caption = "New Depth"

                For i = 1 To lgridNumRows
                    Grid.Array.Value(i - 1, 0) = gclsNewSampleDesignParameters.NewSampleEasting(i)
                    Grid.Array.Value(i - 1, 1) = gclsNewSampleDesignParameters.NewSampleNorthing(i)
                    Grid.Array.Value(i - 1, 2) = gclsNewSampleDesignParameters.NewSampleDepth(i)
                Next i
            End If

            abOk = True

            Exit Sub
        End If

        ' One progress form serves both loading loops below and is unloaded after each.
        With New frmSingleProgress

            mclsDuplicatesDataByRow = New clsDuplicatesData

            ' Copies the global reduction and value options so the per-row copy behaves the same
            ' when handed to the duplicate window.
            mclsDuplicatesDataByRow.DuplicateReductionOption = gclsDataQueryTools.DuplicatesData.DuplicateReductionOption
            mclsDuplicatesDataByRow.ValueOption = gclsDataQueryTools.DuplicatesData.ValueOption

            ' Starts at -1 so the first included point lands in grid row 0, which matches the
            ' zero-based indexes used by the mouse-down handler.
            lgridNumRows = -1

            'get the different values at each geospatial location.
            If ContainsEstimatedValues(glPictureContent, _
                    gclsDataQueryTools.MediaData.MediaId, gclsNewSampleDesignParameters.NewSampleDesignID) = False _
                    And ContainsDataValues(glPictureContent, _
                    gbSADAFileHasHardData, gclsNewSampleDesignParameters.NewSampleDesignID, gcolInformationSets.PrimaryInformationSet.ChemicalID) = True Then

                ' A ChemicalID above the contaminant count is handed to
                ' ShowPooledInformationInAGrid, which gets the grid and the per-row chemical
                ' array. Its abOk result decides whether loading continues.
                If ChemicalID > gclsDataQueryTools.NumberOfContaminants Then

                    ShowPooledInformationInAGrid(gclsDataQueryTools, gbThreeDimensional, _
                            gclsDataQueryTools.ContaminantIsIncluded, _
                            gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, _
                            mlChemicalIdByRow, _
                            gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, _
                            gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, _
                            gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, _
                            gclsDataQueryTools.ContaminantNames, _
                            Grid, _
                            abOk)

                    If abOk = False Then
                        Exit Sub
                    End If

                Else
                    ' This first open only supplies field names for the captions. The grid gets
                    ' one column per imported column plus a final Plotted Value column.
                    lrsData = gclsDataQueryTools.SADAFile.OpenRecordset("Selected Data")

                    Grid.DataColCount = gclsDataQueryTools.TotalNumberOfImportcolumns + 1

                    For i = 1 To gclsDataQueryTools.TotalNumberOfImportcolumns
                        Grid.Columns.Item(i).Caption = lrsData.Fields(i - 1).Name
                    Next i

                    Grid.Columns.Item(gclsDataQueryTools.TotalNumberOfImportcolumns + 1).Caption = "Plotted Value"
                    Grid.DataRowCount = 0

                    ' The first pass counts included points to size the per-row stores. For
                    ' example, 10 points with 7 included give NumberOfData 7 and mlChemicalIdByRow
                    ' indexes 0 to 7.
                    For i = 1 To gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData
                        If gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include(i) = True Then
                            llZcount = llZcount + 1
                        End If
                    Next i

                    mclsDuplicatesDataByRow.NumberOfData = llZcount

                    ReDim mlChemicalIdByRow(llZcount)

                    lrsData.Close()
                    ' The recordset is reopened and given the TableIndexer index, because the DAO
                    ' Seek call below works only on an indexed table recordset.
                    lrsData = gclsDataQueryTools.SADAFile.OpenRecordset("Selected Data")
                    lrsData.Index = "TableIndexer"

                    ' The progress maximum is the total point count, because the loop visits every
                    ' point, included or not.
                    .ShowTheForm("Loading Values...", 0, gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData, "", False)

                    For i = 1 To gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData

                        If i Mod 5 = 0 Then
                            .UpdateTheForm("Loading Values...", i, "")
                        End If

                        ' DoEvents lets the progress form handle a cancel click during the loop.
                        Application.DoEvents()

                        ' On cancel, abOk goes back to False and the rows loaded so far stay in
                        ' the grid.
                        If .ProcessWasCanceled = True Then

                            abOk = False
                            .UnloadTheForm()
                            lrsData.Close()

                            Exit Sub
                        End If

                        If gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include(i) = True Then

                            ' The row counter advances only for included points. If points 1 and 3
                            ' are included and point 2 is not, point 3 goes to grid row 1.
                            lgridNumRows = lgridNumRows + 1
                            mlChemicalIdByRow(lgridNumRows) = ChemicalID

                            Grid.DataRowCount = Grid.DataRowCount + 1

                            ' A positive autonumber key means the point has a stored record. The
                            ' record is found with Seek and copied field by field. Its duplicate
                            ' IDs are set to 0, so clicking this row opens no duplicate window.
                            If glAutoNumberDataIndex(i) > 0 Then

                                lrsData.Seek("=", glAutoNumberDataIndex(i))

                                mclsDuplicatesDataByRow.DuplicateID(lgridNumRows) = 0
                                mclsDuplicatesDataByRow.DuplicateResolvementID(lgridNumRows) = 0

                                ' Copies every field except the last three into the same
                                ' zero-based column. Null fields are left blank.
                                For lcol = 1 To lrsData.Fields.Count - 3
                                    If IsDBNull(lrsData.Fields(lcol - 1).Value) = False Then
                                        Grid.Array.Value(lgridNumRows, lcol - 1) = CType(lrsData.Fields(lcol - 1).Value, String)
                                    End If
                                Next lcol

                                ' The plotted value goes in the last column, whose zero-based
                                ' index equals the import column count.
                                Grid.Array.Value(lgridNumRows, gclsDataQueryTools.TotalNumberOfImportcolumns) = gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.PointValues(i)

                            Else

                                ' Points without a stored record are shown as blue asterisks.
                                ' Selected columns are then overwritten, and PrimaryDataColumn
                                ' holds one-based column numbers, hence the - 1. CellAt takes row
                                ' + 1, while Array takes the zero-based row.
                                For lcol = 1 To lrsData.Fields.Count - 3
                                    Grid.Array.Value(lgridNumRows, lcol - 1) = "*****"
                                    Grid.CellAt(lgridNumRows + 1, lcol - 1).Style.ForeColor = System.Convert.ToUInt32(RGB(0, 0, 255))
                                Next lcol

                                Grid.Array.Value(lgridNumRows, gclsDataQueryTools.PrimaryDataColumn(0) - 1) = gclsDataQueryTools.ContaminantNames(ChemicalID)
                                Grid.Array.Value(lgridNumRows, gclsDataQueryTools.PrimaryDataColumn(2) - 1) = gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting(i)
                                Grid.Array.Value(lgridNumRows, gclsDataQueryTools.PrimaryDataColumn(3) - 1) = gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing(i)
                                Grid.Array.Value(lgridNumRows, gclsDataQueryTools.PrimaryDataColumn(4) - 1) = gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth(i)
                                Grid.Array.Value(lgridNumRows, gclsDataQueryTools.PrimaryDataColumn(5) - 1) = gcolInformationSets.PrimaryInformationSet.StandardSampledData.SampledValue(i)
                                Grid.Array.Value(lgridNumRows, gclsDataQueryTools.TotalNumberOfImportcolumns) = gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.PointValues(i)

                                ' Moves the duplicate IDs from point index i to grid row index, so
                                ' the row-indexed copy can stand in for the global data later.
                                mclsDuplicatesDataByRow.DuplicateID(lgridNumRows) = gclsDataQueryTools.DuplicatesData.DuplicateID(i)
                                mclsDuplicatesDataByRow.DuplicateResolvementID(lgridNumRows) = gclsDataQueryTools.DuplicatesData.DuplicateResolvementID(i)

                            End If
                        End If
                    Next i
                End If
                ' Runs for both the pooled and the imported path.
                .UnloadTheForm()

                ' On the pooled path lrsData was never opened, so the error from Close is skipped
                ' and cleared. Resume Next stays in force for the rest of the procedure.
                On Error Resume Next
                lrsData.Close()

                Err.Clear()

            End If

            ' This branch excludes the data branch above, which requires this same test to be
            ' False. At most one of the two runs.
            If ContainsEstimatedValues( _
                    glPictureContent, _
                    gclsDataQueryTools.MediaData.MediaId, gclsNewSampleDesignParameters.NewSampleDesignID) = True Then

                Grid.DataColCount = 7
                Grid.Columns.Item(1).Caption = "Row"
                Grid.Columns.Item(2).Caption = "Column"
                Grid.Columns.Item(3).Caption = "Layer"
                Grid.Columns.Item(4).Caption = "Easting"
                Grid.Columns.Item(5).Caption = "Northing"
                Grid.Columns.Item(6).Caption = "Vertical"
                Grid.Columns.Item(7).Caption = "Value"


                ' Each included block is written at DataRowCount - 2, then the count grows by one.
                ' Starting at 2, the first block goes to row 0 (count becomes 3) and the second to
                ' row 1 (count becomes 4).
                Grid.DataRowCount = 2

                ' The grid definition is looked up by ChemicalID. The Y count drives the row loop
                ' and the X count the column loop.
                With gcolGeospatialParameters.Item(CStr(ChemicalID))
                    IVals = .GridDefinition.NumberOfY
                    JVals = .GridDefinition.NumberOfX

                    ldXmin = .GridDefinition.Xbegin
                    ldBeginY = .GridDefinition.Ybegin

                    ldXSize = .GridDefinition.XSize
                    ldYSize = .GridDefinition.YSize

                End With

                ' The progress maximum is the number of blocks over all layers.
                .ShowTheForm("Loading Values...", 0, JVals * IVals * gcolGeospatialParameters.Item(CStr(ChemicalID)).Layers.Count, "", False)

                ' The counter i starts at 0 here, because the data branch that also uses it cannot
                ' have run.
                For llZcount = 1 To gcolGeospatialParameters.Item(CStr(ChemicalID)).Layers.Count
                    For lrow = 1 To IVals
                        For lcol = 1 To JVals

                            i = i + 1

                            ' One-based linear block index, ordered layer, then row, then column.
                            ' With JVals 4 and IVals 3, layer 2, row 2, column 3 gives 1*12 + 1*4
                            ' + 3 = 19.
                            llDataCount = (llZcount - 1) * JVals * IVals + (lrow - 1) * JVals + lcol

                            If i Mod 5 = 0 Then
                                .UpdateTheForm("Loading Values...", i, "")
                            End If

                            Application.DoEvents()

                            ' Leaves with abOk still False, so ShowInformation does not open the
                            ' dialog.
                            If .ProcessWasCanceled = True Then
                                .UnloadTheForm()
                                Exit Sub
                            End If

                            ' Only blocks flagged in IncludeBlock get a grid row.
                            If gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludeBlock(llDataCount) = True Then

                                Grid.Array.Value(Grid.DataRowCount - 2, 0) = lrow

                                Grid.Array.Value(Grid.DataRowCount - 2, 1) = lcol

                                Grid.Array.Value(Grid.DataRowCount - 2, 2) = llZcount

                                ' Block centre is the start plus (index - 1) sizes plus half a
                                ' size. Ybegin 100, YSize 10 and row 3 give 100 + 20 + 5 = 125.
                                ' Northing goes in column 4 and Easting in column 3.
                                Grid.Array.Value(Grid.DataRowCount - 2, 4) _
                                        = ldBeginY + (lrow - 1) * ldYSize + ldYSize / 2.0#

                                Grid.Array.Value(Grid.DataRowCount - 2, 3) _
                                        = ldXmin + (lcol - 1) * ldXSize + ldXSize / 2.0#

                                ' The layer is looked up by its number as a string key.
                                Grid.Array.Value(Grid.DataRowCount - 2, 5) = gcolGeospatialParameters.Item(CStr(ChemicalID)).Layers.Item(CStr(llZcount)).VerticalInterpolationPoint

                                ' A stored value of -1.0E+20 is shown as the text Not Estimated
                                ' instead of the number.
                                If (gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues(llDataCount) = -1.0E+20) Then
                                    Grid.Array.Value(Grid.DataRowCount - 2, 6) = "Not Estimated"
                                Else
                                    Grid.Array.Value(Grid.DataRowCount - 2, 6) = gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues(llDataCount)
                                End If

                                Grid.DataRowCount = Grid.DataRowCount + 1

                            End If
                        Next lcol
                    Next lrow
                Next llZcount

                .UnloadTheForm()

                ' Removes the two spare rows from the count, leaving one row per included block.
                ' When no block was included, the count becomes 0.
                If Grid.DataRowCount >= 2 Then
                    Grid.DataRowCount = Grid.DataRowCount - 2
                End If

            End If

        End With

        ' Also reached when neither the data nor the estimate branch ran, so the dialog can open
        ' with an empty grid.
        abOk = True

        lclsSADAConstants = Nothing

    End Sub
	
	
	''' <summary>
	''' Fills the client area below the toolbar. Nothing is resized while minimized, and Resume Next
	''' ignores errors from setting the sizes.
	''' </summary>
	Private Sub frmInfoGrid_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim i As Integer
        Dim lItemCount As Integer

        On Error Resume Next

        If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            Grid.Left = 0
            Grid.Top = Toolbar1.Bounds.Height
            Grid.Height = Me.ClientRectangle.Height - Toolbar1.Bounds.Height
            Grid.Width = Me.ClientRectangle.Width

            Exit Sub

        End If
    End Sub
	
	Private Sub frmInfoGrid_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		
		' Releases the per-row duplicate data when the form closes.
		mclsDuplicatesDataByRow = Nothing
		
	End Sub
	
	Private Sub MSFlexGrid1_MouseDown(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    End Sub

    ''' <summary>
    ''' Acts only when the picture contains data values and the click hits a cell. It uses the
    ''' clicked row to open the pooled-point window, the duplicate window, or both.
    ''' </summary>
    Private Sub Grid_MouseDownEvent(ByVal eventSender As Object, ByVal eventArgs As AxBeeGrid10.DIsgGridEvents_MouseDownEvent) Handles Grid.MouseDownEvent
        Dim lbValue As Boolean

        Dim lclsSADAConstants As clsSADAConstants
        Dim lclsDataQueryTools As clsDataQueryTools

        Dim ldXvalue As Double
        Dim ldYvalue As Double
        Dim ldZvalue As Double

        Dim lRowNum As Integer
        Dim lsOutStr As String

        lclsSADAConstants = New clsSADAConstants
        lclsDataQueryTools = New clsDataQueryTools

        If ContainsDataValues(glPictureContent, gbSADAFileHasHardData, _
                gclsNewSampleDesignParameters.NewSampleDesignID, gcolInformationSets.PrimaryInformationSet.ChemicalID) = True Then


            With Grid

                If .HitTest(eventArgs.x, eventArgs.y) = BeeGrid10.sgGridHitTest.sgHitTestCell Then

                    ' MouseRow is one-based, so subtracting 1 gives the same zero-based row used
                    ' by Grid.Array and the per-row stores.
                    lRowNum = Grid.MouseRow - 1

                    If gcolInformationSets.PrimaryInformationSet.IsPooledSampleData Then

                        With gcolInformationSets.PrimaryInformationSet.StandardSampledData

                            With New frmShowPooledDataPointInformation

                                ' Reads the point coordinates back from the grid cells at the
                                ' primary data columns, converted to Double.
                                ldXvalue = CDbl(Grid.Array.Value(lRowNum, gclsDataQueryTools.PrimaryDataColumn(2) - 1))
                                ldYvalue = CDbl(Grid.Array.Value(lRowNum, gclsDataQueryTools.PrimaryDataColumn(3) - 1))
                                ldZvalue = CDbl(Grid.Array.Value(lRowNum, gclsDataQueryTools.PrimaryDataColumn(4) - 1))

                                .ShowPooledDataPointNew(gclsDataQueryTools, gbThreeDimensional, gclsDataQueryTools.ContaminantIsIncluded, _
                                        ldXvalue, ldYvalue, ldZvalue, gclsDataQueryTools.ContaminantNames, lbValue, gfrmTheMainForm)

                            End With

                        End With

                    End If

                    If gcolInformationSets.PrimaryInformationSet.IsSampledData = True Then

                        If mclsDuplicatesDataByRow.DuplicateID(lRowNum) > 0 Then

                            With New frmShowDuplicateData
                                ' The clone gets the row-indexed duplicate data, so lRowNum works
                                ' as its data index and the global query tools are not changed.
                                lclsDataQueryTools = gclsDataQueryTools.Clone
                                lclsDataQueryTools.DuplicatesData = mclsDuplicatesDataByRow
                                .ShowDuplicateData(lclsDataQueryTools, lRowNum, mlChemicalIdByRow(lRowNum), lclsSADAConstants, "")
                            End With

                        End If

                    End If

                End If

            End With

        End If

        lclsSADAConstants = Nothing

    End Sub

    Private Sub Toolbar1_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As AxComctlLib.IToolbarEvents_ButtonClickEvent) Handles Toolbar1.ButtonClick
        Dim lButtonValue As String
        Dim lclsHTMLReport As clsHTMLReport

        ' Dispatches on the clicked button's key.
        lButtonValue = eventArgs.button.Key

        If lButtonValue = "PrintTool" Then

            ' This error handler is set only in the print branch, so only print errors reach
            ' PROC_ERR.
            On Error GoTo PROC_ERR

            With New PrintDialog

                .AllowPrintToFile = False
                .AllowSelection = False
                .AllowSomePages = False
                .PrintToFile = False
                ' Uses the shared printer settings, so dialog choices carry into
                ' WriteSGGridResultsToPrinter and later prints.
                .PrinterSettings = gclsPrinterSettings

                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                    WriteSGGridResultsToPrinter(Grid, gclsPrinterSettings)

                End If

            End With

        ElseIf lButtonValue = "CopyToFloppyTool" Then

            WriteGridResultsToFile(Grid, mclsSADAConstants)

        ElseIf lButtonValue = "excel" Then

            ' Exports the whole grid, from row 0 and column 0 to the last of each.
            ExportSGGridToExcel(Grid, 0, Grid.DataRowCount - 1, 0, Grid.DataColCount - 1)

        ElseIf lButtonValue = "copy" Then

            CopyTotalGridToClipboard(Grid)

        ElseIf lButtonValue = "AddToReport" Then

            lclsHTMLReport = gcolHTMLReports.CurrentHTMLReport()

            ' Prepares the loaded report before reading the current one. The update call runs on
            ' both the no-report path and the normal path, so the report form is always told the
            ' change is finished.
            gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)

            If (gcolHTMLReports.CurrentHTMLReport() Is Nothing) = True Then
                MsgBox("There is no Active Report.")

                gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)

                Exit Sub
            End If

            ' Reads the current report again after preparation, which is the one InfoGrid writes
            ' to.
            lclsHTMLReport = gcolHTMLReports.CurrentHTMLReport()

            If InfoGrid(lclsHTMLReport, Grid) = True Then

                MsgBox("Update Successful.")
            Else
                ' Adds Err.Description to the message shown after InfoGrid returns False.
                MsgBox("An Error Occured while updating the report.  Error: " & Err.Description)
            End If

            gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)

            lclsHTMLReport = Nothing

        End If

        ' Keeps the normal path from falling into the print error handler.
        Exit Sub

PROC_ERR:

        MsgBox("An error occured (" & Err.Description & ") while printing.")

    End Sub
End Class
