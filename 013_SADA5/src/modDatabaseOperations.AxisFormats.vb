' Saves and rebuilds the per-picture axis formatting settings of a SADA file through DAO.
' UpdateCollectionOfAxisFormatsVersion5 rewrites the "Axis Formats" table in transposed form. Each
' row is one formatting property, named in Description and numbered by TableIndexer. Each further
' column holds that property for one format object and is named by that object's Key.
' ConstructCollectionOfAxisFormats builds a fresh collection with a default format for every
' picture type plus one for each result, for files that are being converted. Both routines switch
' on On Error Resume Next partway through, so failures after that point are passed over rather
' than raised.
Option Strict Off
Option Explicit On
Imports DAO
Partial Module modDatabaseOperations

    
    '************************************************************************
    Sub UpdateCollectionOfAxisFormatsVersion5(ByRef adbSADAFile As DAO.Database, _
                                                ByRef acolAxisFormats As colAxisFormats)

        ' The table is dropped, recreated and filled with 72 rows in a fixed order: PictureID,
        ' five X-axis settings, five Y-axis settings, three legend font settings, four fixed
        ' legend number formats, 50 custom-based slots, the analysis-dependent format, and then
        ' the three legend font settings again. Every column except TableIndexer is dbText, so
        ' numbers and font styles are stored as text. Row numbers identify each property, so
        ' inserting or removing a row shifts the TableIndexer of every later row.
        Dim lResultCounter As Integer
        Dim lTableDef As DAO.TableDef
        Dim lField As DAO.Field
        Dim lIndex As DAO.Index
        Dim lTableIndexer As Integer
        Dim lrecLocal As Recordset
        Dim SKC As New clsSADAConstants
        Dim lsAxisFormats As clsAxisFormats

        '       Delete the table if it exists
        On Error Resume Next
        ' On Error Resume Next lets the delete pass when the table does not exist yet. It stays in
        ' force for the rest of the routine, so any later failing step is skipped instead of
        ' stopping the save.
        adbSADAFile.TableDefs.Delete("Axis Formats")
        ' Clears the error left by a delete with nothing to remove, so that error does not linger
        ' in Err for later code.
        Err.Clear()
        ' The counter starts at 0 and is raised by one before each row is written, so the first
        ' row gets TableIndexer 1.
        lTableIndexer = 0


        '       Create the table
        lTableDef = adbSADAFile.CreateTableDef("Axis Formats")

        'build the tabledef.
        'assign the first field
        lField = lTableDef.CreateField("Description", DAO.DataTypeEnum.dbText)
        ' Zero-length strings are allowed so that empty text can be saved instead of being
        ' rejected by DAO.
        lField.AllowZeroLength = True
        lTableDef.Fields.Append(lField)


        'Create a field for each analysis
        For Each lsAxisFormats In acolAxisFormats
            ' Adds one text column per format object, named by its Key. Keys must be distinct for
            ' each Append to succeed.
            lField = lTableDef.CreateField(lsAxisFormats.Key, DAO.DataTypeEnum.dbText)
            lField.AllowZeroLength = True
            lTableDef.Fields.Append(lField)

        Next

        'add the table indexer
        lField = lTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        ' This long-integer column holds the row number. It is appended after all format columns.
        lTableDef.Fields.Append(lField)
        'create an index for the table
        lIndex = lTableDef.CreateIndex("TableIndexer")
        ' Primary and unique mean each row number may appear only once. The counter, which rises
        ' by one for every row of a newly created table, keeps that rule.
        lIndex.Primary = True
        lIndex.Unique = True
        ' This field names the existing TableIndexer column for the index. It does not add a
        ' second column.
        lField = lTableDef.CreateField("TableIndexer")
        lIndex.Fields.Append(lField)
        lTableDef.Indexes.Append(lIndex)

        ' The table exists in the database only after this append. Opening the recordset before it
        ' would fail.
        adbSADAFile.TableDefs.Append(lTableDef)

        '       Open the table
        lrecLocal = adbSADAFile.OpenRecordset("Axis Formats")
        ' Rows are added through the TableIndexer index. Setting Index requires a table-type
        ' recordset, which OpenRecordset returns for a local table by default.
        lrecLocal.Index = "TableIndexer"

        'insert data from the collection
        'PictureID
        lTableIndexer = lTableIndexer + 1
        ' Row 1 stores each format's own Key under its own column, so columns can be matched to
        ' formats by value as well as by name.
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "PictureID"
            For Each lsAxisFormats In acolAxisFormats
                ' Columns are looked up by the same Key used to create them, so the collection
                ' must not change between building the table and these writes.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.Key
            Next lsAxisFormats
            .Update()
        End With


        'X Axis Font Style
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "X Axis Font Style"
            For Each lsAxisFormats In acolAxisFormats
                ' Row 2 holds the X-axis font style.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.XAxisFont.Style
            Next lsAxisFormats
            .Update()
        End With

        'X axis font name
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "X Axis Font Name"
            For Each lsAxisFormats In acolAxisFormats
                ' Only the family name is stored. Style, name and size go to rows 2, 3 and 4,
                ' which together describe the X-axis font.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.XAxisFont.FontFamily.Name
            Next lsAxisFormats
            .Update()
        End With

        'X Axis Font Size
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "X Axis Font Size"
            For Each lsAxisFormats In acolAxisFormats
                ' Row 4 holds the font size, stored as text.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.XAxisFont.Size
            Next lsAxisFormats
            .Update()
        End With

        'X Axis Number Format
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "X Axis Number Format"
            For Each lsAxisFormats In acolAxisFormats
                ' Row 5 holds the X-axis number format.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.XAxisNumberFormat
            Next lsAxisFormats
            .Update()
        End With

        'X Axis Label Rotation
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "X Axis Label Rotation Angle"
            For Each lsAxisFormats In acolAxisFormats
                ' Row 6 holds the X-axis label rotation angle.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.XAxisLabelRotation
            Next lsAxisFormats
            .Update()
        End With

        'Y Axis Font Style
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Y Axis Font Style"
            For Each lsAxisFormats In acolAxisFormats
                ' Rows 7 to 11 repeat the X-axis layout for the Y axis in the same order, so row
                ' n+5 holds the Y counterpart of row n. For example, row 9 is the Y font size and
                ' matches row 4.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.YAxisFont.Style
            Next lsAxisFormats
            .Update()
        End With

        'Y axis font name
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Y Axis Font Name"
            For Each lsAxisFormats In acolAxisFormats
                ' Row 8 holds the Y-axis font family name.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.YAxisFont.FontFamily.Name
            Next lsAxisFormats
            .Update()
        End With

        'Y Axis Font Size
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Y Axis Font Size"
            For Each lsAxisFormats In acolAxisFormats
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.YAxisFont.Size
            Next lsAxisFormats
            .Update()
        End With

        'Y Axis Number Format
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Y Axis Number Format"
            For Each lsAxisFormats In acolAxisFormats
                ' Row 10 holds the Y-axis number format, and row 11 below holds the rotation
                ' angle.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.YAxisNumberFormat
            Next lsAxisFormats
            .Update()
        End With

        'Y Axis Label Rotation
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Y Axis Label Rotation Angle"
            For Each lsAxisFormats In acolAxisFormats
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.YAxisLabelRotation
            Next lsAxisFormats
            .Update()
        End With

        'Legend Axis Font Style
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Legend Axis Font Style"
            For Each lsAxisFormats In acolAxisFormats
                ' Rows 12 to 14 hold the legend font style, name and size.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.LegendAxisFont.Style
            Next lsAxisFormats
            .Update()
        End With

        'Legend axis font name
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Legend Axis Font Name"
            For Each lsAxisFormats In acolAxisFormats
                ' Row 13 holds the legend font family name.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.LegendAxisFont.FontFamily.Name
            Next lsAxisFormats
            .Update()
        End With

        'Legend Axis Font Size
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Legend Axis Font Size"
            For Each lsAxisFormats In acolAxisFormats
                ' Row 14 holds the legend font size.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.LegendAxisFont.Size
            Next lsAxisFormats
            .Update()
        End With


        '------------------------------------------------------------------------------
        ' Add the values from the legend number format object.  Because VB in infinite
        ' wisdom doesn't provide an array object that can be saved, we have to handle
        ' each of these values individually.
        '------------------------------------------------------------------------------

        'Value1
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Legend Number Format ConcentrationBased"
            For Each lsAxisFormats In acolAxisFormats
                ' The four fixed legend number formats fill rows 15 to 18, starting here with the
                ' concentration-based format.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.LegendNumberFormat.ConcentrationBased
            Next lsAxisFormats
            .Update()
        End With

        'Value2
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Legend Number Format Ecology Benchmark Basis"
            For Each lsAxisFormats In acolAxisFormats
                ' EcologyBased is indexed by dose type. BenchmarkDose is written to row 16 and
                ' AreaOfConcern to row 17.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.LegendNumberFormat.EcologyBased(DoseTypeEnum.BenchmarkDose)
            Next lsAxisFormats
            .Update()
        End With

        'Value3
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Legend Number Format Ecology Dose Basis"
            For Each lsAxisFormats In acolAxisFormats
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.LegendNumberFormat.EcologyBased(DoseTypeEnum.AreaOfConcern)
            Next lsAxisFormats
            .Update()
        End With

        'Value4
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Legend Number Format Human Health Based"
            For Each lsAxisFormats In acolAxisFormats
                ' Row 18 holds the human-health-based format.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.LegendNumberFormat.HumanHealthBased
            Next lsAxisFormats
            .Update()
        End With

        'Loop through the custom analyses
        For lResultCounter = 1 To 50
            'Value5 Do the values for the Custom analyses
            lTableIndexer = lTableIndexer + 1
            ' This block always writes 50 rows, 19 to 68, whatever each format's number of custom
            ' values, so every row after the block keeps a fixed position.
            With lrecLocal
                .AddNew()
                .Fields("TableIndexer").Value = lTableIndexer
                .Fields("Description").Value = "Legend Number Format Custom Based (" & lResultCounter & ")"
                For Each lsAxisFormats In acolAxisFormats
                    ' Only the slots up to this format's own count are filled. For example, a
                    ' format with 3 custom values fills its cells in rows 19 to 21 and leaves rows
                    ' 22 to 68 unset in its column.
                    If lResultCounter <= lsAxisFormats.LegendNumberFormat.NumberOfCustomBasedValues Then
                        ' LegendNumberFormat is indexed by the slot number converted to a string.
                        .Fields(lsAxisFormats.Key).Value = lsAxisFormats.LegendNumberFormat(CStr(lResultCounter))
                    End If
                Next lsAxisFormats
                .Update()
            End With
        Next lResultCounter

        'Value6
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Legend Number Format Analysis Dependent"
            For Each lsAxisFormats In acolAxisFormats
                ' Row 69 holds the analysis-dependent format.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.LegendNumberFormat.AnalysisDependent
            Next lsAxisFormats
            .Update()
        End With

        'Legend Axis Font Style
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Legend Axis Font Style"
            For Each lsAxisFormats In acolAxisFormats
                ' Rows 70 to 72 repeat rows 12 to 14 with the same Description text and values, so
                ' only TableIndexer tells the two sets apart.
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.LegendAxisFont.Style
            Next lsAxisFormats
            .Update()
        End With

        'Legend axis font name
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Legend Axis Font Name"
            For Each lsAxisFormats In acolAxisFormats
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.LegendAxisFont.FontFamily.Name
            Next lsAxisFormats
            .Update()
        End With

        'Legend Axis Font Size
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Legend Axis Font Size"
            For Each lsAxisFormats In acolAxisFormats
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.LegendAxisFont.Size
            Next lsAxisFormats
            .Update()
        End With


        ' Closes the recordset after the last Update. The table and its 72 rows remain in the
        ' database.
        lrecLocal.Close()
        lrecLocal = Nothing
        SKC = Nothing

    End Sub

    Sub ReadCollectionOfAxisFormatsVersion4(ByRef adbSADAFile As DAO.Database, ByRef acolAxisFormats As colAxisFormats, ByRef alNumberOfCustomAnalyses As Integer, ByRef acolResults As colResults)

    End Sub

    Sub ReadCollectionOfTitlesVersion4X(ByRef adbSADAFile As DAO.Database, ByRef acolTitles As colTitles, ByRef alNumberOfCustomAnalyses As Integer, ByRef abImportedDataExists As Boolean, ByRef acolResults As colResults)

    End Sub


    '************************************************************************
    Sub ConstructCollectionOfAxisFormats(ByRef acolAxisFormats As colAxisFormats, ByRef alNumberOfCustomAnalyses As Integer, ByRef acolResults As colResults)
        '   -----------------------------------------------------------------------------
        '   Construct collection of axis formats for sada files have to be converted to
        '   new SADA file version
        '   -----------------------------------------------------------------------------
        '   ConstructCollectionOfAxisFormats was adapted from
        '   modDatabaseOperations.ReadCollectionOfAxisFormats
        '   * Construct AxisFormat collection file for D-function (New CR in v4.0)
        '   * Changed Variable names (Naming convention)
        '   E.g., alNumberOfCustomAnalyses instead of lNumberOfCustomAnalyses
        '   -----------------------------------------------------------------------------

        Dim lsAxisFormats As clsAxisFormats
        Dim lsResult As clsResult
        Dim SKC As New clsSADAConstants
        Dim lsPictureTypes As clsPictureTypes
        Dim vbcolAxisFormatsKey As String


        ' The parameter is ByRef, so the caller's variable ends up pointing to this new
        ' collection. The collection passed in is replaced, not added to.
        acolAxisFormats = New colAxisFormats
        ' A new object is created before each Add so that every key gets its own settings. Reusing
        ' one instance would make every key share one set of formats.
        lsAxisFormats = New clsAxisFormats
        lsPictureTypes = SKC.PictureTypes


        '       Add to collection of axis formats one object for each picture type
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.DataPlot))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.HistogramPlot))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.CoreHoleScanPlot))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.OrdinaryCorrelationPlot))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.HistogramOfModelResults))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.GridMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.EstimationMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.ProbabilityMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.RemedialMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.CostBenefitPlot))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.NewSampleMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.VarianceMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.ContouredRiskMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.PointRiskMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.ScreenByAnalysis))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.ScreenByConcentration))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.BayesianBasedProbabilityMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.BayesianBasedVarianceMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.NRCAlphaMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.NRCBetaMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.NRCOrdinaryKrigingProbabilityMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.NRCOrdinaryKrigingVarianceMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.NRCPseudoSampleMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.NRCPriorMuMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.NRCPriorSigmaMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.PointDoseMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.DoseMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.EmptyPlotMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.RoseVariographyDiagram))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.CrossValidationMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.LISAMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.BetaDistributionPlot))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.SoftAreaOfConcernMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.SoftCostBenefitMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.PlotResultsGallery))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.MARSSIMDataComboPlot))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.CDFPictureForData))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.CDFPictureForModeledValues))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.ElevationMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.GeostatisticalSimulationMap))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.AnalyteAndCoAnalytePlot))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.UserDefinedModelPlot))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.StoredModelPlot))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.MapMath))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.AverageOfSimulations))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.ProbabilityFromSimulations))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.VarianceFromSimulations))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.SmoothedDataPlot))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.MultipleVerticalProfilePlot))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.SumOfFractions))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.RatioMap))

        lsAxisFormats = New clsAxisFormats
        ' Seven entries keyed by the EmptyPictureTypeSlot constants T to Z are added like the
        ' others, giving 58 picture-type entries before any result is added.
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.EmptyPictureTypeSlotT))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.EmptyPictureTypeSlotU))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.EmptyPictureTypeSlotV))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.EmptyPictureTypeSlotW))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.EmptyPictureTypeSlotX))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.EmptyPictureTypeSlotY))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(clsPictureTypes.EmptyPictureTypeSlotZ))


        '-----------------------------------
        'Custom Analyses Collection of Forms
        '-----------------------------------
        'PROGRAMMERS NOTE:
        'If any new picture types are added then the second parameter in the vbcolAxisForms.Add
        'function below would need to be updated accordingly (probably max number of
        'PictureTypes). Otherwise, there would be an overlap of keys.
        '------------------------------------------------------------------------------------------

        On Error Resume Next
        lsPictureTypes = Nothing

        '       Add to the collection of axis formats for each result managed by the data quality
        '       objective manager, axis formats ACCUMULATES from the legacy software
        For Each lsResult In acolResults
            ' Each result also gets its own new object with default settings.
            lsAxisFormats = New clsAxisFormats
            ' The result name is the key. A name equal to another result's name, or to one of the
            ' numeric picture-type keys, collides with an existing key.
            vbcolAxisFormatsKey = lsResult.Name
            ' With On Error Resume Next active, an Add that raises an error, for example on a key
            ' already present, is skipped, and that result gets no entry.
            acolAxisFormats.Add(lsAxisFormats, vbcolAxisFormatsKey)
        Next lsResult

        SKC = Nothing


    End Sub

End Module
