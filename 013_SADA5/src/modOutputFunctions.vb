' Writes the program's results to text files and turns some of those files into other formats
' through native routines declared at the top of the module. Most exporters follow one pattern:
' open an output file, write a header line, then write one comma-separated line per point, block,
' lag, bin or cost interval, and close the file. The data comes from the objects passed in or from
' globals such as gcolResultDocuments keyed by CStr(glPictureContent). Grid exports split into two
' steps: ExportModelToAsciiRaster first writes a temporary grid file and only then converts it,
' and the temporary point and polygon writers and the shapefile routines split the same two steps.
' Many routines use the fixed file number 1, so no two of them can have files open at the same
' time, while the others take a number from FreeFile.
Option Strict Off
Option Explicit On
Imports Microsoft.Office.Interop
Imports excel = Microsoft.Office.Interop.Excel

Module modOutputFunctions

    ''' <summary>
    ''' Native conversion entry points. Because these Declare statements have no charset modifier,
    ''' their String arguments are marshalled as ANSI strings.
    ''' </summary>
    Private Declare Function EvInIdwOut Lib "fldsCnvrt.dll" Alias "EvInIdwOut" _
(ByVal PathName As String, ByVal outName As String) As Short

    Private Declare Function Ev3DInIdwOut Lib "fldsCnvrt.dll" Alias "Ev3DInIdwOut" _
    (ByVal PathName As String, ByVal outName As String) As Short

    ''' <summary>
    ''' Both functions take the full input path, a bare output name and a separate output directory.
    ''' ConvertIDWtoEV3D and ConvertIDWtoEV2D treat a return value above zero as success.
    ''' </summary>
    Private Declare Function Idw3DInEvOut Lib "fldsCnvrt.dll" Alias "Idw3DInEvOut" _
  (ByVal PathName As String, ByVal outName As String, ByVal outPath As String) As Short

    Private Declare Function Idw2DInEvOut Lib "fldsCnvrt.dll" Alias "Idw2DInEvOut" _
  (ByVal PathName As String, ByVal outName As String, ByVal outPath As String) As Short

    ''' <summary>
    ''' ConvertIDWtoESRI calls write_grid with two full paths and treats any nonzero Short return
    ''' value as success.
    ''' </summary>
    Private Declare Function read_grid Lib "readgrid.dll" _
    (ByVal inFile As String, ByVal outFile As String) As Short
    'Dimension read function from the shared library (dll)

    Private Declare Function write_grid Lib "readgrid.dll" _
    (ByVal inFile As String, ByVal outFile As String) As Short

    ''' <summary>
    ''' Convert takes a file type code first. This module passes 0 for point files and 3 for polygon
    ''' files.
    ''' </summary>
    Private Declare Function Convert Lib "shapegen.dll" _
    (ByVal FileType As Integer, ByVal TempOutFile As String, _
    ByVal outShapeFile As String) As Integer

    ''' <summary>
    ''' ConvertASCII reads the temporary grid file written by
    ''' ExportCurrentLayerEstimationsToASCIIConverterFormat and writes the ASCII raster file.
    ''' </summary>
    Private Declare Function ConvertASCII Lib "sadaasc.dll" _
    (ByVal TempOutFile As String, ByVal outASCIIFile As String) As Integer

    Public FileType As Integer
    Public TempOutfile As String
    Public outShapeFile As String

    Private RiskSuffix As String
    Private IndexSuffix As String

    Private NonRadWaterSuffix As String
    Private NonRadSoilSuffix As String
    Private RadWaterSuffix As String
    Private RadSoilSuffix As String
    Const constSingleStatistic As Integer = 1
    Const constMultipleStatistic As Integer = 2
    Const constChemicalParameters As Integer = 3
    Const constScenarioParameters As Integer = 4
    ''' <summary>
    ''' Module-level constants instance that ExportModelToAsciiRaster passes to the grid writer,
    ''' which uses it for the missing-value marker.
    ''' </summary>
    Private mclsSADAConstants As New clsSADAConstants

    ''' <summary>
    ''' Exports one result as an ASCII raster. It first checks that the result has estimated values
    ''' and warns when the cells are not square. It then writes a temporary grid file and converts
    ''' that file into asFileName. The result is picked from acolResultDocuments using the
    ''' alPictureContent key.
    ''' </summary>
    Public Sub ExportModelToAsciiRaster(ByRef alPictureContent As Integer, _
        ByRef aclsDataQueryTools As clsDataQueryTools, ByRef acolResultDocuments As colResultDocumentation, _
         ByRef asFileName As String)
        Dim lsTempASCIIFileName As String
        ' The temporary file has a fixed name in the program's directory, so each export
        ' overwrites the one before it.
        lsTempASCIIFileName = SADADirectoryLocation() & "\asctemp.tmp"

        ' When the result has no estimated values, only the message is shown and no file is
        ' written.
        If ContainsEstimatedValues(alPictureContent, aclsDataQueryTools.MediaData.MediaId, _
            acolResultDocuments.Item(alPictureContent).SampleDesignID) = False Then
            MsgBox("Your current result does not contain any contoured values.")
        Else
            ' Example: XSize 10 and YSize 20 trigger the prompt. Answering No returns before any
            ' file is written, and answering Yes falls through to the export. Equal sizes skip the
            ' prompt.
            If acolResultDocuments.Item(alPictureContent).GridDefinition.XSize <> acolResultDocuments.Item(alPictureContent).GridDefinition.YSize Then
                If MsgBox("This result is not a good candidate for export to ASCII raster. " & _
                    "GIS systems such as ESRI ArcMap expect the cell size to be the same " & _
                    "in the easting and northing direction. This is not the case for your current grid " & _
                    "and it is likely Arcmap will not convert/import it. " & _
                    "You should probably go back and specify the same cell size for easting and northing " & _
                    "and adjust site boundaries so that an even number of cells will fit in both directions. " & _
                    "Would you like to proceed with current export?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then

                    Return
                End If
            End If
            ' Writes the current layer's grid header and values into the temporary file. The map
            ' values and include flags come from the selected result document, and the picture
            ' type passed is the global glPictureContent.
            Call ExportCurrentLayerEstimationsToASCIIConverterFormat(lsTempASCIIFileName, _
                acolResultDocuments.Item(alPictureContent).GridDefinition, _
                acolResultDocuments.Item(alPictureContent).Layers, _
                mclsSADAConstants, glPictureContent, _
                acolResultDocuments.Item(alPictureContent).MapResult.FinalMapValues, _
                acolResultDocuments.Item(alPictureContent).MapResult.IncludeBlock)

            ' Runs only after the writer above has closed the temporary file, so the converter
            ' reads a complete file.
            Call ExportTemporaryModelFileToASCIIRasterFile(lsTempASCIIFileName, asFileName)
            ' The completion message is shown whatever value the converter returned.
            MsgBox("Export complete.")
        End If

    End Sub

    ''' <summary>
    ''' Writes map points to a temporary file. The first line holds the column count, the second
    ''' holds the header, and one row follows per point. The count starts at 4 and grows by one for
    ''' labels and by one for the screening tool. For example, with both turned on, the first line
    ''' is 6 and each row has six fields. With zero points, only the two header lines are written.
    ''' </summary>
    Public Sub ExportCurrentMapPointResultsToTemporaryFile(ByRef aTheMap As clsMapStructure, ByRef abScreenToolOn As Boolean, ByRef asTemporaryFileName As String)
        Dim i As Integer
        ' The file number comes from FreeFile, so this file does not clash with routines that use
        ' file number 1.
        Dim liTheFileNumber As Integer = FreeFile()
        GotoApplicationDirectory()

        Dim varHeader As String
        Dim liNColumns As Integer
        liNColumns = 4
        If aTheMap.ShowLabels Then
            liNColumns = liNColumns + 1
        End If

        If abScreenToolOn = True Then
            liNColumns = liNColumns + 1
        End If

        ' This routine has no error handler, so a failure to open or write the file raises an
        ' error to the caller.
        FileOpen(liTheFileNumber, asTemporaryFileName, OpenMode.Output)
        PrintLine(liTheFileNumber, liNColumns)
        varHeader = "Easting, Northing, Included, Value"
        ' Exceeds is added before Label here and in each row below. This keeps the header and the
        ' data columns in the same order.
        If abScreenToolOn Then
            varHeader = varHeader + ", Exceeds"
        End If
        If aTheMap.ShowLabels Then
            varHeader = varHeader + ", Label"
        End If
        PrintLine(liTheFileNumber, varHeader)
        With aTheMap
            For i = 1 To aTheMap.NumberOfData
                varHeader = .PointDataEasting(i) & "," & .PointDataNorthing(i) & "," & .PointDataIncluded(i) & "," & .PointDataValue(i)
                If abScreenToolOn Then
                    varHeader = varHeader & "," & .PointDataScreenedOut(i)
                End If
                If aTheMap.ShowLabels Then
                    varHeader = varHeader & "," & .LabelInformation(i)
                End If

                PrintLine(liTheFileNumber, varHeader)
            Next i
        End With
        FileClose(liTheFileNumber)
    End Sub

    Public Sub ExportCurrentMapPolygonsToTemporaryFile(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asTemporaryFileName As String)
        Dim i As Integer
        Dim liTheFileNumber As Integer = FreeFile()
        Dim lclsPolygonStructure As clsPolygonStructure
        Dim lcolPolygonLevel As clsPolygonLevel
        GotoApplicationDirectory()

        ' The early exit comes before FileOpen, so when there are no polygons no file is created
        ' and an existing file is left untouched.
        If aclsResultDocumentation.Layers.CurrentLayer.PolygonLevel.CollectionOfPolygonsAtThisLevel Is Nothing Then
            Exit Sub
        End If
        lcolPolygonLevel = aclsResultDocumentation.Layers.CurrentLayer.PolygonLevel
        FileOpen(liTheFileNumber, asTemporaryFileName, OpenMode.Output)

        For Each lclsPolygonStructure In lcolPolygonLevel.CollectionOfPolygonsAtThisLevel
            If lclsPolygonStructure.Exclude = False Then
                Select Case lclsPolygonStructure.Style
                    Case clsGraphicalConstants.Polygon, clsGraphicalConstants.Rectangle
                        ' Example: a rectangle with four lines writes 1, then 4, then four
                        ' coordinate lines.
                        PrintLine(liTheFileNumber, 1)
                        PrintLine(liTheFileNumber, lclsPolygonStructure.NumberOfLines)
                        With lclsPolygonStructure
                            For i = 1 To lclsPolygonStructure.NumberOfLines
                                PrintLine(liTheFileNumber, .FirstX(i) & "," & .FirstY(i) & "," & .SecondX(i) & "," & .SecondY(i))
                            Next i
                        End With
                    ' Style 2 is written as record type 2 with two opposite corners of the
                    ' ellipse's box (start of the top side, end of the bottom side), one a line.
                    Case clsGraphicalConstants.Ellipse
                        PrintLine(liTheFileNumber, 2)
                        PrintLine(liTheFileNumber, lclsPolygonStructure.FirstX(1) & "," & lclsPolygonStructure.FirstY(1))
                        PrintLine(liTheFileNumber, lclsPolygonStructure.SecondX(2) & "," & lclsPolygonStructure.SecondY(2))
                End Select
            End If
        Next

        FileClose(liTheFileNumber)
        lcolPolygonLevel = Nothing
    End Sub

    ''' <summary>
    ''' Hands the temporary grid file to the native ASCII converter. The output path arrives as
    ''' asShapeFileName, and the converter's return value is kept in result.
    ''' </summary>
    Public Sub ExportTemporaryModelFileToASCIIRasterFile(ByRef asTemporaryFileName As String, ByRef asShapeFileName As String)
        Dim result As Integer = 0

        GotoApplicationDirectory()
        result = ConvertASCII(asTemporaryFileName, asShapeFileName)

    End Sub

    ''' <summary>
    ''' Converts a temporary point file using file type 0.
    ''' </summary>
    Public Sub ExportTemporaryPointFileToPointShapeFile(ByRef asTemporaryFileName As String, ByRef asShapeFileName As String)
        Dim liFileType As Integer
        Dim result As Integer = 0
        liFileType = 0

        GotoApplicationDirectory()
        result = Convert(liFileType, asTemporaryFileName, asShapeFileName)

    End Sub

    ''' <summary>
    ''' Converts a temporary polygon file using file type 3.
    ''' </summary>
    Public Sub ExportTemporaryPolygonFileToAreaShapeFile(ByRef asTemporaryFileName As String, ByRef asShapeFileName As String)

        Dim liFileType As Integer
        Dim result As Integer
        liFileType = 3
        GotoApplicationDirectory()

        result = Convert(liFileType, asTemporaryFileName, asShapeFileName)


    End Sub

    ''' <summary>
    ''' Converts a 2D .idw file. It changes into the output directory, runs the native conversion
    ''' with the full input path, and then returns to the program's directory. It reports success
    ''' when the return value is above zero. Because of On Error Resume Next, a failed ChDir is
    ''' skipped and the conversion is still tried.
    ''' </summary>
    Public Sub ConvertIDWtoEV2D(ByRef asIDWFilePath As String, ByRef asIDWFileName As String, ByRef asOutputPath As String, ByRef asOutputName As String)
        Dim lvReturnValue As Short
        On Error Resume Next

        ChDir((asOutputPath))
        lvReturnValue = Idw2DInEvOut(asIDWFilePath & "\" & asIDWFileName, asOutputName, asOutputPath)
        ' The program's directory is restored before the result is tested, so it is restored on
        ' both the success and the failure paths.
        GotoApplicationDirectory()
        If lvReturnValue > 0 Then
            ' The source .idw file is deleted only after a successful conversion. Under Resume
            ' Next, a failed delete is passed over.
            Kill(asIDWFilePath & "\" & asIDWFileName)

            MsgBox("The New File Has been Created in " & asOutputPath & "\" & asOutputName)
        Else
            MsgBox("An Error occured while converting the IDW file.")
        End If
    End Sub

    ''' <summary>
    ''' Follows the same flow as ConvertIDWtoEV2D but calls the 3D conversion. A return value above
    ''' zero deletes the source file and reports the output location.
    ''' </summary>
    Public Sub ConvertIDWtoEV3D(ByRef asIDWFilePath As String, ByRef asIDWFileName As String, ByRef asOutputPath As String, ByRef asOutputName As String)
        Dim lvReturnValue As Short
        On Error Resume Next
        ChDir((asOutputPath))
        lvReturnValue = Idw3DInEvOut(asIDWFilePath & "\" & asIDWFileName, asOutputName, asOutputPath)
        GotoApplicationDirectory()
        If lvReturnValue > 0 Then
            ' The delete runs under Resume Next, so a failed delete is passed over and the success
            ' message still appears.
            Kill(asIDWFilePath & "\" & asIDWFileName)

            MsgBox("The New File Has been Created in " & asOutputPath & "\" & asOutputName)
        Else
            MsgBox("An Error occured while converting the IDW file.")
        End If
    End Sub

    ''' <summary>
    ''' Converts an .idw file that sits in lsArcViewPath into a grid in the same directory. A
    ''' trailing ".adf" is removed from the output name first. This routine has no error handler, so
    ''' a failing ChDir or native call raises an error to the caller.
    ''' </summary>
    Public Sub ConvertIDWtoESRI(ByRef lsIDWName As String, ByRef lsESRIPath As String, ByRef lsESRIName As String, ByRef lsArcViewPath As String)

        ChDir((lsArcViewPath))

        ' The test is case-sensitive, so "grid.adf" becomes "grid" but "grid.ADF" is kept as
        ' given. Because lsESRIName is ByRef, the caller's variable is also shortened.
        If Right(lsESRIName, 4) = ".adf" Then
            lsESRIName = Left(lsESRIName, Len(lsESRIName) - 4)
        End If
        Dim lvReturnValue As Short

        lvReturnValue = write_grid((lsArcViewPath & "\" & lsIDWName), lsArcViewPath & "\" & lsESRIName)

        ' The Short is tested as a Boolean, so any nonzero value, including -1, takes the success
        ' branch.
        If lvReturnValue Then
            MsgBox("File successfully converted and saved in " & vbCr & lsArcViewPath & "\" & lsESRIName)
        Else
            MsgBox("An Error occured while converting the IDW file to an ESRI file.")
        End If
        ' Reached only when no error was raised, after the message has been shown.
        GotoApplicationDirectory()
    End Sub

    ''' <summary>
    ''' Writes the sample points of a data set with one value per point and the same name field on
    ''' every row. adThePointValues is indexed alongside the data set, from 1 to NumberOfData, so it
    ''' needs at least that many elements.
    ''' </summary>
    Public Sub ExportData(ByRef aclsStandardSampledDataSet As clsStandardSampleData, ByRef adThePointValues() As Double, ByRef asFileName As String, ByRef asNameFieldValue As String)
        Dim lrCount As Integer
        Dim lrLimit As Integer
        Dim lvResponse As Object

        On Error Resume Next
        FileOpen(1, asFileName, OpenMode.Output)
        ' The Err check works because Resume Next lets execution continue after a failed FileOpen.
        ' Errors from later PrintLine calls are skipped silently.
        If Err.Number > 0 Then
            lvResponse = MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If

        PrintLine(1, "Easting, Northing, Depth, Value, Name")

        lrCount = 0
        For lrLimit = 1 To aclsStandardSampledDataSet.NumberOfData
            PrintLine(1, aclsStandardSampledDataSet.Easting(lrLimit) & "," & aclsStandardSampledDataSet.Northing(lrLimit) & "," & _
                aclsStandardSampledDataSet.Depth(lrLimit) & "," & adThePointValues(lrLimit) & "," & asNameFieldValue)

        Next lrLimit

        FileClose(1)
    End Sub

    ''' <summary>
    ''' Writes the primary data set's points together with the current result's point values and
    ''' exceedance flags. The header's last column includes the decision goal description text.
    ''' </summary>
    Public Sub ExportDataScreen(ByRef ASvarFileName As String)
        Dim lrCount As Integer
        Dim lrLimit As Integer
        Dim lvResponse As Object

        On Error Resume Next
        FileOpen(1, ASvarFileName, OpenMode.Output)
        If Err.Number > 0 Then
            lvResponse = MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If

        PrintLine(1, "Easting, Northing, Depth, Value, Exceeds " & gclsRemedialDesign.DecisionGoalDescription)

        lrCount = 0
        ' Rows run from 1 to NumberOfData. PointValues and PointExceedsCriteria of the result
        ' keyed by CStr(glPictureContent) are indexed alongside the sample arrays.
        For lrLimit = 1 To gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData
            PrintLine(1, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting(lrLimit) & "," & gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing(lrLimit) & "," & _
                gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth(lrLimit) & "," & gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.PointValues(lrLimit) & "," & _
                gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.PointExceedsCriteria(lrLimit))

        Next lrLimit

        FileClose(1)
    End Sub

    ''' <summary>
    ''' Writes only the included sample points, each with the current result's value at the same
    ''' index.
    ''' </summary>
    Public Sub ExportCrossValidation(ByRef ASvarFileName As String)
        Dim lrCount As Integer
        Dim lrLimit As Integer
        Dim lvResponse As Object

        On Error Resume Next
        FileOpen(1, ASvarFileName, OpenMode.Output)
        If Err.Number > 0 Then
            lvResponse = MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If

        PrintLine(1, "Easting, Northing, Depth, Value")


        lrCount = 0
        ' The upper limit is UBound of the Easting array, not NumberOfData. Index 0 is never
        ' written.
        For lrLimit = 1 To UBound(gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting)
            If gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include(lrLimit) Then
                PrintLine(1, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting(lrLimit) & "," & gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing(lrLimit) & "," & _
                gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth(lrLimit) & "," & gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.PointValues(lrLimit))
            End If
        Next lrLimit

        FileClose(1)
    End Sub

    ''' <summary>
    ''' Writes one row per cost interval: the cleanup goal, the contaminated removal cost and the
    ''' overburden cost per unit.
    ''' </summary>
    Public Sub ExportSiteCost(ByRef ASvarFileName As String, ByRef aclsRemedialDesign As clsRemedialDesign)
        Dim lrCount As Integer
        Dim lrLimit As Integer


        Err.Clear()
        On Error Resume Next
        FileOpen(1, ASvarFileName, OpenMode.Output)
        If Err.Number > 0 Then
            MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If

        PrintLine(1, "Concentration Cleanup Goal, Contaminated Volume Removal Cost, Overburden Volume Removal Cost")

        With aclsRemedialDesign.CostingInformation
            ' Rows run from 1 to UBound(CostIntervals), so element 0 is not written. The other two
            ' arrays are read at the same indices.
            For lrLimit = 1 To UBound(.CostIntervals)
                PrintLine(1, .CostIntervals(lrLimit) & "," & .ContaminatedCost(lrLimit) & "," & .CostPerOverBurdenUnit(lrLimit))
            Next lrLimit
        End With
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Writes a text report of the variogram model for the current chemical. The report holds a
    ''' timestamp and the contaminant name, then the transform, nugget and up to two structures of
    ''' the cutoff selected by CutoffCounter. It ends with the model curves held in the globals
    ''' gdDistance and gdEstimate.
    ''' </summary>
    Public Sub ExportCorrelation(ByRef asFileNameWithCompletePath As String)
        Dim x, y, nstruc As Integer
        Dim i As Integer

        On Error Resume Next

        FileOpen(1, asFileNameWithCompletePath, OpenMode.Output)

        If Err.Number > 0 Then
            MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If

        PrintLine(1, Now) : PrintLine(1, gclsDataQueryTools.ContaminantNames(ChemicalID))
        With gcolVariographySets.Item(ChemicalID, ChemicalID, "")
            i = .CutoffCounter
            ' TransformType 2 writes the indicator cutoff, 0 writes "no transform" and 1 writes
            ' "normal score". Any other value writes no transform line.
            If .Item(i).TransformType = 2 Then PrintLine(1, "Ik Cutoff threshold = " & CStr(.Item(i).Cutoff))
            If .Item(i).TransformType = 0 Then PrintLine(1, "No Transform on Data")
            If .Item(i).TransformType = 1 Then PrintLine(1, "Normal Score Transform on Data")
            nstruc = 0
            PrintLine(1, "Nugget Effect                = " & CStr(.Item(i).Nugget))
            ' A structure whose StructureID is -999 is left out of the report. The Dip, Z
            ' Anisotropy and Axis Rotation lines appear only for three-dimensional work.
            If .Item(i).CorrelationFirst.StructureID <> -999 Then

                'structure 1
                PrintLine(1, "First Model")
                PrintLine(1, .Item(i).CorrelationFirst.StructureName)
                PrintLine(1, "Major Range      = " & CStr(.Item(i).CorrelationFirst.MajorRange))
                PrintLine(1, "Minor Range       = " & CStr(.Item(i).CorrelationFirst.MinorRange))
                PrintLine(1, "Major Direction = " & CStr(.Item(i).CorrelationFirst.HorizontalAngle))
                PrintLine(1, "Anisotropy          = " & CStr(.Item(i).CorrelationFirst.Anisotropy))
                If gbThreeDimensional Then
                    PrintLine(1, "Dip = " & CStr(.Item(i).CorrelationFirst.VerticalAngle))
                    PrintLine(1, "Z Anisotropy  = " & CStr(.Item(i).CorrelationFirst.ZAnisotropy))
                    PrintLine(1, "Axis Rotation= " & CStr(.Item(i).CorrelationFirst.RotationAboutMajorAxis))
                End If
                PrintLine(1, "Contribution      = " & CStr(.Item(i).CorrelationFirst.Contribution))

            End If
            If .Item(i).CorrelationSecond.StructureID <> -999 Then
                'structure 2
                PrintLine(1, "Second Model")
                PrintLine(1, .Item(i).CorrelationSecond.StructureName)
                PrintLine(1, "Major Range      = " & CStr(.Item(i).CorrelationSecond.MajorRange))
                PrintLine(1, "Minor Range       = " & CStr(.Item(i).CorrelationSecond.MinorRange))
                PrintLine(1, "Major Direction = " & CStr(.Item(i).CorrelationSecond.HorizontalAngle))
                PrintLine(1, "Anisotropy          = " & CStr(.Item(i).CorrelationSecond.Anisotropy))
                If gbThreeDimensional Then
                    PrintLine(1, "Dip = " & CStr(.Item(i).CorrelationSecond.VerticalAngle))
                    PrintLine(1, "Z Anisotropy  = " & CStr(.Item(i).CorrelationSecond.ZAnisotropy))
                    PrintLine(1, "Axis Rotation= " & CStr(.Item(i).CorrelationSecond.RotationAboutMajorAxis))
                End If
                PrintLine(1, "Contribution      = " & CStr(.Item(i).CorrelationSecond.Contribution))

            End If
            PrintLine(1, "Model Values")
            PrintLine(1, "Major Direction")
            For x = 1 To NumberOfModelLines
                If x = 2 Then PrintLine(1, "Minor Direction")
                PrintLine(1, "Distance, Value")
                For y = 1 To 21
                    PrintLine(1, gdDistance(y) & ",    " & gdEstimate(y, x))
                Next
                PrintLine(1)
            Next
            ' The file is closed inside the With block, after the last curve.
            FileClose(1)
        End With
    End Sub

    ''' <summary>
    ''' Dumps a four-dimensional rose array: first a line of its four upper bounds, then one value
    ''' per line. The grouping index changes fastest and X changes slowest. On an error, the
    ''' caller's error report is replaced by a local one and displayed.
    ''' </summary>
    Public Sub ExportRoseResults(ByRef asFileNameWithCompletePath As String, ByRef adRoseValues(,,,) As Double, ByRef aclsRoseParameters As clsRoseParameters, ByRef aclsSADAConstants As clsSADAConstants, ByRef aclsErrorReport As clsErrorReport)

        Dim lclsErrorReport As New clsErrorReport

        Dim liFileNumber As Integer
        Dim liNumX As Integer
        Dim liNumY As Integer
        Dim liNumZ As Integer
        Dim liNumberOfGroupings As Integer
        Dim liBiCounter As Integer
        Dim liXCounter As Integer
        Dim liYCounter As Integer
        Dim liZCounter As Integer

        On Error GoTo ErrorGoTo

        lclsErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "ExportRoseResults")

        liFileNumber = FreeFile()

        'the upper bounds are the highest subscripts of each dimension
        liNumX = adRoseValues.GetUpperBound(0)
        ' Example: bounds 1, 1, 0, 2 give (1+1)*(1+1)*(0+1)*(2+1) = 12 value lines after the
        ' header.
        liNumY = adRoseValues.GetUpperBound(1)
        liNumZ = adRoseValues.GetUpperBound(2)
        liNumberOfGroupings = adRoseValues.GetUpperBound(3)

        FileOpen(liFileNumber, asFileNameWithCompletePath, OpenMode.Output)

        If Err.Number > 0 Then
            lclsErrorReport.ErrorID = Err.Number
            lclsErrorReport.ErrorDescription = Err.Description
            GoTo ErrorGoTo
        End If

        ' Once the file is open, errors go to a handler that closes it before reporting.
        On Error GoTo ErrorHandlerToUseWhenOutputFileHasBeenOpened

        'first line of exported file will contain
        'the upper bounds of the X, Y, Z and grouping dimensions
        PrintLine(liFileNumber, liNumX & "," & liNumY & "," & liNumZ & "," & liNumberOfGroupings)

        For liXCounter = 0 To liNumX
            For liYCounter = 0 To liNumY
                For liZCounter = 0 To liNumZ
                    For liBiCounter = 0 To liNumberOfGroupings

                        PrintLine(liFileNumber, adRoseValues(liXCounter, liYCounter, liZCounter, liBiCounter))
                    Next liBiCounter
                Next liZCounter
            Next liYCounter
        Next liXCounter

        FileClose(liFileNumber)


        Exit Sub

' This label falls through to ErrorGoTo, so both error paths end by replacing and displaying the
' caller's report.
ErrorHandlerToUseWhenOutputFileHasBeenOpened:

        FileClose(liFileNumber)
ErrorGoTo:

        ' aclsErrorReport is ByRef, so the caller's variable now refers to the clone of the local
        ' report.
        aclsErrorReport = lclsErrorReport.Clone

        aclsErrorReport.DisplayErrorMessage()

    End Sub

    ''' <summary>
    ''' Writes raw and processed lag data for one cutoff. The first line holds DirectionIndex. Then,
    ''' per direction written, comes a line with the lag count and one six-field line per lag.
    ''' Errors are handled the same way as in ExportRoseResults.
    ''' </summary>
    Public Sub ExportVariographyLagResults(ByRef asFileNameWithCompletePath As String, ByRef aclsVariographyCutoff As clsVariographyCutoff, ByRef aclsSADAConstants As clsSADAConstants, ByRef aclsErrorReport As clsErrorReport)
        Dim i As Integer

        Dim lclsErrorReport As New clsErrorReport

        Dim liFileNumber As Integer


        On Error GoTo ErrorGoTo

        lclsErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "ExportVariographyLagResults")


        liFileNumber = FreeFile()

        FileOpen(liFileNumber, asFileNameWithCompletePath, OpenMode.Output)

        If Err.Number > 0 Then
            lclsErrorReport.ErrorID = Err.Number
            lclsErrorReport.ErrorDescription = Err.Description
            GoTo ErrorGoTo
        End If

        On Error GoTo ErrorHandlerToUseWhenOutputFileHasBeenOpened

        'First Line of the file will contain
        'a flag used on import to convert from zero based index to a one based index
        'derived from the direction of variography data exported
        With aclsVariographyCutoff
            PrintLine(liFileNumber, .DirectionIndex)
            ' DirectionIndex 0 writes only the major section, 1 writes only the minor section and
            ' 2 writes both, major first. Any other value leaves only the first line in the file.
            If .DirectionIndex = 0 Or .DirectionIndex = 2 Then
                PrintLine(liFileNumber, .Major.NumOfLags)

                For i = 1 To .Major.NumOfLags
                    PrintLine(liFileNumber, .Major.Lags(i) & "," & .Major.LagValues(i) & "," & .Major.NumberOfPairs(i) & "," & _
                        .Major.RawSumOfActualLagDistances(i) & "," & .Major.RawSemiVariogramValues(i) & "," & .Major.RawNumberOfPairs(i))
                Next i
            End If
            If .DirectionIndex = 1 Or .DirectionIndex = 2 Then
                PrintLine(liFileNumber, .Minor.NumOfLags)
                For i = 1 To .Minor.NumOfLags
                    PrintLine(liFileNumber, .Minor.Lags(i) & "," & .Minor.LagValues(i) & "," & .Minor.NumberOfPairs(i) & "," & _
                       .Minor.RawSumOfActualLagDistances(i) & "," & .Minor.RawSemiVariogramValues(i) & "," & .Minor.RawNumberOfPairs(i))
                Next
            End If

        End With

        FileClose(liFileNumber)

        Exit Sub
ErrorHandlerToUseWhenOutputFileHasBeenOpened:

        FileClose(liFileNumber)
ErrorGoTo:

        aclsErrorReport = lclsErrorReport.Clone

        aclsErrorReport.DisplayErrorMessage()

    End Sub

    ''' <summary>
    ''' Writes the block cost table. The header and each row are built under the same two
    ''' conditions, so their column counts match.
    ''' </summary>
    Public Sub ExportBlockCost(ByRef ASvarFileName As String, ByRef aclsRemedialDesign As clsRemedialDesign)
        Dim lrCount As Integer
        Dim lrLimit As Integer
        Dim lvAddedInformation As String

        On Error Resume Next
        FileOpen(1, ASvarFileName, OpenMode.Output)
        If Err.Number > 0 Then
            MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If

        Dim lvTitleLine As String
        lvTitleLine = "Cleanup Goal, Contaminated Volume Cost"

        ' Example: UncertaintyBandType 2 with overburden turned on gives five columns: goal,
        ' contaminated, might be clean, might not be clean and overburden.
        If ((aclsRemedialDesign.UncertaintyBandType = 1) Or (aclsRemedialDesign.UncertaintyBandType = 2)) Then
            lvTitleLine = lvTitleLine & ", Might Be Clean Cost, Might Not Be Clean Cost"
        End If
        If aclsRemedialDesign.CalculateOverBurden = True Then
            lvTitleLine = lvTitleLine & ", Overburden Cost"
        End If

        PrintLine(1, lvTitleLine)
        With aclsRemedialDesign.CostingInformation

            ' Rows run from index 1 to the upper bound, so element 0 of the cost arrays is not
            ' written.
            For lrLimit = 1 To .CostIntervals.GetUpperBound(0)
                lvAddedInformation = .CostIntervals(lrLimit) & "," & .ContaminatedCost(lrLimit)

                If ((aclsRemedialDesign.UncertaintyBandType = 1) Or (aclsRemedialDesign.UncertaintyBandType = 2)) Then
                    lvAddedInformation = lvAddedInformation & "," & .MightBeCleanCost(lrLimit) & "," & _
                        .MightBeContaminatedCost(lrLimit)
                End If

                If aclsRemedialDesign.CalculateOverBurden = True Then
                    lvAddedInformation = lvAddedInformation & "," & .OverburdenCost(lrLimit)
                End If


                PrintLine(1, lvAddedInformation)
            Next lrLimit
        End With

        FileClose(1)
    End Sub

    ''' <summary>
    ''' Writes value and cumulative frequency pairs from two arrays indexed alike, from 1 to
    ''' UBound(adCDFValue).
    ''' </summary>
    Public Sub ExportCDFValues(ByRef adCDFValue() As Double, ByRef adCDFFreq() As Double, ByRef asFilename As String)
        Dim lrCount As Integer
        Dim lrLimit As Integer
        Dim lvResponse As Object

        On Error Resume Next
        FileOpen(1, asFilename, OpenMode.Output)
        If Err.Number > 0 Then
            lvResponse = MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If

        PrintLine(1, "Value, CDF Freq")

        ' If adCDFFreq is shorter than adCDFValue, the out-of-range rows are skipped under Resume
        ' Next.
        For lrLimit = 1 To UBound(adCDFValue)
            PrintLine(1, adCDFValue(lrLimit) & "," & adCDFFreq(lrLimit))
        Next lrLimit

        FileClose(1)

    End Sub

    ''' <summary>
    ''' Writes every included block of every layer as its centre easting, centre northing, the
    ''' layer's VerticalInterpolationPoint and a value. It walks layers, then rows, then columns
    ''' with one running counter, so the result arrays are read in layer, row and column order.
    ''' </summary>
    Public Sub ExportEstimationsFullFormat(ByRef ASvarFileName As String)
        Dim lrCount As Integer
        Dim lrLimit As Integer
        Dim lrYCount As Integer
        Dim lrXCount As Integer
        Dim lsExportedValue As String
        Dim liCount As Integer

        Dim lclsSADAConstants As New clsSADAConstants

        On Error Resume Next
        FileOpen(1, ASvarFileName, OpenMode.Output)
        If Err.Number > 0 Then
            MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If

        PrintLine(1, "Easting, Northing, Depth, Value")

        liCount = 0
        With gcolGeospatialParameters.Item(CStr(ChemicalID))
            For lrLimit = 1 To .Layers.Count
                For lrYCount = 1 To .GridDefinition.NumberOfY
                    For lrXCount = 1 To .GridDefinition.NumberOfX
                        liCount = liCount + 1

                        ' Excluded blocks still advance liCount, which keeps the counter in step
                        ' with the flat arrays.
                        If gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludeBlock(liCount) Then
                            lsExportedValue = "UNEST"

                            ' A value of -1.0E+20 stays "UNEST". A grid map writes "NA", a
                            ' remedial map writes "Yes" for a nonzero value and "No" for zero, and
                            ' any other picture type writes the number.
                            If gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues(liCount) <> -1.0E+20 Then
                                If glPictureContent = clsPictureTypes.GridMap Then
                                    lsExportedValue = "NA"
                                ElseIf glPictureContent = clsPictureTypes.RemedialMap Then
                                    If gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues(liCount) <> 0 Then
                                        lsExportedValue = "Yes"
                                    Else
                                        lsExportedValue = "No"
                                    End If
                                Else
                                    lsExportedValue = gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues(liCount)
                                End If
                            End If
                            ' Block centres: for Xbegin 100, XSize 10 and column 3, the easting is
                            ' 100 + 5 + 2*10 = 125. Northing is computed the same way from Ybegin,
                            ' YSize and the row.
                            PrintLine(1, _
                                    .GridDefinition.Xbegin + .GridDefinition.XSize / 2 + (lrXCount - 1) * .GridDefinition.XSize & "," & _
                                    .GridDefinition.Ybegin + .GridDefinition.YSize / 2 + (lrYCount - 1) * .GridDefinition.YSize & "," & _
                                    .Layers.Item(CStr(lrLimit)).VerticalInterpolationPoint & "," & lsExportedValue)
                        End If
                    Next lrXCount
                Next lrYCount
            Next lrLimit

        End With

        FileClose(1)
        lclsSADAConstants = Nothing

    End Sub

    ''' <summary>
    ''' Writes one layer in the grid format that the ASCII converter reads. The header has three
    ''' fields for X (begin, count, size), the same for Y, a layer count of 1, and the current
    ''' layer's Z range. For pictures other than grid maps, a missing-value line and one value per
    ''' block follow.
    ''' </summary>
    Public Sub ExportCurrentLayerEstimationsToASCIIConverterFormat(ByRef asFileNameWithFullPath As String, ByRef aclsGridDefinition As clsGridDefinition, _
        ByRef acolLayers As colLayer, ByRef aclsSADAConstants As clsSADAConstants, ByRef alPictureContent As Integer, ByRef adEstimatedValues() As Double, _
        ByRef abIncludeBlock() As Boolean)

        Dim liEndIndex As Integer
        Dim liXCounter As Integer
        Dim liYCounter As Integer

        Dim liTheFileNumber As Integer

        On Error Resume Next

        ' Switches to the program's directory before opening, unlike
        ' ExportEstimationsStandardFormat.
        GotoApplicationDirectory()

        liTheFileNumber = FreeFile()
        FileOpen(liTheFileNumber, asFileNameWithFullPath, OpenMode.Output)
        If Err.Number > 0 Then
            MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If

        PrintLine(liTheFileNumber, aclsGridDefinition.Xbegin & "," & aclsGridDefinition.NumberOfX & "," & aclsGridDefinition.XSize)
        PrintLine(liTheFileNumber, aclsGridDefinition.Ybegin & "," & aclsGridDefinition.NumberOfY & "," & aclsGridDefinition.YSize)
        PrintLine(liTheFileNumber, 1)
        PrintLine(liTheFileNumber, acolLayers.CurrentLayer.ZMinimum & "," & acolLayers.CurrentLayer.ZMaximum)

        Select Case alPictureContent
            ' For a grid map, nothing is written after the four header lines.
            Case clsPictureTypes.GridMap


            Case Else

                'This next print statement establishes the null value
                'used in the calculated grid file. A null value is how
                'one can represent missing data (locations in the grid
                'where no value has been calculated or observed. This
                'Is the identifier the surfer routine looks for as it
                'examines the estimated grid file to determine where surfer
                'should contour and where surfer should leave blank.
                PrintLine(liTheFileNumber, aclsSADAConstants.MissingCalculatedValue)

                For liYCounter = 1 To aclsGridDefinition.NumberOfY
                    For liXCounter = 1 To aclsGridDefinition.NumberOfX
                        ' The flat index is looked up per block from the current layer's ZOrder,
                        ' the row and the column. Rows form the outer loop, so the file runs row
                        ' by row from the first Y row.
                        liEndIndex = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(acolLayers.CurrentLayer.ZOrder, _
                            liYCounter, liXCounter)

                        ' Blocks that are not included get the missing-value marker, so the file
                        ' holds exactly NumberOfX*NumberOfY values after the marker line.
                        If abIncludeBlock(liEndIndex) Then
                            PrintLine(liTheFileNumber, adEstimatedValues(liEndIndex))
                        Else
                            PrintLine(liTheFileNumber, aclsSADAConstants.MissingCalculatedValue)
                        End If

                    Next liXCounter
                Next liYCounter
        End Select

        FileClose(liTheFileNumber)

    End Sub

    ''' <summary>
    ''' Writes all layers in the same grid format as the single-layer writer. After the X and Y
    ''' lines come the layer count and one Z range line per layer, read by string key. The flat
    ''' value arrays are then written in their stored order, with no reordering.
    ''' </summary>
    Public Sub ExportEstimationsStandardFormat(ByRef asFileNameWithFullPath As String, ByRef aclsGridDefinition As clsGridDefinition, _
        ByRef acolLayers As colLayer, ByRef aclsSADAConstants As clsSADAConstants, ByRef alPictureContent As Integer, ByRef adEstimatedValues() As Double, _
        ByRef abIncludeBlock() As Boolean)

        Dim liTheFileNumber As Integer
        Dim liCount As Integer
        Dim liEndIndex As Integer
        Dim liYCounter As Integer
        Dim liXCounter As Integer

        On Error Resume Next

        liTheFileNumber = FreeFile()
        FileOpen(liTheFileNumber, asFileNameWithFullPath, OpenMode.Output)
        If Err.Number > 0 Then
            MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If

        PrintLine(liTheFileNumber, aclsGridDefinition.Xbegin & "," & aclsGridDefinition.NumberOfX & "," & aclsGridDefinition.XSize)
        PrintLine(liTheFileNumber, aclsGridDefinition.Ybegin & "," & aclsGridDefinition.NumberOfY & "," & aclsGridDefinition.YSize)
        PrintLine(liTheFileNumber, acolLayers.NumberOfLayers)
        For liCount = 1 To acolLayers.NumberOfLayers
            PrintLine(liTheFileNumber, acolLayers.Item(CStr(liCount)).ZMinimum & "," & acolLayers.Item(CStr(liCount)).ZMaximum)
        Next liCount

        Select Case alPictureContent
            Case clsPictureTypes.GridMap
            Case Else
                'This next print statement establishes the null value
                'used in the calculated grid file. A null value is how
                'one can represent missing data (locations in the grid
                'where no value has been calculated or observed. This
                'Is the identifier the surfer routine looks for as it
                'examines the estimated grid file to determine where surfer
                'should contour and where surfer should leave blank.
                PrintLine(liTheFileNumber, aclsSADAConstants.MissingCalculatedValue)
                ' Example: 4 columns, 3 rows and 2 layers give 24 value lines after the
                ' missing-value line. Excluded blocks get the missing-value marker in place of
                ' their value.
                For liCount = 1 To aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY * acolLayers.NumberOfLayers
                    If abIncludeBlock(liCount) Then
                        PrintLine(liTheFileNumber, adEstimatedValues(liCount))
                    Else
                        PrintLine(liTheFileNumber, aclsSADAConstants.MissingCalculatedValue)
                    End If

                Next liCount
        End Select

        FileClose(liTheFileNumber)

    End Sub

    ''' <summary>
    ''' Writes the vertical profile of each core. Core i writes rows j = 1 to the result count of
    ''' core 1, with X, Y, depth and result read at (i, j).
    ''' </summary>
    Public Sub ExportVerticalProfile(ByRef asFileName As String, ByRef aclsCoreHoleInformation As clsCoreHoleInformation)
        Dim liFileNumber As Integer
        Dim liNumberofResultsPerCore As Integer
        Dim i As Integer
        Dim j As Integer
        Dim liNumCores As Integer

        ' The file number is taken before the error handler is set up, so only errors from
        ' FileOpen onward are caught by Resume Next.
        liFileNumber = FreeFile()
        On Error Resume Next
        FileOpen(liFileNumber, asFileName, OpenMode.Output)
        If Err.Number > 0 Then
            MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If

        liNumCores = aclsCoreHoleInformation.NumberOfCores
        liNumberofResultsPerCore = aclsCoreHoleInformation.NumberOfResultsPerCore(1)
        ' currently will only support Core location label always the first core
        With aclsCoreHoleInformation
            PrintLine(liFileNumber, "Easting, Northing, Depth, Value")
            For i = 1 To liNumCores
                For j = 1 To liNumberofResultsPerCore
                    PrintLine(liFileNumber, .CoreholeX(i, j) & "," & .CoreholeY(i, j) & "," & .VerticalDepths(i, j) & "," & .VerticalResults(i, j))
                Next j
            Next i
        End With

        FileClose(liFileNumber)
    End Sub

    ''' <summary>
    ''' Writes every grid block's centre coordinates and modelled elevation, with no include filter.
    ''' The blocks are walked row by row with one running counter into ModelResults.
    ''' </summary>
    Public Sub ExportElevation(ByRef ASvarFileName As String, ByRef aclsElevationData As clsSimpleSpatialModelResult)
        Dim lrLimitY As Integer
        Dim lrLimitX As Integer
        Dim lrCount As Integer
        Dim lsPrintedValue As String
        Dim lclsModelStorageBasicParameters As clsModelStorageBasicParameters

        On Error Resume Next
        FileOpen(1, ASvarFileName, OpenMode.Output)
        If Err.Number > 0 Then
            MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If

        PrintLine(1, "Easting, Northing, Modeled Elevation")

        lrCount = 0
        With aclsElevationData
            lclsModelStorageBasicParameters = .BasicParameters
            For lrLimitY = 1 To lclsModelStorageBasicParameters.GridDefinition.NumberOfY
                For lrLimitX = 1 To lclsModelStorageBasicParameters.GridDefinition.NumberOfX
                    lrCount = lrCount + 1

                    lsPrintedValue = "UNEST"

                    ' A stored value of -1.0E+20 is written as "UNEST".
                    If .ModelResults(lrCount) <> -1.0E+20 Then
                        lsPrintedValue = .ModelResults(lrCount)
                    End If
                    PrintLine(1, _
                                lclsModelStorageBasicParameters.GridDefinition.Xbegin + lclsModelStorageBasicParameters.GridDefinition.XSize / 2 + (lrLimitX - 1) * lclsModelStorageBasicParameters.GridDefinition.XSize & "," & _
                                lclsModelStorageBasicParameters.GridDefinition.Ybegin + lclsModelStorageBasicParameters.GridDefinition.YSize / 2 + (lrLimitY - 1) * lclsModelStorageBasicParameters.GridDefinition.YSize & "," & _
                                lsPrintedValue)

                Next lrLimitX
            Next lrLimitY
        End With
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Writes a two-row table of the current chemical's grid. Each row holds begin, size and count
    ''' for east and for north, in the same order as the header. The leading label puts "East:" or
    ''' "North:" in the first column.
    ''' </summary>
    Public Sub ExportGrid(ByRef ASvarFileName As String)
        Dim x As Integer

        On Error Resume Next
        FileOpen(1, ASvarFileName, OpenMode.Output)
        If Err.Number > 0 Then
            MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If
        PrintLine(1, "Block Specifications")
        PrintLine(1, "Direction, Begin, Size, Number")
        PrintLine(1, "East: ," & gcolGeospatialParameters.Item(CStr(ChemicalID)).GridDefinition.Xbegin & "," & gcolGeospatialParameters.Item(CStr(ChemicalID)).GridDefinition.XSize & "," & gcolGeospatialParameters.Item(CStr(ChemicalID)).GridDefinition.NumberOfX)
        PrintLine(1, "North: ," & gcolGeospatialParameters.Item(CStr(ChemicalID)).GridDefinition.Ybegin & "," & gcolGeospatialParameters.Item(CStr(ChemicalID)).GridDefinition.YSize & "," & gcolGeospatialParameters.Item(CStr(ChemicalID)).GridDefinition.NumberOfY)
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Writes the current layer of the result keyed by glPictureContent as an .idw grid. It writes
    ''' a quoted version line, then cell sizes, start corner, end corner, cell counts with a Z count
    ''' of 1 and the total block count. One value per line and a trailing 0 line follow. Any error
    ''' shows a message and closes file number 1.
    ''' </summary>
    Public Sub ExportGridto2DIDW(ByRef asFilename As String)
        Dim Count As Integer
        Dim i, j, k As Integer
        Dim Xnum, Ynum, Layer As Integer
        Dim Xbeg, Ybeg, Zbeg As Double
        Dim Xsize, Ysize, Zsize As Double
        Dim Xend, Yend, Zend As Double
        Dim vtaryTemp As String
        Dim liStartIndex As Integer
        Dim lclsGeospatialParameters As clsGeospatialParameters

        On Error GoTo GridExportErrorHandler

        'We really should know the name of the selection route anyway,
        'since the user has to navigate through the exiting file
        'system in order to send the .sdt ultimately to the Evs
        'module
        asFilename = asFilename & ".idw"

        ' asFilename is ByRef, so the caller's name also gains the ".idw" extension.
        FileOpen(1, asFilename, OpenMode.Output)
        If Err.Number > 0 Then
            MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If

        'This will build the file size to print

        'This code will give the grid definition in
        'a layer by layer basis

        lclsGeospatialParameters = gcolGeospatialParameters.Item(CStr(ChemicalID))
        With lclsGeospatialParameters
            Ynum = .GridDefinition.NumberOfY
            Xnum = .GridDefinition.NumberOfX
            Xbeg = .GridDefinition.Xbegin
            Ybeg = .GridDefinition.Ybegin
            Zbeg = .Layers.CurrentLayer.ZMinimum
            Xend = .GridDefinition.XEnd
            Yend = .GridDefinition.YEnd
            Zend = .Layers.CurrentLayer.ZMaximum
            Xsize = .GridDefinition.XSize
            Ysize = .GridDefinition.YSize
            Zsize = .Layers.CurrentLayer.ZThickness
        End With
        lclsGeospatialParameters = Nothing

        'This will cue the Evs reader subroutine

        PrintLine(1, """Version"",""1"",""2""")
        'This header will need to be read by the evs script
        'in order to generate a vgstudio grid

        PrintLine(1, Xsize & "," & Ysize & "," & Zsize)

        PrintLine(1, Xbeg & "," & Ybeg & "," & Zbeg)

        PrintLine(1, Xend & "," & Yend & "," & Zend)

        ' Only one layer is exported, so the Z count is written as 1. For example, 10 by 8 cells
        ' give a count of 80.
        PrintLine(1, Xnum & "," & Ynum & "," & "1")

        Count = Xnum * Ynum * 1

        PrintLine(1, CStr(Count))

        'Locate the first block of the current layer
        'in the gridded estimates, which are stored
        'layer by layer, row by row

        For Layer = 1 To gcolGeospatialParameters.Item(CStr(ChemicalID)).Layers.Count
            ' The search stops at the first cell of the layer whose index equals the current
            ' layer's ZOrder, giving (Layer-1)*Xnum*Ynum + 1. For example, ZOrder 3 in a 10 by 8
            ' grid gives 161.
            For i = 1 To Ynum
                For j = 1 To Xnum
                    If Layer = gcolGeospatialParameters.Item(CStr(ChemicalID)).Layers.CurrentLayer.ZOrder Then
                        liStartIndex = (Layer - 1) * Xnum * Ynum + (i - 1) * Xnum + j
                        GoTo StartIndexFound
                    End If
                Next
            Next
        Next
StartIndexFound:

        ' Writes Count consecutive values from the start index. In the example above, these are
        ' indices 161 to 240, the whole current layer in stored order.
        For k = liStartIndex To liStartIndex + Count - 1
            'Print to file all gridded estimates
            PrintLine(1, CStr(gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues(k)))
        Next
        PrintLine(1, CStr(0))
        'Kludge required by Evs to read gridded data as
        'a simulation

        FileClose(1)


        Exit Sub
GridExportErrorHandler:
        MsgBox("An error occured while creating the .idw file.  Error " & Err.Description)
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Writes the histogram held in the globals Histo and Freq, one bin per line, for bins 1 to
    ''' NumberofIncrements.
    ''' </summary>
    Public Sub ExportHistogram(ByRef ASvarFileName As String)

        Dim lrCount As Integer
        Dim lrLimit As Integer
        Dim lvResponse As Object

        On Error Resume Next
        FileOpen(1, ASvarFileName, OpenMode.Output)

        If Err.Number > 0 Then
            lvResponse = MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If

        PrintLine(1, "Bin Val, Frequency in Bin")

        For lrLimit = 1 To NumberofIncrements
            PrintLine(1, Histo(lrLimit) & "," & Freq(lrLimit))
        Next lrLimit

        FileClose(1)


    End Sub

    ''' <summary>
    ''' Writes the proposed sample locations from 1 to UBound(NewSampleEasting). The northing and
    ''' depth arrays are read at the same indices, and index 0 is not written.
    ''' </summary>
    Public Sub ExportNewSampleLocations(ByRef ASvarFileName As String)
        Dim lrCount As Integer
        Dim lrLimit As Integer
        Dim lvResponse As Object

        On Error Resume Next
        FileOpen(1, ASvarFileName, OpenMode.Output)
        If Err.Number > 0 Then
            lvResponse = MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If

        PrintLine(1, "Easting, Northing, Depth")


        For lrLimit = 1 To UBound(gclsNewSampleDesignParameters.NewSampleEasting)

            PrintLine(1, gclsNewSampleDesignParameters.NewSampleEasting(lrLimit) & "," & gclsNewSampleDesignParameters.NewSampleNorthing(lrLimit) & _
                "," & gclsNewSampleDesignParameters.NewSampleDepth(lrLimit))
        Next lrLimit

        FileClose(1)
    End Sub

    ''' <summary>
    ''' Writes lag, lag value and pair count for each direction whose Parameterized flag is set,
    ''' major first. Both directions go under the one header with no separator. For example, 12
    ''' major lags and 10 minor lags give 22 rows.
    ''' </summary>
    Public Sub ExportVariography(ByRef asFilename As String, ByRef aclsVariographyCutoff As clsVariographyCutoff)

        Dim lrCount As Integer
        Dim lclsVariogramStorage As clsVariographyCutoff = aclsVariographyCutoff

        On Error Resume Next
        FileOpen(1, asFilename, OpenMode.Output)
        If Err.Number > 0 Then
            MsgBox("An error (" & Err.Description & ") occured while opening your output file.  Terminating export.")
            Exit Sub
        End If

        PrintLine(1, "Lag, LagValue, Number of Pairs")

        If lclsVariogramStorage.Major.Parameterized Then
            For lrCount = 1 To lclsVariogramStorage.Major.NumOfLags
                PrintLine(1, lclsVariogramStorage.Major.Lags(lrCount) & "," & lclsVariogramStorage.Major.LagValues(lrCount) & "," & lclsVariogramStorage.Major.NumberOfPairs(lrCount))
            Next lrCount
        End If

        If lclsVariogramStorage.Minor.Parameterized Then
            For lrCount = 1 To lclsVariogramStorage.Minor.NumOfLags
                PrintLine(1, lclsVariogramStorage.Minor.Lags(lrCount) & "," & lclsVariogramStorage.Minor.LagValues(lrCount) & "," & lclsVariogramStorage.Minor.NumberOfPairs(lrCount))
            Next lrCount
        End If

        FileClose(1)

        lclsVariogramStorage = Nothing

    End Sub

    Public Sub TextLeftJustifiedInABox(ByRef lvarCellMargin As Double, ByRef lvarTableString As String, ByRef LeftLine As Double, ByRef RightLine As Double, ByRef TopLine As Double, ByRef BottomLine As Double)

    End Sub

    Public Sub TextCenteredInABox(ByRef lvarCellMargin As Double, ByRef lvarTableString As String, ByRef LeftLine As Double, ByRef RightLine As Double, ByRef TopLine As Double, ByRef BottomLine As Double)

    End Sub

End Module
