' Writes a fixed set of application settings into the "Miscellaneous" table of an open DAO
' database, with one row per setting keyed by the numeric TableIndexer index. Each setting is
' found with an index Seek, and its Value field is set from a parameter or from a property of one
' of the passed settings objects. Each row is then written back at once with Update. Keys 1
' through 6 are edited in place, while keys 7 through 39 are created with their Description and
' key when the Seek finds nothing, so saving also fills in rows that an older table lacks. One
' recordset is opened, shared by every step in key order, and closed at the end.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports stdole
Imports Microsoft.VisualBasic.Compatibility
Partial Module modDatabaseOperations
    
    
    ''' <summary>
    ''' Every argument is only read here. The order of the parameters does not follow the order of
    ''' the keys: alVerticalOrientation goes to key 25 and adBenchingAngle to key 10, for example,
    ''' so any code that reads the table back must rely on the keys used here and not on the
    ''' argument list. Integers, booleans, a double and strings all go into the same Value column.
    ''' </summary>
    Public Sub SaveMiscellaneous(ByRef adbSADAFile As DAO.Database, ByRef alNumberOfContaminants As Integer, ByRef alVerticalOrientation As Integer, ByRef alPaperStyle As Integer, ByRef alNumberofNewSamples As Integer, ByRef abSimulatedSampling As Boolean, ByRef abInitialSampleDesigns As Boolean, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef abCalculateRemedialOverburden As Boolean, ByRef abUsePercentileKrigingEverywhere As Boolean, ByRef adBenchingAngle As Double, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsCoreholeInformation As clsCoreHoleInformation, ByRef acolLayerDesigns As colLayerDesigns, ByRef aclsSADAConstants As clsSADAConstants)
        ' This one recordset carries the current-row position from step to step. Each Seek moves
        ' it, and each Edit or AddNew that follows applies to the row where that Seek left it.
        Dim lrstRecordSet As DAO.Recordset


        ' Opening a local table by name gives a table-type recordset, which the Index property and
        ' Seek require; a dynaset or snapshot would reject both.
        lrstRecordSet = adbSADAFile.OpenRecordset("Miscellaneous")

        ' Seek searches only the index named here, so the table must have an index called
        ' TableIndexer over its key column. Every Seek below looks for an exact match ("=") on a
        ' single integer key.
        lrstRecordSet.Index = "TableIndexer"

        ' Key 1 is always overwritten with 0, whatever the caller's state. Keys 1 to 6 are edited
        ' without checking NoMatch, so those rows must already exist. After an unmatched Seek the
        ' current record is undefined, and Edit raises a DAO error that ends the save with the
        ' later keys unwritten.
        lrstRecordSet.Seek("=", 1)
        lrstRecordSet.Edit()
        lrstRecordSet.Fields("Value").Value = 0
        ' dbUpdateRegular writes the row immediately, and False means a change made by someone
        ' else in the meantime is not forced over. No transaction wraps these calls, so each row
        ' is committed as its Update runs, and a later failure leaves the earlier rows already
        ' saved.
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 2)
        lrstRecordSet.Edit()
        ' Keys 2 to 4 take the integer arguments directly, with no range checks, so whatever the
        ' caller holds is stored.
        lrstRecordSet.Fields("Value").Value = alNumberOfContaminants
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 3)
        lrstRecordSet.Edit()
        lrstRecordSet.Fields("Value").Value = alPaperStyle
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 4)
        lrstRecordSet.Edit()
        lrstRecordSet.Fields("Value").Value = alNumberofNewSamples
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 5)
        lrstRecordSet.Edit()
        ' A Boolean now goes into the same Value column as the integers above. How it is stored
        ' depends on the declared type of that field.
        lrstRecordSet.Fields("Value").Value = abSimulatedSampling
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 6)
        lrstRecordSet.Edit()

        lrstRecordSet.Fields("Value").Value = abInitialSampleDesigns
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)


        ' From key 7 on, each row is inserted if missing and edited otherwise. Example: for a
        ' table with no row 7, Seek sets NoMatch to True, AddNew starts a blank row, and the
        ' Description and key 7 are filled in. Value then gets the flag and Update appends the
        ' row, so the next save finds key 7 and takes the Edit branch instead.
        lrstRecordSet.Seek("=", 7)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Use Only Selected Data For Interpolation"
            ' A new row needs its key set, or the next Seek for 7 would not find it and each later
            ' save would add the row again.
            lrstRecordSet.Fields("TableIndexer").Value = 7
        Else
            lrstRecordSet.Edit()
        End If
        ' Value is assigned after the If so that one line serves both the AddNew and the Edit
        ' branch. It must stay between that call and Update.
        lrstRecordSet.Fields("Value").Value = abUseOnlySelectedDataForInterpolation
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 8)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Calculate Remedial Overburden"
            lrstRecordSet.Fields("TableIndexer").Value = 8
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = abCalculateRemedialOverburden
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 9)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()
            lrstRecordSet.Fields("Description").Value = "Use kriging percentile everywhere"
            lrstRecordSet.Fields("TableIndexer").Value = 9
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = abUsePercentileKrigingEverywhere
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 10)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Benching Angle"
            lrstRecordSet.Fields("TableIndexer").Value = 10
        Else
            lrstRecordSet.Edit()
        End If
        ' adBenchingAngle is the only floating-point argument, and it is stored in the same column
        ' as the flags and counts.
        lrstRecordSet.Fields("Value").Value = adBenchingAngle
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 11)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()
            lrstRecordSet.Fields("Description").Value = "Showing GIS"
            lrstRecordSet.Fields("TableIndexer").Value = 11
        Else
            lrstRecordSet.Edit()
        End If
        ' From here on most values come from the picture properties object, so it must be set.
        ' Reading a property of a null reference would fail after Edit or AddNew has already
        ' started on this row.
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.ShowingGIS
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 12)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Picture Is Zoomed"
            lrstRecordSet.Fields("TableIndexer").Value = 12
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.ThePictureIsZoomed
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)


        lrstRecordSet.Seek("=", 13)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Map Screen Width"
            lrstRecordSet.Fields("TableIndexer").Value = 13
        Else
            lrstRecordSet.Edit()
        End If
        ' The map form size is kept at keys 13 and 14 and its position at keys 19 and 20, with the
        ' four zoom scale values at keys 15 to 18 in between. Key numbers therefore do not keep
        ' related settings together.
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.MapFormWidth
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 14)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Map Screen Height"
            lrstRecordSet.Fields("TableIndexer").Value = 14
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.MapFormHeight
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 15)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()
            lrstRecordSet.Fields("Description").Value = "Zoom Scale Left"
            lrstRecordSet.Fields("TableIndexer").Value = 15
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.ZoomScaleLeft
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 16)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Zoom Scale Top"
            lrstRecordSet.Fields("TableIndexer").Value = 16
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.ZoomScaleTop
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 17)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Zoom Scale Height"
            lrstRecordSet.Fields("TableIndexer").Value = 17
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.ZoomScaleHeight
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 18)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Zoom Scale Width"
            lrstRecordSet.Fields("TableIndexer").Value = 18
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.ZoomScaleWidth
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)


        lrstRecordSet.Seek("=", 19)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Map Form Left"
            lrstRecordSet.Fields("TableIndexer").Value = 19
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.MapFormLeft
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 20)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Map Form Top"
            lrstRecordSet.Fields("TableIndexer").Value = 20
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.MapFormTop
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 21)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Show Axes with GIS"
            lrstRecordSet.Fields("TableIndexer").Value = 21
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.ShowSpatialAxesWithGIS
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 22)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()
            lrstRecordSet.Fields("Description").Value = "TwoD Viewer State"
            lrstRecordSet.Fields("TableIndexer").Value = 22
        Else
            lrstRecordSet.Edit()
        End If
        ' Key 22 holds the two-dimensional viewer state taken from the picture properties, stored
        ' as it stands without any conversion here.
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.TwoDimensionalViewerState
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 23)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Empty row"
            lrstRecordSet.Fields("TableIndexer").Value = 23
        Else
            lrstRecordSet.Edit()
        End If
        ' Keys 23 and 24 receive 0 on every save under the description "Empty row", so any value
        ' already held in them is reset each time.
        lrstRecordSet.Fields("Value").Value = 0
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 24)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Empty row"
            lrstRecordSet.Fields("TableIndexer").Value = 24
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = 0
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)


        lrstRecordSet.Seek("=", 25)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Vertical Orientation"
            lrstRecordSet.Fields("TableIndexer").Value = 25
        Else
            lrstRecordSet.Edit()
        End If
        ' The vertical orientation argument is written here at key 25, apart from the other
        ' integer arguments at keys 2 to 4.
        lrstRecordSet.Fields("Value").Value = alVerticalOrientation
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 26)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Vertical Averaging Window"
            lrstRecordSet.Fields("TableIndexer").Value = 26
        Else
            lrstRecordSet.Edit()
        End If
        ' Keys 26 to 28, and later keys 35 to 37, are read from the data query tools object, which
        ' must therefore also be set.
        lrstRecordSet.Fields("Value").Value = aclsDataQueryTools.VerticalAveragingWindow
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 27)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Vertical Averaging Interval"
            lrstRecordSet.Fields("TableIndexer").Value = 27
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = aclsDataQueryTools.VerticalAveragingInterval
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 28)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Horizontal Averaging Tolerance"
            lrstRecordSet.Fields("TableIndexer").Value = 28
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = aclsDataQueryTools.HorizontalAveragingTolerance
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)


        lrstRecordSet.Seek("=", 29)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Draw Cost Graphs Cumulative"
            lrstRecordSet.Fields("TableIndexer").Value = 29
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.ShowCostsAsCumulative
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 30)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Draw Cost Graphs With Color"
            lrstRecordSet.Fields("TableIndexer").Value = 30
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.ShowCostLinesInColor
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 31)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Find Profiles With Meta Data"
            lrstRecordSet.Fields("TableIndexer").Value = 31
        Else
            lrstRecordSet.Edit()
        End If
        ' Keys 31 and 32 come from the core hole information object. Key 31 is a setting read from
        ' IdCoreByMetaData, and key 32 holds a field name string.
        lrstRecordSet.Fields("Value").Value = aclsCoreholeInformation.IdCoreByMetaData
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 32)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Profile ID Field Name"
            lrstRecordSet.Fields("TableIndexer").Value = 32
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = aclsCoreholeInformation.IDCoreMetaDataField
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 33)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Draw Vertical Samples In Order"
            lrstRecordSet.Fields("TableIndexer").Value = 33
        Else
            lrstRecordSet.Edit()
        End If
        ' Key 33 goes back to the picture properties object. Settings are drawn from several
        ' objects in turn, so each of them must be available for the whole save.
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.DrawVerticalSamplesInOrder
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 34)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Last Viewable Vertical Layer Name"
            lrstRecordSet.Fields("TableIndexer").Value = 34
        Else
            lrstRecordSet.Edit()
        End If
        ' When the layer design collection reports no last viewable layer name, the all-layers
        ' name from the layer constants is written instead. Key 34 therefore always receives a
        ' name from one of these two sources, never the empty value itself.
        If acolLayerDesigns.LastViewableLayerDesignName = "" Then
            lrstRecordSet.Fields("Value").Value = aclsSADAConstants.LayerConstants.AllLayerName
        Else
            lrstRecordSet.Fields("Value").Value = acolLayerDesigns.LastViewableLayerDesignName
        End If
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 35)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Vertical Averaging Start Option"
            lrstRecordSet.Fields("TableIndexer").Value = 35
        Else
            lrstRecordSet.Edit()
        End If
        ' Keys 35 to 37 store the vertical averaging start, excluded-data and surround options
        ' exactly as the data query tools object holds them.
        lrstRecordSet.Fields("Value").Value = aclsDataQueryTools.VerticalAveragingStart
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 36)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Vertical Averaging Unincluded Data Option"
            lrstRecordSet.Fields("TableIndexer").Value = 36
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = aclsDataQueryTools.VerticalAveragingUnIncludedDataOption
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 37)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Vertical Averaging Surround"
            lrstRecordSet.Fields("TableIndexer").Value = 37
        Else
            lrstRecordSet.Edit()
        End If
        lrstRecordSet.Fields("Value").Value = aclsDataQueryTools.VerticalAveraging_Surround
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 38)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Hide Site Boundaries"
            lrstRecordSet.Fields("TableIndexer").Value = 38
        Else
            lrstRecordSet.Edit()
        End If
        ' Hiding site boundaries is another picture properties setting, stored at key 38 in the
        ' same way as the other flags.
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.HideSiteBoundaries
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        lrstRecordSet.Seek("=", 39)
        If lrstRecordSet.NoMatch Then
            lrstRecordSet.AddNew()

            lrstRecordSet.Fields("Description").Value = "Polygon Area Accuracy"
            lrstRecordSet.Fields("TableIndexer").Value = 39
        Else
            lrstRecordSet.Edit()
        End If
        ' Key 39 is the highest key written. A new setting would need another block with the next
        ' key, its Description and its Value, placed before the Close.
        lrstRecordSet.Fields("Value").Value = aclsPictureProperties.PolygonAreaAccuracy
        lrstRecordSet.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        ' Closing releases the table. There is no error handler, so an exception in any step above
        ' skips this Close and passes to the caller, with the rows updated before the error left
        ' saved.
        lrstRecordSet.Close()

    End Sub


End Module
