Option Strict Off
Option Explicit On
Imports DAO
Partial Module modDatabaseOperations

    
    '************************************************************************
    Sub UpdateCollectionOfAxisFormatsVersion5(ByRef adbSADAFile As DAO.Database, _
                                                ByRef acolAxisFormats As colAxisFormats)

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
        ' On Error Resume Next stays in force for the rest of this Sub, not only for the Delete. A
        ' missing table is therefore not an error, and any later failing Append, field write or
        ' Update is passed over without stopping the save.
        adbSADAFile.TableDefs.Delete("Axis Formats")
        Err.Clear()
        lTableIndexer = 0


        '       Create the table
        lTableDef = adbSADAFile.CreateTableDef("Axis Formats")

        'build the tabledef.
        'assign the first field
        lField = lTableDef.CreateField("Description", DAO.DataTypeEnum.dbText)
        lField.AllowZeroLength = True
        lTableDef.Fields.Append(lField)


        'Create a field for each analysis
        For Each lsAxisFormats In acolAxisFormats
            ' The table is stored sideways, with one text column per collection key and one row
            ' per property. A key equal to "Description" or "TableIndexer" would clash with those
            ' columns. Because errors are resumed, that clash would not stop the save.
            lField = lTableDef.CreateField(lsAxisFormats.Key, DAO.DataTypeEnum.dbText)
            lField.AllowZeroLength = True
            lTableDef.Fields.Append(lField)

        Next

        'add the table indexer
        lField = lTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append(lField)
        'create an index for the table
        lIndex = lTableDef.CreateIndex("TableIndexer")
        lIndex.Primary = True
        lIndex.Unique = True
        ' The index refers to its column by name. This field object only names "TableIndexer" for
        ' the index and is never appended to the table's Fields.
        lField = lTableDef.CreateField("TableIndexer")
        lIndex.Fields.Append(lField)
        lTableDef.Indexes.Append(lIndex)

        ' The table is appended only after all its fields and its index are defined. Fields or
        ' indexes added later would not be part of this definition.
        adbSADAFile.TableDefs.Append(lTableDef)

        '       Open the table
        lrecLocal = adbSADAFile.OpenRecordset("Axis Formats")
        ' Setting Index needs a table-type recordset, which OpenRecordset gives by default for a
        ' local table in the same file.
        lrecLocal.Index = "TableIndexer"

        'insert data from the collection
        'PictureID
        lTableIndexer = lTableIndexer + 1
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "PictureID"
            For Each lsAxisFormats In acolAxisFormats
                ' Row 1 stores each column's own key, so readers can match columns back to
                ' collection keys. Column order follows the collection's enumeration order.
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
                ' Every value goes into a dbText column. Numbers such as font sizes, rotation
                ' angles and styles are stored as text, and readers must convert them back.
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
                ' EcologyBased is read once per DoseTypeEnum member. Benchmark and area of concern
                ' values go to separate rows, 16 and 17.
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
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.LegendNumberFormat.HumanHealthBased
            Next lsAxisFormats
            .Update()
        End With

        'Loop through the custom analyses
        For lResultCounter = 1 To 50
            'Value5 Do the values for the Custom analyses
            lTableIndexer = lTableIndexer + 1
            With lrecLocal
                .AddNew()
                .Fields("TableIndexer").Value = lTableIndexer
                .Fields("Description").Value = "Legend Number Format Custom Based (" & lResultCounter & ")"
                For Each lsAxisFormats In acolAxisFormats
                    ' Only indices up to each format's NumberOfCustomBasedValues are written.
                    ' Higher ones are never assigned after AddNew, so they are left empty in that
                    ' column. Values past index 50 are not saved at all, because the outer loop
                    ' stops at 50.
                    If lResultCounter <= lsAxisFormats.LegendNumberFormat.NumberOfCustomBasedValues Then
                        ' The legend number format is indexed by the string form of the counter,
                        ' for example "7" for custom value 7, not by an integer position.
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
                .Fields(lsAxisFormats.Key).Value = lsAxisFormats.LegendNumberFormat.AnalysisDependent
            Next lsAxisFormats
            .Update()
        End With

        'Legend Axis Font Style
        lTableIndexer = lTableIndexer + 1
        ' These three rows repeat the Description text and values of rows 12 to 14, so a lookup by
        ' Description alone matches two rows. Only TableIndexer tells them apart.
        With lrecLocal
            .AddNew()
            .Fields("TableIndexer").Value = lTableIndexer
            .Fields("Description").Value = "Legend Axis Font Style"
            For Each lsAxisFormats In acolAxisFormats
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


        ' Closing the recordset ends the last pending write and releases the table before the
        ' caller uses the database again.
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


        ' The ByRef argument is replaced with a new collection, so anything the caller passed in
        ' is dropped.
        acolAxisFormats = New colAxisFormats
        lsAxisFormats = New clsAxisFormats
        lsPictureTypes = SKC.PictureTypes


        '       Add to collection of axis formats one object for each picture type
        acolAxisFormats.Add(lsAxisFormats, CStr(1))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(2))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(3))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(5))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(6))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(7))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(8))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(9))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(10))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(12))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(13))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(14))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(17))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(18))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(19))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(20))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(23))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(24))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(27))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(28))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(25))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(26))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(29))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(30))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(31))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(32))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(33))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(11))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(34))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(36))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(37))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(38))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(39))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(40))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(41))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(42))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(43))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(44))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(16))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(46))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(47))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(48))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(15))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(49))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(45))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(50))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(51))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(52))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(53))

        lsAxisFormats = New clsAxisFormats
        ' Key "4" is added near the end. A lookup by key still works, but enumeration reaches it
        ' after "53".
        acolAxisFormats.Add(lsAxisFormats, CStr(4))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(54))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(55))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(56))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(57))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(58))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(59))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(60))

        lsAxisFormats = New clsAxisFormats
        acolAxisFormats.Add(lsAxisFormats, CStr(61))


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
            ' Each result gets a fresh default format keyed by its Name. With an empty results
            ' collection, only the 58 picture type entries exist.
            lsAxisFormats = New clsAxisFormats
            vbcolAxisFormatsKey = lsResult.Name
            acolAxisFormats.Add(lsAxisFormats, vbcolAxisFormatsKey)
        Next lsResult

        SKC = Nothing


    End Sub

End Module
