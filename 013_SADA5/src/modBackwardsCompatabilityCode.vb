Module modBackwardsCompatabilityCode
    ''' <summary>
    ''' There is no error handling here, so running this on a file that already has these fields
    ''' raises at Append. The fields must be appended before the recordset opens so that they appear
    ''' in it.
    ''' </summary>
    Public Sub UpgradeLayerDesignTableToIncludeEditable_PartialEditable(ByRef adbSADAFile As DAO.Database)
        Dim ldTd As DAO.TableDef
        Dim lFld As DAO.Field
        Dim lrs As DAO.Recordset
        ldTd = adbSADAFile.TableDefs("Layer Names")

        lFld = ldTd.CreateField("Editable", DAO.DataTypeEnum.dbLong)
        ldTd.Fields.Append(lFld)

        lFld = ldTd.CreateField("Partially Editable", DAO.DataTypeEnum.dbLong)
        ldTd.Fields.Append(lFld)
        ldTd = Nothing

        lrs = adbSADAFile.OpenRecordset("Layer Names")
        ' MoveFirst runs only when the table has rows, and a Null NumberOfLocks counts as no locks.
        If lrs.RecordCount > 0 Then lrs.MoveFirst()
        While Not lrs.EOF
            lrs.Edit()
            If IsDBNull(lrs.Fields("NumberOfLocks").Value) OrElse CInt(lrs.Fields("NumberOfLocks").Value) = 0 Then
                ' -1 is the stored True value. Only rows with no locks become Editable, while
                ' every row becomes Partially Editable.
                lrs.Fields("Editable").Value = -1
            Else
                lrs.Fields("Editable").Value = 0
            End If
            lrs.Fields("Partially Editable").Value = -1
            lrs.Update()
            lrs.MoveNext()
        End While
        lrs.Close()
    End Sub
    Public Sub UpdateSelectedDataSetForChemicalIDDefaultValue(ByRef adbSADAFile As DAO.Database)
        Dim tdf As DAO.TableDef
        Dim fld As DAO.Field
        Dim i As Integer
        ' Searching by name leaves files without a "Selected Data" table unchanged, with no error.
        For i = 0 To adbSADAFile.TableDefs.Count - 1
            If adbSADAFile.TableDefs(i).Name = "Selected Data" Then
                tdf = adbSADAFile.TableDefs(i)
                fld = tdf.Fields("ChemicalID")
                ' A default value applies only to records added later. Existing rows keep their
                ' current ChemicalID.
                fld.DefaultValue = 0
                Exit For
            End If
        Next
    End Sub

    Public Sub UpgradeEngineeringAnnotationsToChangeValueToTypeMemo(ByRef aWorkingBase As DAO.Database, ByRef aclsSADAConstants As clsSADAConstants, ByRef aclsEngineeringAnnotations As clsEngineeringAnnotations)
        ' Annotations are read from aWorkingBase before they are constructed again. Any error in
        ' either call is ignored.
        On Error Resume Next
        aclsEngineeringAnnotations.ReadEngineeringAnnotations(aWorkingBase)
        aclsEngineeringAnnotations.ConstructEngineeringAnnotations(aWorkingBase)
    End Sub
    Public Sub UpgradeEngineeringAnnotationsIIToIncludeAnnotationOptionField(ByRef aWorkingBase As DAO.Database, ByRef aclsSADAConstants As clsSADAConstants)
        ' If the field already exists, the Append error is ignored and the value below is still
        ' written.
        On Error Resume Next
        Dim ldTd As DAO.TableDef
        Dim lFld As DAO.Field
        Dim lrs As DAO.Recordset
        ldTd = aWorkingBase.TableDefs("Engineering Annotations II")

        lFld = ldTd.CreateField("Annotation Option", DAO.DataTypeEnum.dbLong)
        ldTd.Fields.Append(lFld)
        ldTd = Nothing

        lrs = aWorkingBase.OpenRecordset("Engineering Annotations II")
        ' The RecordCount check keeps MoveFirst from running on an empty table. Every record is
        ' set here.
        If lrs.RecordCount > 0 Then
            lrs.MoveFirst()
            Do While Not lrs.EOF
                lrs.Edit()
                lrs.Fields("Annotation Option").Value = 0
                lrs.Update()
                lrs.MoveNext()
            Loop
        End If
        lrs.Close()
    End Sub
    Public Sub UpgradeGISTableToIncludePhotoTransparencyField(ByRef aWorkingBase As DAO.Database, ByRef aclsSADAConstants As clsSADAConstants)
        On Error Resume Next
        Dim ldTd As DAO.TableDef
        Dim lFld As DAO.Field
        Dim lrs As DAO.Recordset

        'add new field to table definition
        ldTd = aWorkingBase.TableDefs("GIS Table")
        lFld = ldTd.CreateField("PhotoTransparency", DAO.DataTypeEnum.dbDouble)
        ldTd.Fields.Append(lFld)
        ldTd = Nothing

        'write value to new field into all records
        lrs = aWorkingBase.OpenRecordset("GIS Table")
        If lrs.RecordCount > 0 Then
            lrs.MoveFirst()
            Do While Not lrs.EOF
                lrs.Edit()
                ' Every existing GIS row gets a PhotoTransparency of 10.
                lrs.Fields("PhotoTransparency").Value = 10
                lrs.Update()
                lrs.MoveNext()
            Loop
        End If
        lrs.Close()
    End Sub
    Public Sub UpgradeEngineeringAnnotationsToIncludeStyleField(ByRef aWorkingBase As DAO.Database)
        'when this function was originally developed, strikeout() was always set to false,
        'and a default font style constant of "Regular" was used, 
        'not the value that was existing in the database or that currently exists in the table.
        'Note that all constants stored in a database must be of a native data type, never a custom .NET type.

        On Error Resume Next
        Dim ldTd As DAO.TableDef
        Dim lFld As DAO.Field
        Dim lrs As DAO.Recordset

        ldTd = aWorkingBase.TableDefs("Engineering Annotations")

        lFld = ldTd.CreateField("Font Style", DAO.DataTypeEnum.dbLong)
        ldTd.Fields.Append(lFld)

        lFld = ldTd.CreateField("Font Strikeout", DAO.DataTypeEnum.dbBoolean)
        ldTd.Fields.Append(lFld)
        ldTd = Nothing

        lrs = aWorkingBase.OpenRecordset("Engineering Annotations")
        If lrs.RecordCount > 0 Then
            lrs.MoveFirst()
            Do While Not lrs.EOF
                lrs.Edit()
                ' The enum is stored as its integer value in a Long field.
                lrs.Fields("Font Style").Value = FontStyle.Regular
                lrs.Fields("Font Strikeout").Value = False
                lrs.Update()
                lrs.MoveNext()
            Loop
        End If
        lrs.Close()

        'in October 2007, existing values for EA table strikeout 
        'and font style constants were overwritten in 
        'clsEngineeringAnnotations routine ConstructEngineeringAnnotations()
        'by the default values.

        ''also, font data might be fixed here with code that looked for improperly formatted font information
        ''needs to be reviewed if bugs go under investigation

    End Sub
    Public Sub UpgradeDataSummaryTableToIncludeWarnUserFields(ByRef aWorkingBase As DAO.Database)
        'in May 2011 we realized that there was not working logic that would tell
        'SADA to popup a warning that there were non-detects in the top layer when the bottom contour map (or any other contour map) was selected.
        'if this layer is selected SADA will now mask out anything that is above the variable top of the configured layer
        'Therefore it is incorrect for a user to assume that because no warning message was given, this layer holds no information.
        'Therefore the re is no way for SADA know whether or not a warning should be given when a user selects a contour map 
        'of a layer with a variable top layer configuration.  Just to be safe, the default will be set so that warning will be given in all cases.
        'Now, that this functionality has been added, we need to add 2 fields to the Data Summary table in all new SADA files
        'This function abable to add those 2 fields.
        Dim ldTd As DAO.TableDef
        Dim lFld As DAO.Field
        Dim lrs As DAO.Recordset
        ldTd = aWorkingBase.TableDefs("Data Summary")

        ' With no error handling, a rerun raises at the first Append. An empty table skips the
        ' loop.
        lFld = ldTd.CreateField("WarnUserAboutDepth", DAO.DataTypeEnum.dbBoolean)
        ldTd.Fields.Append(lFld)

        lFld = ldTd.CreateField("WarnUserAboutExtent", DAO.DataTypeEnum.dbBoolean)
        ldTd.Fields.Append(lFld)
        ldTd = Nothing

        lrs = aWorkingBase.OpenRecordset("Data Summary", DAO.RecordsetTypeEnum.dbOpenDynaset)
        If lrs.RecordCount > 0 Then lrs.MoveFirst()
        Do While Not lrs.EOF
            lrs.Edit()
            ' Both warnings are switched on for every existing contaminant.
            lrs.Fields("WarnUserAboutDepth").Value = True
            lrs.Fields("WarnUserAboutExtent").Value = True
            lrs.Update()
            lrs.MoveNext()
        Loop
        lrs.Close()
    End Sub
    Public Sub UpgradeDataSummaryTableToIncludeContaminantDeletedColumn(ByRef aSADAFile As DAO.Database)
        On Error Resume Next
        Dim ldTd As DAO.TableDef
        Dim lFld As DAO.Field
        Dim lrs As DAO.Recordset
        ldTd = aSADAFile.TableDefs("Data Summary")

        ' If Deleted already exists, the failed Append sets Err, and the check below then leaves
        ' existing rows alone.
        lFld = ldTd.CreateField("Deleted", DAO.DataTypeEnum.dbBoolean)
        ldTd.Fields.Append(lFld)
        ldTd = Nothing

        If Err().Number > 0 Then Exit Sub 'throw away error but safely allow curent code to assume that the field was always there.
        lrs = aSADAFile.OpenRecordset("Data Summary", DAO.RecordsetTypeEnum.dbOpenDynaset)
        lrs.MoveFirst()
        Do While Not lrs.EOF
            lrs.Edit()
            lrs.Fields("Deleted").Value = False
            lrs.Update()
            lrs.MoveNext()
        Loop
        lrs.Close()
    End Sub
    Public Sub UpgradeGeosptialTableToIncludeUncertaintyRangeParameters(ByRef aWorkingBase As DAO.Database, ByRef aclsSADAConstants As clsSADAConstants)
        'in April 2008, we realized that the uncertainty band calculations based on range-based percentiles instead of fixed sigma values
        'was not working well for us.  Therefor a request was made to return to fixed uncertainty bands for the next generation of geostatistics
        'however, the percentile-based approach was not entirely removed, sufficiently to handle the case of a flat exposure unit.  If the minimum
        'remediation volume were returned as the result of a geostatistical model, it is important that the exposure unit is remediated
        'only to this volume, not all points upon it.  In support of this effort a new uncertainty variable, the cuttoff values are used.
        'for more details, look at modGeospatial functionality.
        Dim ldTd As DAO.TableDef
        Dim lFld As DAO.Field
        Dim lrs As DAO.Recordset
        ' Any failure, including a field that already exists, jumps to L0 and skips filling the
        ' rows. Fields appended before the failure stay in the table.
        On Error GoTo L0

        ldTd = aWorkingBase.TableDefs("Geospatial Parameters")

        lFld = ldTd.CreateField("UncertaintyBandType", DAO.DataTypeEnum.dbLong)
        ldTd.Fields.Append(lFld)

        lFld = ldTd.CreateField("LowerPercentile", DAO.DataTypeEnum.dbDouble)
        ldTd.Fields.Append(lFld)

        lFld = ldTd.CreateField("UpperPercentile", DAO.DataTypeEnum.dbDouble)
        ldTd.Fields.Append(lFld)

        lFld = ldTd.CreateField("LowerRemedialCutoffValue", DAO.DataTypeEnum.dbDouble)
        ldTd.Fields.Append(lFld)

        lFld = ldTd.CreateField("UpperRemedialCutoffValue", DAO.DataTypeEnum.dbDouble)
        ldTd.Fields.Append(lFld)

        ldTd = Nothing

        lrs = aWorkingBase.OpenRecordset("Geospatial Parameters", DAO.RecordsetTypeEnum.dbOpenDynaset)
        lrs.MoveFirst()
        Do While Not lrs.EOF
            lrs.Edit()
            lrs.Fields("UncertaintyBandType").Value = 0
            ' Both percentile bounds start at 0.25, and both cutoffs start at the missing-value
            ' marker.
            lrs.Fields("LowerPercentile").Value = 0.25
            lrs.Fields("UpperPercentile").Value = 0.25
            lrs.Fields("LowerRemedialCutoffValue").Value = aclsSADAConstants.MissingParameterValue
            lrs.Fields("UpperRemedialCutoffValue").Value = aclsSADAConstants.MissingParameterValue
            lrs.Update()
            lrs.MoveNext()
        Loop
        lrs.Close()
        Exit Sub
L0:
        ldTd = Nothing
        If lrs IsNot Nothing Then lrs.Close()
    End Sub
    Public Sub UpgradeGeospatialTableToIncludeOverburdenUnitCost(ByRef aWorkingBase As DAO.Database, ByRef aclsSADAConstants As clsSADAConstants)
        'in the context of block turning functionality by presence or absence of contaminant, SADA will need to specify
        'an overburden cost, for each unit of the same volume as a block when that block is absent of contamination.  The geospatial parameters
        'table was modified to add a field for overburden charge.  However, that field is not in some historical functionality.
        'Therefor the user is notified whe attempting to run overburden based geographical processing.
        'This routine will add the field to all SADA files, as new values of overburden parameters default to 0, and zero is an appropriate
        'value form SADA files that have no historical data, or were configured prior to block turning logic.


        Dim ldTd As DAO.TableDef
        Dim lFld As DAO.Field
        Dim lrs As DAO.Recordset
        ' Like the routine above, any failure skips filling the rows.
        On Error GoTo L0

        ldTd = aWorkingBase.TableDefs("Geospatial Parameters")

        lFld = ldTd.CreateField("OverBurdenCostPerBlock", DAO.DataTypeEnum.dbDouble)
        ldTd.Fields.Append(lFld)

        ldTd = Nothing

        lrs = aWorkingBase.OpenRecordset("Geospatial Parameters", DAO.RecordsetTypeEnum.dbOpenDynaset)
        lrs.MoveFirst()
        Do While Not lrs.EOF
            lrs.Edit()
            ' Existing rows get 0.
            lrs.Fields("OverBurdenCostPerBlock").Value = 0
            lrs.Update()
            lrs.MoveNext()
        Loop
        lrs.Close()
        Exit Sub
L0:
        ldTd = Nothing
        If lrs IsNot Nothing Then lrs.Close()
    End Sub
    Public Sub UpgradeDataSummaryTableForPooledDataInformation(ByRef aWorkingBase As DAO.Database, ByRef aclsSADAConstants As clsSADAConstants)
        ' we need to ensure that pooled datasets have all the data summary info we expect them to have. (changed from selected datasets)
        Dim lrs As DAO.Recordset
        Dim lContamCount As Integer
        Dim i As Integer

        lrs = aWorkingBase.OpenRecordset("Data Summary")
        ' lContamCount comes from this helper.
        lContamCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(lrs)
        ' Seek works only on a table-type recordset with Index set. If a value is not found, there
        ' is no current record and Edit raises.
        lrs.Index = "TableIndexer"
        ' Covers the last 13 TableIndexer values, lContamCount - 12 to lContamCount. With 20
        ' records that is 8 to 20. It assumes the indexer values run without gaps up to the record
        ' count.
        For i = lContamCount - 13 + 1 To lContamCount
            lrs.Seek("=", i)
            lrs.Edit()
            lrs.Fields("ContaminantIsIncluded").Value = -1
            lrs.Fields("Log Transformed").Value = 0
            lrs.Fields("MediaType").Value = 0
            lrs.Update()
        Next i
        lrs.Close()
    End Sub
End Module
