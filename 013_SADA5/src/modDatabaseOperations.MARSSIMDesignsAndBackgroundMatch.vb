Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.IO
Imports DAO

Partial Module modDatabaseOperations
    ''' <summary>
    ''' Drops and recreates the design table named asTableName, then writes one row per design in
    ''' collection order. Hot spot data is not stored here. Column names must match those read by
    ''' ReadLockedMARSSIMDesignNamesTable.
    ''' </summary>
    Public Sub ConstructMARSSIMDesignNamesTable(ByRef aWorkingBase As DAO.Database, ByRef acolMARSSIMSampleDesigns As colMARSSIMSampleDesigns, ByRef abOk As Boolean, ByRef asTableName As String)
        '**********ConstructMARSSIMDesignNamesTable
        '******************************************************************************
        Dim aSampleDesign As clsMARSSIMSampleDesign
        Dim aTableDef As DAO.TableDef
        Dim aField As DAO.Field
        Dim aRecordset As DAO.Recordset

        abOk = False
        ' An error from deleting a table that does not exist yet is skipped, so it does not stop
        ' the rebuild; any later error jumps to ErrorHandler with abOk still False.
        On Error Resume Next

        'Remove any existing information table
        aWorkingBase.TableDefs.Delete(asTableName)
        On Error GoTo ErrorHandler

        'Create new table with fields
        aTableDef = aWorkingBase.CreateTableDef(asTableName)

        'Name
        aField = aTableDef.CreateField("Name", DAO.DataTypeEnum.dbText)
        ' Text columns allow zero-length strings, so designs with an empty name, layer design
        ' name, polygon level name, units or instrument value can still be saved.
        aField.AllowZeroLength = True
        aTableDef.Fields.Append(aField)
        'Alpha
        aField = aTableDef.CreateField("Alpha", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)
        'Area Factor
        aField = aTableDef.CreateField("Area Factor", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)
        'beta
        aField = aTableDef.CreateField("Beta", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)
        'chemical
        aField = aTableDef.CreateField("ChemicalId", DAO.DataTypeEnum.dbLong)
        ' Created as ChemicalId but written and read as ChemicalID; DAO field names are not
        ' case-sensitive, so both refer to this column.
        aTableDef.Fields.Append(aField)
        'class
        aField = aTableDef.CreateField("Class", DAO.DataTypeEnum.dbLong)
        aTableDef.Fields.Append(aField)
        'DCGL
        aField = aTableDef.CreateField("DCGL", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)
        'DCGLemc
        aField = aTableDef.CreateField("DCGLemc", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)
        'Grid Type
        aField = aTableDef.CreateField("Grid Type", DAO.DataTypeEnum.dbLong)
        aTableDef.Fields.Append(aField)
        'Instrument_Sensitivity_Passed
        aField = aTableDef.CreateField("Instrument Sensitivity Passed", DAO.DataTypeEnum.dbLong)
        aTableDef.Fields.Append(aField)
        'LBGR
        aField = aTableDef.CreateField("LBGR", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)
        'locked
        aField = aTableDef.CreateField("Locked", DAO.DataTypeEnum.dbLong)
        aTableDef.Fields.Append(aField)
        'MDC
        aField = aTableDef.CreateField("MDC", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)
        'MARSSIM layer design name
        aField = aTableDef.CreateField("LayerDesignName", DAO.DataTypeEnum.dbText)
        aField.AllowZeroLength = True
        aTableDef.Fields.Append(aField)

        'MARSSIM polygon level design name
        aField = aTableDef.CreateField("Polygon Level Name", DAO.DataTypeEnum.dbText)
        aField.AllowZeroLength = True
        aTableDef.Fields.Append(aField)

        'RemindUserMARSSIMDesignWasLocked
        aField = aTableDef.CreateField("Remind User Design Locked", DAO.DataTypeEnum.dbLong)
        aTableDef.Fields.Append(aField)

        'RESRAD Grid Area
        aField = aTableDef.CreateField("RESRAD Grid Area", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)

        'RevisedDCGLemc
        aField = aTableDef.CreateField("Revised DCGLemc", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)

        'Sigma
        aField = aTableDef.CreateField("Sigma", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)
        'StatisticalTest
        aField = aTableDef.CreateField("Stat Test", DAO.DataTypeEnum.dbLong)
        aTableDef.Fields.Append(aField)
        '# of samples
        aField = aTableDef.CreateField("Number Of Samples", DAO.DataTypeEnum.dbLong)
        aTableDef.Fields.Append(aField)

        'Easting Min
        aField = aTableDef.CreateField("Boundary Easting Minimum", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)
        'Easting max
        aField = aTableDef.CreateField("Boundary Easting Maximum", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)
        'Northing Min
        aField = aTableDef.CreateField("Boundary Northing Minimum", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)
        'Northing max
        aField = aTableDef.CreateField("Boundary Northing Maximum", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)
        'Vertical Min
        aField = aTableDef.CreateField("Boundary Vertical Minimum", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)
        'Vertical max
        aField = aTableDef.CreateField("Boundary Vertical Maximum", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)

        'Units
        aField = aTableDef.CreateField("Units", DAO.DataTypeEnum.dbText)
        aField.AllowZeroLength = True
        aTableDef.Fields.Append(aField)
        'Instrument type
        aField = aTableDef.CreateField("Instrument Type", DAO.DataTypeEnum.dbText)
        aField.AllowZeroLength = True
        aTableDef.Fields.Append(aField)

        'Instrument RAD
        aField = aTableDef.CreateField("Instrument Rad", DAO.DataTypeEnum.dbText)
        aField.AllowZeroLength = True
        aTableDef.Fields.Append(aField)

        'Grid area
        aField = aTableDef.CreateField("Grid Area", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)

        'Grid area used
        aField = aTableDef.CreateField("Grid Area Used", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)

        'Suvey area
        aField = aTableDef.CreateField("Survey Area", DAO.DataTypeEnum.dbDouble)
        aTableDef.Fields.Append(aField)

        'original # samples
        aField = aTableDef.CreateField("Original Number Of Samples", DAO.DataTypeEnum.dbLong)
        aTableDef.Fields.Append(aField)

        'alternative # samples
        aField = aTableDef.CreateField("Alternative Number Of Samples", DAO.DataTypeEnum.dbLong)
        aTableDef.Fields.Append(aField)

        'Save this information table definition
        aWorkingBase.TableDefs.Append(aTableDef)
        aRecordset = aWorkingBase.OpenRecordset(asTableName)


        'Populate information table
        For Each aSampleDesign In acolMARSSIMSampleDesigns
            aRecordset.AddNew()
            'Name
            aRecordset.Fields("Name").Value = aSampleDesign.Name
            'Alpha
            aRecordset.Fields("Alpha").Value = aSampleDesign.alpha
            'Area factor
            aRecordset.Fields("Area Factor").Value = aSampleDesign.AreaFactor
            'beta
            aRecordset.Fields("Beta").Value = aSampleDesign.beta
            'chemical
            aRecordset.Fields("ChemicalID").Value = aSampleDesign.ChemicalID
            'class
            aRecordset.Fields("Class").Value = aSampleDesign.Classification
            'DCGL
            aRecordset.Fields("DCGL").Value = aSampleDesign.DCGL
            'DCGLemc
            aRecordset.Fields("DCGLemc").Value = aSampleDesign.DCGLemc
            'Grid Type
            aRecordset.Fields("Grid Type").Value = aSampleDesign.GridType
            'Instrument sensitivity passed
            aRecordset.Fields("Instrument Sensitivity Passed").Value = aSampleDesign.InstrumentSensitivityPassed
            'LBGR
            aRecordset.Fields("LBGR").Value = aSampleDesign.LBGR
            'Locked
            aRecordset.Fields("Locked").Value = aSampleDesign.MARSSIMDesignWasLocked
            'MDC
            aRecordset.Fields("MDC").Value = aSampleDesign.MDC
            'Layer Design Name
            aRecordset.Fields("LayerDesignName").Value = aSampleDesign.LayerDesignName
            'polygon level Name
            aRecordset.Fields("Polygon Level Name").Value = aSampleDesign.PolygonLevelName
            'Remind user
            aRecordset.Fields("Remind User Design Locked").Value = aSampleDesign.RemindUserMARSSIMDesignWasLocked
            'RESRAD Grid Area
            aRecordset.Fields("RESRAD Grid Area").Value = aSampleDesign.RESRADGridArea
            'RevisedDCGLemc
            aRecordset.Fields("Revised DCGLemc").Value = aSampleDesign.RevisedDCGLemc
            'SIGMA
            aRecordset.Fields("Sigma").Value = aSampleDesign.Sigma
            'Stat Test
            aRecordset.Fields("Stat Test").Value = aSampleDesign.StatisticalTest
            '# samples
            aRecordset.Fields("Number Of Samples").Value = aSampleDesign.NumberOfSamples

            'Easting Min
            aRecordset.Fields("Boundary Easting Minimum").Value = aSampleDesign.SiteBoundaries.EastingMinimum
            'Easting max
            aRecordset.Fields("Boundary Easting Maximum").Value = aSampleDesign.SiteBoundaries.EastingMaximum
            'Northing Min
            aRecordset.Fields("Boundary Northing Minimum").Value = aSampleDesign.SiteBoundaries.NorthingMinimum
            'Northing max
            aRecordset.Fields("Boundary Northing Maximum").Value = aSampleDesign.SiteBoundaries.NorthingMaximum
            'Vertical min
            aRecordset.Fields("Boundary Vertical Minimum").Value = aSampleDesign.SiteBoundaries.VerticalMinimum
            'Vertical max
            aRecordset.Fields("Boundary Vertical Maximum").Value = aSampleDesign.SiteBoundaries.VerticalMaximum
            'Units
            aRecordset.Fields("Units").Value = aSampleDesign.Units

            'Instrument type
            aRecordset.Fields("Instrument Type").Value = aSampleDesign.InstrumentType

            'Instrument rad
            aRecordset.Fields("Instrument Rad").Value = aSampleDesign.InstrumentRad

            'Grid area
            aRecordset.Fields("Grid Area").Value = aSampleDesign.GridArea

            'Grid area used
            aRecordset.Fields("Grid Area Used").Value = aSampleDesign.GridAreaUsed

            'survey area
            aRecordset.Fields("Survey Area").Value = aSampleDesign.SurveyArea

            'alternative # samples
            aRecordset.Fields("Alternative Number Of Samples").Value = aSampleDesign.AlternativeNumberOfSamples

            'original # samples
            aRecordset.Fields("Original Number Of Samples").Value = aSampleDesign.OriginalNumberOfSamples


            'Skip Hot spots. They are written in their own table
            aRecordset.Update()
        Next aSampleDesign

        aRecordset.Close()
        abOk = True
        Exit Sub
ErrorHandler:

    End Sub
    ''' <summary>
    ''' Replaces the caller's design collection with the designs stored in asTableName, ordered by
    ''' Name. Each design is linked to its polygon level and layer design from the collections
    ''' passed in, so those must already be filled.
    ''' </summary>
    Public Sub ReadLockedMARSSIMDesignNamesTable(ByRef aWorkingBase As DAO.Database, ByRef acolPolygonLevels As colPolygonLevels, ByRef acolLayerDesigns As colLayerDesigns, ByRef acolMARSSIMSampleDesigns As colMARSSIMSampleDesigns, ByRef abOk As Boolean, ByRef asTableName As String)
        '**********ReadLockedMARSSIMDesignNamesTable
        'There is a hot spot information table associated with the lock table so we must check for it and read if it is found
        'but it is NOT at this time included as part of the lock names table (as it is not maintained in the MARSSIM design name table.  it is maintaned in its own table)
        '******************************************************************************
        Dim ioTempMARSSIMSampleDesign As clsMARSSIMSampleDesign 'need to use a pointer becauyse has it has been decleared as
        'public class mar erely declaring as clsMARSSIMSampleDesign will
        'also declare it so that each new record needs to be declares as a new datatype
        'Declaring a pointer object such as this one will make it unnescessaru to do so
        Dim alCounter As Integer
        Dim sSQL As String
        Dim aRecordSet As DAO.Recordset

        Dim lRecordCount As Integer

        Dim sTemp As String

        ' abOk stays False unless the end of the routine is reached.
        abOk = False
        ' Every error from here on is skipped. A failing field read leaves that property as the
        ' new design object set it, and the row is still added to the collection.
        On Error Resume Next

        'create a new collection
        acolMARSSIMSampleDesigns = New colMARSSIMSampleDesigns

        'create SQL statement
        sSQL = "Select * from [" & asTableName & "] Order by Name"

        'create record set
        aRecordSet = aWorkingBase.OpenRecordset(sSQL)

        'Open table and cycle through and Read in records
        If Err.Number > 0 Then
            ' A missing or unreadable table ends the read here with abOk still False, and the
            ' caller left holding the new empty collection.
            Exit Sub
        End If

        ' The helper's name says it leaves the pointer on the first record; the MoveFirst below
        ' sets that again so the loop always starts at the first row.
        lRecordCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(aRecordSet)

        ' An empty table skips the loop, and the locked-design pass below then runs over an empty
        ' collection.
        If lRecordCount > 0 Then
            aRecordSet.MoveFirst()

            While Not aRecordSet.EOF
                'create new design by reading information from database
                ioTempMARSSIMSampleDesign = New clsMARSSIMSampleDesign
                'Name
                ioTempMARSSIMSampleDesign.Name = aRecordSet.Fields("Name").Value
                'Alpha
                ioTempMARSSIMSampleDesign.alpha = aRecordSet.Fields("Alpha").Value
                'Area factor
                ioTempMARSSIMSampleDesign.AreaFactor = aRecordSet.Fields("Area Factor").Value
                'Beta
                ioTempMARSSIMSampleDesign.beta = aRecordSet.Fields("Beta").Value
                'chemicalID
                ioTempMARSSIMSampleDesign.ChemicalID = aRecordSet.Fields("ChemicalID").Value
                'Class
                ioTempMARSSIMSampleDesign.Classification = aRecordSet.Fields("Class").Value
                'DCGL
                ioTempMARSSIMSampleDesign.DCGL = aRecordSet.Fields("DCGL").Value
                'DCGLemc
                ioTempMARSSIMSampleDesign.DCGLemc = aRecordSet.Fields("DCGLemc").Value

                'Grid Type
                ioTempMARSSIMSampleDesign.GridType = aRecordSet.Fields("Grid Type").Value

                'Instrument sensitivity passed
                ioTempMARSSIMSampleDesign.InstrumentSensitivityPassed = aRecordSet.Fields("Instrument Sensitivity Passed").Value

                'LBGR
                ioTempMARSSIMSampleDesign.LBGR = aRecordSet.Fields("LBGR").Value
                'Locked
                ioTempMARSSIMSampleDesign.MARSSIMDesignWasLocked = aRecordSet.Fields("Locked").Value
                'MDC
                ioTempMARSSIMSampleDesign.MDC = aRecordSet.Fields("MDC").Value

                'Layer Design Name
                sTemp = aRecordSet.Fields("LayerDesignName").Value


                'polygon level name
                ioTempMARSSIMSampleDesign.PolygonLevelName = aRecordSet.Fields("Polygon Level Name").Value

                'Remind user design locked
                ioTempMARSSIMSampleDesign.RemindUserMARSSIMDesignWasLocked = aRecordSet.Fields("Remind User Design Locked").Value

                'RESRAD Grid Area
                ioTempMARSSIMSampleDesign.RESRADGridArea = aRecordSet.Fields("RESRAD Grid Area").Value

                'RevisedDCGLemc
                ioTempMARSSIMSampleDesign.RevisedDCGLemc = aRecordSet.Fields("Revised DCGLemc").Value

                'Sigma
                ioTempMARSSIMSampleDesign.Sigma = aRecordSet.Fields("Sigma").Value
                'Stat Test
                ioTempMARSSIMSampleDesign.StatisticalTest = aRecordSet.Fields("Stat Test").Value

                '# samples
                ioTempMARSSIMSampleDesign.NumberOfSamples = aRecordSet.Fields("Number Of Samples").Value

                'Easting Min
                ioTempMARSSIMSampleDesign.SiteBoundaries.EastingMinimum = aRecordSet.Fields("Boundary Easting Minimum").Value

                'Easting max
                ioTempMARSSIMSampleDesign.SiteBoundaries.EastingMaximum = aRecordSet.Fields("Boundary Easting Maximum").Value

                'Northing Min
                ioTempMARSSIMSampleDesign.SiteBoundaries.NorthingMinimum = aRecordSet.Fields("Boundary Northing Minimum").Value
                'Northing max
                ioTempMARSSIMSampleDesign.SiteBoundaries.NorthingMaximum = aRecordSet.Fields("Boundary Northing Maximum").Value

                'Vertical min
                ioTempMARSSIMSampleDesign.SiteBoundaries.VerticalMinimum = aRecordSet.Fields("Boundary Vertical Minimum").Value
                'Vertical max
                ioTempMARSSIMSampleDesign.SiteBoundaries.VerticalMaximum = aRecordSet.Fields("Boundary Vertical Maximum").Value
                'Units
                ioTempMARSSIMSampleDesign.Units = aRecordSet.Fields("Units").Value

                'Instrument type
                ioTempMARSSIMSampleDesign.InstrumentType = aRecordSet.Fields("Instrument Type").Value

                'Instrument RAD
                ioTempMARSSIMSampleDesign.InstrumentRad = aRecordSet.Fields("Instrument Rad").Value

                'Grid area
                ioTempMARSSIMSampleDesign.GridArea = aRecordSet.Fields("Grid Area").Value

                'Grid area USED 
                ioTempMARSSIMSampleDesign.GridAreaUsed = aRecordSet.Fields("Grid Area Used").Value

                'Survey area 
                ioTempMARSSIMSampleDesign.SurveyArea = aRecordSet.Fields("Survey Area").Value

                'alterantive
                ioTempMARSSIMSampleDesign.AlternativeNumberOfSamples = aRecordSet.Fields("Alternative Number Of Samples").Value

                'original # samples
                ioTempMARSSIMSampleDesign.OriginalNumberOfSamples = aRecordSet.Fields("Original Number Of Samples").Value

                'SADA file is set in the layer design read
                ioTempMARSSIMSampleDesign.SADAFile = aWorkingBase


                'set the actual polygon level desing object for table locations
                If ioTempMARSSIMSampleDesign.PolygonLevelName <> "" Then
                    ' The polygon level is linked only when a name was stored; an empty name
                    ' leaves PolygonLevel unset on the new design.
                    ioTempMARSSIMSampleDesign.PolygonLevel = acolPolygonLevels.Item(ioTempMARSSIMSampleDesign.PolygonLevelName)
                End If


                'set the actual layer design object for table locations
                ioTempMARSSIMSampleDesign.LayerDesign = acolLayerDesigns.Item(sTemp)

                'save this
                acolMARSSIMSampleDesigns.Add(ioTempMARSSIMSampleDesign)

                'move next
                aRecordSet.MoveNext()
            End While
        Else

        End If

        'now for each locked design we must read its parameter information
        For Each ioTempMARSSIMSampleDesign In acolMARSSIMSampleDesigns
            ' Locked designs load their parameters in a second pass, only after every row has been
            ' read and linked to its layer design and polygon level.
            If ioTempMARSSIMSampleDesign.MARSSIMDesignWasLocked = True Then
                ioTempMARSSIMSampleDesign.ReadSampleDesign()
            End If
        Next ioTempMARSSIMSampleDesign
        aRecordSet.Close()
        abOk = True
        Exit Sub
ErrorHandler:
    End Sub
    ''' <summary>
    ''' Rewrites the Background Matches table with one row per contaminant, pooled excluded, taken
    ''' from 1-based arrays; slot 0 of each array is not written, and a count of zero leaves the
    ''' table empty.
    ''' </summary>
    Public Sub ConstructBackGroundMatchTable(ByRef aWorkingBase As DAO.Database, ByRef alNumberOfContaminantsNotIncludingPooled As Integer, ByRef asContaminantNames() As String, ByRef alBackGroundMatches() As Integer, ByRef abOk As Boolean)


        '**********ConstructBackGroundMatchTable
        '******************************************************************************

        Dim alCounter As Integer
        Dim aTableDef As DAO.TableDef
        Dim aField As DAO.Field
        Dim bIndexExists As Boolean
        Dim aIndex As DAO.Index

        Dim aRecordset As DAO.Recordset

        abOk = False
        ' As above, errors are skipped while the table definition is started, so deleting a
        ' Background Matches table that is not there yet does not stop the rebuild.
        On Error Resume Next

        'Remove  existing   summary
        aWorkingBase.TableDefs.Delete("Background Matches")
        aTableDef = aWorkingBase.CreateTableDef("Background Matches")

        'Build Name field
        aField = aTableDef.CreateField("Name", DAO.DataTypeEnum.dbText)
        aField.AllowZeroLength = True
        aTableDef.Fields.Append(aField)

        'Build background match field
        aField = aTableDef.CreateField("Background Match", DAO.DataTypeEnum.dbLong)
        aField.AllowZeroLength = True
        aTableDef.Fields.Append(aField)
        On Error GoTo ErrorHandler

        'Now build index to aid in search
        aField = aTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        aTableDef.Fields.Append(aField)
        aIndex = aTableDef.CreateIndex("TableIndexer")
        aIndex.Primary = True
        aIndex.Unique = True
        ' The index takes its own field object created with the name only; it refers to the
        ' TableIndexer column appended above and adds no second column.
        aField = aTableDef.CreateField("TableIndexer")
        aIndex.Fields.Append(aField)
        aTableDef.Indexes.Append(aIndex)

        aWorkingBase.TableDefs.Append(aTableDef)
        aRecordset = aWorkingBase.OpenRecordset("Background Matches", DAO.RecordsetTypeEnum.dbOpenDynaset)


        For alCounter = 1 To alNumberOfContaminantsNotIncludingPooled
            aRecordset.AddNew()

            aRecordset.Fields("Name").Value = asContaminantNames(alCounter)
            aRecordset.Fields("Background Match").Value = alBackGroundMatches(alCounter)

            ' TableIndexer holds the 1-based position and is the unique primary key that
            ' ReadBackgroundMatchTable seeks on, so the positions must stay in step with the
            ' contaminant arrays.
            aRecordset.Fields("TableIndexer").Value = alCounter

            aRecordset.Update()
        Next alCounter

        aRecordset.Close()
        abOk = True
        Exit Sub

ErrorHandler:

    End Sub
    ''' <summary>
    ''' Fills alBackGroundMatches from the Background Matches table. Unlike the other routines here
    ''' it has no On Error statement, so any DAO error reaches the caller with abOk still False.
    ''' </summary>
    Public Sub ReadBackgroundMatchTable(ByRef aWorkingBase As DAO.Database, ByRef alNumberOfContaminantsNotIncludingPooled As Integer, ByRef alBackGroundMatches() As Integer, ByRef abOk As Boolean)


        '**********ReadBackgroundMatchTable
        '******************************************************************************

        Dim alCounter As Integer
        Dim aRecordset As Recordset

        abOk = False

        ' ReDim without Preserve discards the caller's values; the array gets one slot more than
        ' the count, and slot 0 is never filled.
        ReDim alBackGroundMatches(alNumberOfContaminantsNotIncludingPooled)
        aRecordset = aWorkingBase.OpenRecordset("Background Matches")
        ' Index and Seek work only on a table-type recordset, which is what OpenRecordset returns
        ' for a local table when no type is passed, so no recordset type should be given on the
        ' line above.
        aRecordset.Index = "TableIndexer"

        For alCounter = 1 To alNumberOfContaminantsNotIncludingPooled
            ' Seek finds the row whose TableIndexer equals the counter, so the table must hold
            ' keys 1 to the count passed in, as ConstructBackGroundMatchTable writes them; the
            ' count must not exceed the rows stored.
            aRecordset.Seek("=", alCounter)

            alBackGroundMatches(alCounter) = aRecordset.Fields("Background Match").Value
        Next alCounter

        aRecordset.Close()
        abOk = True
        Exit Sub

    End Sub

End Module
