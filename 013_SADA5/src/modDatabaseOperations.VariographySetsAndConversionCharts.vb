Imports SADA5.modGeneralStatistics
Imports SADA5.modGeneralModeling

Partial Module modDatabaseOperations
#Region "Reading Routines"
    ''' <summary>
    ''' Loads correlation models, lag settings and direction settings into the variography sets, one
    ''' per primary variable, secondary variable and key. Each set has thirteen cutoff slots, 0 to
    ''' 12, and every table below is read slot by slot in that range.
    ''' </summary>
    Public Sub ReadInCorrelationModelingAndVariographySets(ByRef adbSADAFile As DAO.Database, ByRef acolVariographySets As colVariographySets)

        Dim lConstants As New clsSADAConstants 'Instance of SADA Constants

        'initialize the error detection
        Call Err.Clear()

        Dim lSecondaryVariableId As Integer    'Secondary variable id
        Dim lPrimaryVariableId As Integer      'Primary variable Id
        Dim lKey As String                     'key for a variogram parameters set
        Dim lDataRecordSet As DAO.Recordset
        Dim lIndex As Integer
        Dim lCutoff As Integer
        Dim lVariogramSet As clsVariographySet
        Dim lVariogramCutoff As clsVariographyCutoff
        Dim lPictureType As Integer

        'Get the correlation parameters from the database
        lDataRecordSet = adbSADAFile.OpenRecordset("Correlation Modeling Table")

        ' An empty table skips the loop, and the recordset is still closed after it.
        If lDataRecordSet.RecordCount > 0 Then
            'Move to the last record in the set to populate the record count property
            lDataRecordSet.MoveLast()
            'now move back to the top of the set
            lDataRecordSet.MoveFirst()
            'Read in the variogram set information
            'I needed to alter how I was doing things in SADA5 relative to SADA4. No longer 
            'did I want to populate a collection of variograms as a function primary and secondary variable.
            'Rather I wanted to populate a collection of variogram sets. So what do I do? Basically, I want to create
            'An instance of SADA4.clsVariogramSet and fill that with all the information previously pulled
            'into SADA4.clsVariogram. Cool let's do this.

            'Move through the record set and populate the variograms
            While Not lDataRecordSet.EOF
                lPrimaryVariableId = CType(lDataRecordSet.Fields("Primary Variable ID").Value, Integer)
                lSecondaryVariableId = CType(lDataRecordSet.Fields("Secondary Variable ID").Value, Integer)
                lKey = CStr(lDataRecordSet.Fields("Key").Value)

                ' The key separates several variogram fits stored for the same pair of variables.
                ' The same key is used again below to match rows in the variography and
                ' supplemental tables.
                lVariogramSet = acolVariographySets.Item(lPrimaryVariableId, lSecondaryVariableId, lKey)
                'at this point all information that is necessary to construct a variogram parameters set is
                'available. Because it is possible to have multiple variogram fits for any given time step,
                'the key is used here to determine how many variogram parameter sets this primary and 
                'secondary variable have.

                'Here is where the script needs to do the reading of the data for matters related to indicator cutoffs
                'and their associated parameters.
                lVariogramCutoff = New clsVariographyCutoff

                ' Slots 0, 11 and 12 are fixed slots whose cutoff is always forced to 0. Only
                ' slots 1 to 10 read a cutoff from their "Cutoff Key n" column and become
                ' indicator cutoffs.
                For lCutoff = 0 To 12
                    ' The same cutoff instance is refilled on every pass. Resetting it first, with
                    ' the missing value and this slot's transform class, keeps values from the
                    ' previous slot out of this one.
                    lVariogramCutoff.ReSetClass(lConstants.MissingParameterValue, _
                    ReturnTypeOfIndicatorTransformClass(lCutoff))

                    'This if then mappes the old single variogram
                    'structure to an indicator structure which employed
                    'a cutoff of 0.
                    If lCutoff = 0 Or lCutoff = 11 Or lCutoff = 12 Then
                        lVariogramCutoff.Cutoff = 0.0#
                    Else
                        lVariogramCutoff.Cutoff = CDbl(lDataRecordSet.Fields("Cutoff Key " & CStr(lCutoff)).Value)
                    End If
                    lVariogramCutoff.Nugget = CType(lDataRecordSet.Fields("Nugget " & CStr(lCutoff)).Value, Double)

                    With lVariogramCutoff.CorrelationFirst
                        .MajorRange = CType(lDataRecordSet.Fields("First Major Range " & CStr(lCutoff)).Value, Double)
                        .MinorRange = CType(lDataRecordSet.Fields("First Minor Range " & CStr(lCutoff)).Value, Double)
                        .HorizontalAngle = CType(lDataRecordSet.Fields("First Horizontal Angle " & CStr(lCutoff)).Value, Double)
                        .VerticalAngle = CType(lDataRecordSet.Fields("First Vertical Angle " & CStr(lCutoff)).Value, Double)
                        .RotationAboutMajorAxis = CType(lDataRecordSet.Fields("First Rotation " & CStr(lCutoff)).Value, Double)
                        .StructureID = CType(lDataRecordSet.Fields("First Structure " & CStr(lCutoff)).Value, Double)
                        .Contribution = CType(lDataRecordSet.Fields("First Contribution " & CStr(lCutoff)).Value, Double)
                        .ZRange = CType(lDataRecordSet.Fields("First Z Range " & CStr(lCutoff)).Value, Double)
                    End With

                    With lVariogramCutoff.CorrelationSecond
                        .MajorRange = CType(lDataRecordSet.Fields("Second Major Range " & CStr(lCutoff)).Value, Double)
                        .MinorRange = CType(lDataRecordSet.Fields("Second Minor Range " & CStr(lCutoff)).Value, Double)
                        .HorizontalAngle = CType(lDataRecordSet.Fields("Second Horizontal Angle " & CStr(lCutoff)).Value, Double)
                        .VerticalAngle = CType(lDataRecordSet.Fields("Second Vertical Angle " & CStr(lCutoff)).Value, Double)
                        .RotationAboutMajorAxis = CType(lDataRecordSet.Fields("Second Rotation " & CStr(lCutoff)).Value, Double)
                        .StructureID = CType(lDataRecordSet.Fields("Second Structure " & CStr(lCutoff)).Value, Double)
                        .Contribution = CType(lDataRecordSet.Fields("Second Contribution " & CStr(lCutoff)).Value, Double)
                        .ZRange = CType(lDataRecordSet.Fields("Second Z Range " & CStr(lCutoff)).Value, Double)
                    End With

                    If lCutoff = 0 Then
                        lVariogramSet.Item(lCutoff).SetClass(lVariogramCutoff, 0)
                    ElseIf lCutoff = 11 Then
                        lVariogramSet.Item(lCutoff).SetClass(lVariogramCutoff, 11)
                        'SADA4.2: this is peculair new stuff for 4.2 but needs to be made consistent with what 
                        'happens relative to the general variogram container
                    ElseIf lCutoff = 12 Then
                        lVariogramSet.Item(lCutoff).SetClass(lVariogramCutoff, 12)
                    Else
                        ' An indicator slot whose cutoff still equals the missing value is
                        ' skipped. Unused indicator columns therefore add nothing, and the used
                        ' ones are added in slot order 1 to 10.
                        If Not lVariogramCutoff.Cutoff = lConstants.MissingParameterValue Then
                            lVariogramSet.AddIndicatorCutoff(lVariogramCutoff)
                        End If
                    End If
                Next lCutoff

                'Move to the next record
                lDataRecordSet.MoveNext()

            End While
        End If
        'close the recordset object and get the variography table information
        lDataRecordSet.Close()

        'Declare a temporary constant value
        Dim llConstants As clsGeospatialConstants
        llConstants = lConstants.GeospatialConstants

        'Declare the variables
        Dim lColumnIndex As Integer   'Column index
        Dim lStrError As String       'error string

        'Get the variography information from the database
        lDataRecordSet = adbSADAFile.OpenRecordset("Variography Table")

        ' Every row reads all thirteen slots of lag number, lag length and lag tolerance for both
        ' the major and the minor direction.
        If lDataRecordSet.RecordCount > 0 Then
            'Move to the last record in the set to populate the record count property
            lDataRecordSet.MoveLast()
            'now move back to the top of the set
            lDataRecordSet.MoveFirst()

            While Not lDataRecordSet.EOF
                lPrimaryVariableId = CType(lDataRecordSet.Fields("Primary Variable ID").Value, Integer)
                lSecondaryVariableId = CType(lDataRecordSet.Fields("Secondary Variable ID").Value, Integer)
                'get the type of result stored in this result
                lPictureType = CType(lDataRecordSet.Fields("Stored Result Picture Type").Value, Integer)

                lKey = CStr(lDataRecordSet.Fields("Key").Value)

                lVariogramSet = acolVariographySets.Item(lPrimaryVariableId, lSecondaryVariableId, lKey)

                'Common picture information
                lVariogramSet.PrimaryAndSecondaryVariableSpatialTolerance = CType(lDataRecordSet.Fields("Spatial Tolerance").Value, Double)

                For lCutoff = 0 To 12
                    ' The field name is the prefix, then the slot number, then 1 for the major
                    ' direction or 2 for the minor one. Slot 12 major gives "LagNumber_Cutoff_121"
                    ' and slot 1 minor gives "LagNumber_Cutoff_12". Because the direction is
                    ' always the last single digit, the names never collide.
                    lVariogramSet.Item(lCutoff).Major.LagNumber = CType(lDataRecordSet.Fields("LagNumber_Cutoff_" & CStr(lCutoff) & CStr(1)).Value, Integer)
                    lVariogramSet.Item(lCutoff).Minor.LagNumber = CType(lDataRecordSet.Fields("LagNumber_Cutoff_" & CStr(lCutoff) & CStr(2)).Value, Integer)
                Next lCutoff

                For lCutoff = 0 To 12
                    lVariogramSet.Item(lCutoff).Major.LagLength = CType(lDataRecordSet.Fields("LagDistance_Cutoff_" & CStr(lCutoff) & CStr(1)).Value, Double)
                    lVariogramSet.Item(lCutoff).Minor.LagLength = CType(lDataRecordSet.Fields("LagDistance_Cutoff_" & CStr(lCutoff) & CStr(2)).Value, Double)
                Next lCutoff

                For lCutoff = 0 To 12
                    lVariogramSet.Item(lCutoff).Major.LagTolerance = CType(lDataRecordSet.Fields("LagTol_Cutoff_" & CStr(lCutoff) & CStr(1)).Value, Double)
                    lVariogramSet.Item(lCutoff).Minor.LagTolerance = CType(lDataRecordSet.Fields("LagTol_Cutoff_" & CStr(lCutoff) & CStr(2)).Value, Double)
                Next lCutoff


                lVariogramSet.StoredResult = CType(lDataRecordSet.Fields("Stored Result").Value, Boolean)
                ' A Null stored result ID is held as an empty string, so later code sees a string
                ' and not DBNull.
                If Not IsDBNull(lDataRecordSet.Fields("Stored Result ID").Value) Then
                    lVariogramSet.StoredResultID = CStr(lDataRecordSet.Fields("Stored Result ID").Value)
                Else
                    lVariogramSet.StoredResultID = ""
                End If
                'by adding the data into the variogram set we now have all the information that is needed
                'to populate the old A table and A2 table. The new way to look at this though is that the
                'variogram set contains all of the information needed to do a variogram plot.
                lVariogramSet.StoreResultPictureType = lPictureType


                'Move to the next record
                lDataRecordSet.MoveNext()
            End While
        End If
        lDataRecordSet.Close()

        'Read in the additional data elements stored in supplemental table
        lDataRecordSet = adbSADAFile.OpenRecordset("Variography Table Supplemental", DAO.RecordsetTypeEnum.dbOpenDynaset)

        'Move through the record set and populate the variograms
        If lDataRecordSet.RecordCount > 0 Then
            'Move to the last record in the set to populate the record count property
            lDataRecordSet.MoveLast()
            'now move back to the top of the set
            lDataRecordSet.MoveFirst()

            ' Supplemental rows are looked up by key for each set rather than read in table order.
            ' A set with no matching row keeps the direction values it already has, and FindFirst
            ' needs the dynaset opened above.
            For Each lVariogramSet In acolVariographySets
                ' Single quotes in the key are doubled so the key stays one literal inside the
                ' criteria string. For example, O'Neil becomes 'O''Neil'.
                lDataRecordSet.FindFirst("[Key] = '" & Replace(lVariogramSet.Key, "'", "''") & "'")
                If Not lDataRecordSet.NoMatch Then
                    'Common picture information
                    For lCutoff = 0 To 12
                        ' Supplemental names use a different pattern from the lag fields. Slot 3
                        ' major reads "Angle_Cutoff3_Direction_1".
                        lVariogramSet.Item(lCutoff).Major.HorizontalAngle = CType(lDataRecordSet.Fields("Angle_Cutoff" & CStr(lCutoff) & "_Direction_" & CStr(1)).Value, Double)
                        lVariogramSet.Item(lCutoff).Minor.HorizontalAngle = CType(lDataRecordSet.Fields("Angle_Cutoff" & CStr(lCutoff) & "_Direction_" & CStr(2)).Value, Double)
                    Next lCutoff

                    For lCutoff = 0 To 12
                        lVariogramSet.Item(lCutoff).Major.HorizontalAngleTolerance = CType(lDataRecordSet.Fields("Tolerance_Cutoff" & CStr(lCutoff) & "_Direction_" & CStr(1)).Value, Double)
                        lVariogramSet.Item(lCutoff).Minor.HorizontalAngleTolerance = CType(lDataRecordSet.Fields("Tolerance_Cutoff" & CStr(lCutoff) & "_Direction_" & CStr(2)).Value, Double)
                    Next lCutoff

                    For lCutoff = 0 To 12
                        lVariogramSet.Item(lCutoff).Major.HorizontalBandwidth = CType(lDataRecordSet.Fields("Bandwidth_Cutoff" & CStr(lCutoff) & "_Direction_" & CStr(1)).Value, Double)
                        lVariogramSet.Item(lCutoff).Minor.HorizontalBandwidth = CType(lDataRecordSet.Fields("Bandwidth_Cutoff" & CStr(lCutoff) & "_Direction_" & CStr(2)).Value, Double)
                    Next lCutoff

                    For lCutoff = 0 To 12
                        lVariogramSet.Item(lCutoff).Major.ZAngle = CType(lDataRecordSet.Fields("ZAngle_Cutoff" & CStr(lCutoff) & "_Direction_" & CStr(1)).Value, Double)
                        lVariogramSet.Item(lCutoff).Minor.ZAngle = CType(lDataRecordSet.Fields("ZAngle_Cutoff" & CStr(lCutoff) & "_Direction_" & CStr(2)).Value, Double)
                    Next lCutoff

                    For lCutoff = 0 To 12
                        lVariogramSet.Item(lCutoff).Major.ZAngleTolerance = CType(lDataRecordSet.Fields("ZTolerance_Cutoff" & CStr(lCutoff) & "_Direction_" & CStr(1)).Value, Double)
                        lVariogramSet.Item(lCutoff).Minor.ZAngleTolerance = CType(lDataRecordSet.Fields("ZTolerance_Cutoff" & CStr(lCutoff) & "_Direction_" & CStr(2)).Value, Double)
                    Next lCutoff

                    For lCutoff = 0 To 12
                        lVariogramSet.Item(lCutoff).Major.ZBandwidth = CType(lDataRecordSet.Fields("ZBandwidth_Cutoff" & CStr(lCutoff) & "_Direction_" & CStr(1)).Value, Double)
                        lVariogramSet.Item(lCutoff).Minor.ZBandwidth = CType(lDataRecordSet.Fields("ZBandwidth_Cutoff" & CStr(lCutoff) & "_Direction_" & CStr(2)).Value, Double)
                    Next lCutoff

                    For lCutoff = 0 To 12
                        lVariogramSet.Item(lCutoff).Major.Caption = CType(lDataRecordSet.Fields("Legend_Cutoff" & CStr(lCutoff) & "_Direction_" & CStr(1)).Value, String)
                        lVariogramSet.Item(lCutoff).Minor.Caption = CType(lDataRecordSet.Fields("Legend_Cutoff" & CStr(lCutoff) & "_Direction_" & CStr(2)).Value, String)
                    Next lCutoff

                End If
            Next lVariogramSet
        End If

        'explicit clean up
        llConstants = Nothing
        'close the record set as we are done with the values
        lDataRecordSet.Close()

    End Sub


    ''' <summary>
    ''' Drops and rebuilds the rose parameters table, so any rows already in it are lost. abOk is
    ''' set to True only after the new table is appended. On any error a message is shown and abOk
    ''' stays False.
    ''' </summary>
    Public Sub ConstructRoseParametersTable(ByRef aDatabase As DAO.Database, ByRef abOk As Boolean)
        Dim lConstants As New clsRoseParameters 'Instance of rose parameters 
        abOk = False
        Call Err.Clear()
        ' Deleting a table that does not exist raises an error. That error is ignored here, and
        ' error handling is restored straight after.
        On Error Resume Next
        aDatabase.TableDefs.Delete("Rose Parameters")

        Call Err.Clear()
        On Error GoTo L0

        Dim lRoseParametersTable As DAO.TableDef 'variable used to create the rose parameters table
        Dim lField As DAO.Field                  'variable used to hold the rose parameter fields
        Dim lIndex As DAO.Index                  'variable used to constrcut the primary key

        lRoseParametersTable = aDatabase.CreateTableDef("Rose Parameters")

        'Key field
        lField = lRoseParametersTable.CreateField("Key", DAO.DataTypeEnum.dbText)
        ' An empty key is rejected, in addition to the uniqueness that the primary index enforces.
        lField.AllowZeroLength = False
        lRoseParametersTable.Fields.Append(lField)

        'Stored result boolean
        lField = lRoseParametersTable.CreateField("Stored Result", DAO.DataTypeEnum.dbBoolean)
        lRoseParametersTable.Fields.Append(lField)

        'Maximum and minimum dip angles
        lField = lRoseParametersTable.CreateField("Maximum Dip", DAO.DataTypeEnum.dbDouble)
        lRoseParametersTable.Fields.Append(lField)
        lField = lRoseParametersTable.CreateField("Minimum Dip", DAO.DataTypeEnum.dbDouble)
        lRoseParametersTable.Fields.Append(lField)

        'Number of horizontal lines
        lField = lRoseParametersTable.CreateField("Number Of Horizontal Lines", DAO.DataTypeEnum.dbDouble)
        lRoseParametersTable.Fields.Append(lField)

        'Number of z plane lines
        lField = lRoseParametersTable.CreateField("Number Of Z Increments", DAO.DataTypeEnum.dbDouble)
        lRoseParametersTable.Fields.Append(lField)

        'Maximum computed semivariogram value
        lField = lRoseParametersTable.CreateField("Maximum Calculated Semivariogram Value", DAO.DataTypeEnum.dbDouble)
        lRoseParametersTable.Fields.Append(lField)

        'Maximum lag distance computed
        lField = lRoseParametersTable.CreateField("Maximum Lag Distance Calculated", DAO.DataTypeEnum.dbDouble)
        lRoseParametersTable.Fields.Append(lField)

        'Minimum computed semivariogram value
        lField = lRoseParametersTable.CreateField("Minimum Calculated Semivariogram Value", DAO.DataTypeEnum.dbDouble)
        lRoseParametersTable.Fields.Append(lField)


        'Create the index
        lIndex = lRoseParametersTable.CreateIndex("Key")
        ' Key is the primary, unique index, so a second row with the same key is refused on
        ' insert.
        lIndex.Primary = True
        lIndex.Unique = True

        ' The index field is a separate field object that only names the Key column. It is not the
        ' column appended above.
        lField = lRoseParametersTable.CreateField("Key") 'Modified code 8/6/01 a12_Rewrite 
        lIndex.Fields.Append(lField)
        lRoseParametersTable.Indexes.Append(lIndex)

        'Append the table
        aDatabase.TableDefs.Append(lRoseParametersTable)

        'clean up
        lRoseParametersTable = Nothing

        'checking variable
        abOk = True

        Exit Sub
L0:
        MsgBox("Error (" & Err.Description & ") creating constructing rose parameters table. " & _
                "Terminating . . .")

    End Sub

    'Modified: 8/6/01 to remove the character limitation of 255. a12_Rewrite
    Public Sub ReadContinuousToCategoryConversionCharts(ByRef adbSADAFile As DAO.Database, _
    ByRef acolContToCat As colContinuousToCategory, ByRef abOk As Boolean)

        'error control
        abOk = False
        On Error GoTo L0

        'Instantiate the set
        acolContToCat = New colContinuousToCategory

        Dim lColumn As Integer                                'column variable
        Dim lTempCategory As clsContinuousToCategory          'temporary container for conversion charts
        Dim lMaximumValue As Double, lMinimumValue As Double  'maximum and minimum boundaries
        Dim lCategoryValue As Double                          'value for category
        Dim lTotalNumberOfValues As Integer                   'total number of values
        Dim lDataRecordSet As DAO.Recordset                   'recordset

        lDataRecordSet = adbSADAFile.OpenRecordset("Category Conversion Charts")

        If lDataRecordSet.RecordCount > 0 Then
            lDataRecordSet.MoveFirst()
            While Not lDataRecordSet.EOF
                'Create the new class
                If lDataRecordSet.Fields("Name").Value <> acolContToCat.DefaultName Then
                    lTempCategory = New clsContinuousToCategory
                Else
                    lTempCategory = acolContToCat.Item(acolContToCat.DefaultName)
                End If

                lTempCategory.Name = CStr(lDataRecordSet.Fields("Name").Value)
                lTempCategory.EverythingElse = CDbl(lDataRecordSet.Fields("EverythingElseCategory").Value)
                ' Exactly NumberOfRanges triples are read, as "Minimum n", "Maximum n" and
                ' "Category n" for n from 1 upward.
                lTotalNumberOfValues = CInt(lDataRecordSet.Fields("NumberOfRanges").Value)

                'read the value ranges in
                For lColumn = 1 To lTotalNumberOfValues
                    lMinimumValue = CDbl(lDataRecordSet.Fields("Minimum " & CStr(lColumn)).Value)
                    lMaximumValue = CDbl(lDataRecordSet.Fields("Maximum " & CStr(lColumn)).Value)
                    lCategoryValue = CDbl(lDataRecordSet.Fields("Category " & CStr(lColumn)).Value)
                    lTempCategory.AddARange(lMinimumValue, lMaximumValue, lCategoryValue)
                Next lColumn

                lTempCategory.DeleteARange(1)

                ' The default chart is already in the collection, so only charts with other names
                ' are added. This avoids a duplicate entry.
                If lTempCategory.Name <> acolContToCat.DefaultName Then
                    'Add it to the database
                    acolContToCat.Add(lTempCategory)
                End If

                lDataRecordSet.MoveNext()
            End While
        End If
        lDataRecordSet.Close()

        abOk = True
        Exit Sub
L0:
        abOk = False
    End Sub
#End Region

#Region "Write Routines"
    ''' <summary>
    ''' Rebuilds the chart table and then writes one row per chart in the collection. Any chart that
    ''' is not in the collection is lost from the file.
    ''' </summary>
    Public Sub UpdateContinuousToCategoryConversionCharts(ByRef adbSADAFile As DAO.Database, _
    ByRef acolContToCat As colContinuousToCategory, ByRef abOk As Boolean)

        'error control
        On Error GoTo L0

        Call modDatabaseOperations.ConstructCategoryConversionChartTable(adbSADAFile, abOk)
        If Not abOk Then Exit Sub

        Dim lColumn As Integer                            'counting variable
        Dim lTempCategory As clsContinuousToCategory      'temporary continuous to category
        Dim lRecordSet As DAO.Recordset

        lRecordSet = adbSADAFile.OpenRecordset("Category Conversion Charts")

        ' Seek only works on a table-type recordset with an index set first. "Name" must match the
        ' index name created in ConstructCategoryConversionChartTable.
        lRecordSet.Index = "Name"

        For Each lTempCategory In acolContToCat
            lRecordSet.Seek("=", lTempCategory.Name)
            ' The table has just been rebuilt empty, so a match can only come from a second chart
            ' with the same name. That chart overwrites the first.
            If lRecordSet.NoMatch Then
                lRecordSet.AddNew()
            Else
                lRecordSet.Edit()
            End If
            lRecordSet.Fields("Name").Value = lTempCategory.Name
            lRecordSet.Fields("EverythingElseCategory").Value = lTempCategory.EverythingElse
            lRecordSet.Fields("NumberOfRanges").Value = lTempCategory.NumberOfValues
            ' Columns exist only up to MaximumNumberOfConversionRanges. A chart holding more
            ' ranges than that fails on the extra columns, and the write stops with abOk set
            ' to False.
            For lColumn = 1 To lTempCategory.NumberOfValues
                lRecordSet.Fields("Minimum " & CStr(lColumn)).Value = lTempCategory.ContinuousMinimum(lColumn)
                lRecordSet.Fields("Maximum " & CStr(lColumn)).Value = lTempCategory.ContinuousMaximum(lColumn)
                lRecordSet.Fields("Category " & CStr(lColumn)).Value = lTempCategory.CategoryValue(lColumn)
            Next lColumn
            ' Update is called with a regular update and with force set to False.
            lRecordSet.Update(1, False)
        Next lTempCategory

        lRecordSet.Close()
        Exit Sub
L0:
        abOk = False
    End Sub

    'Modified: 8/6/01 to remove the 255 character string limitation
    Public Sub ConstructCategoryConversionChartTable(ByRef adbSADAFile As DAO.Database, _
    ByRef abOk As Boolean)
        'Constant creation

        Dim lConstants As New clsContinuousToCategory
        Dim lColumn As Integer
        abOk = False
        On Error Resume Next
        Dim lCategoryTable As DAO.TableDef
        Dim lField As DAO.Field
        Dim lIndex As DAO.Index


        adbSADAFile.TableDefs.Delete("Category Conversion Charts")

        Call Err.Clear()
        On Error GoTo L0

        lCategoryTable = adbSADAFile.CreateTableDef("Category Conversion Charts")

        lField = lCategoryTable.CreateField("Name", DAO.DataTypeEnum.dbText)
        lField.AllowZeroLength = False
        lCategoryTable.Fields.Append(lField)

        lField = lCategoryTable.CreateField("EverythingElseCategory", DAO.DataTypeEnum.dbDouble)
        lCategoryTable.Fields.Append(lField)

        lField = lCategoryTable.CreateField("NumberOfRanges", DAO.DataTypeEnum.dbLong)
        lCategoryTable.Fields.Append(lField)

        ' Each range adds three Double columns after the three leading fields. If the maximum were
        ' 20, the table would hold 3 + 3 × 20 = 63 columns.
        For lColumn = 1 To lConstants.MaximumNumberOfConversionRanges
            lField = lCategoryTable.CreateField("Category " & CStr(lColumn), DAO.DataTypeEnum.dbDouble)
            lCategoryTable.Fields.Append(lField)
            lField = lCategoryTable.CreateField("Minimum " & CStr(lColumn), DAO.DataTypeEnum.dbDouble)
            lCategoryTable.Fields.Append(lField)
            lField = lCategoryTable.CreateField("Maximum " & CStr(lColumn), DAO.DataTypeEnum.dbDouble)
            lCategoryTable.Fields.Append(lField)
        Next lColumn

        ' The index is named "Name" because the update routine selects it by that name before
        ' calling Seek.
        lIndex = lCategoryTable.CreateIndex("Name")
        lIndex.Primary = True
        lIndex.Unique = True

        lField = lCategoryTable.CreateField("Name")
        lIndex.Fields.Append(lField)

        lCategoryTable.Indexes.Append(lIndex)

        adbSADAFile.TableDefs.Append(lCategoryTable)

        abOk = True
        Exit Sub
L0:
        abOk = False

    End Sub
#End Region
End Module
