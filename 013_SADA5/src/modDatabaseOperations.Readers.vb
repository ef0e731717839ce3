' Reads saved project state back out of the DAO project database: the analysis list, one
' contaminant's mapping parameters, polygon levels and legend definitions, and builds default
' mapping parameters from a data extent. It also fills and shows the contaminant matching form and
' reads back the user's pairings. The table readers open a table, set its "TableIndexer" index and
' fetch rows by key with Seek, so the row number is the address of each stored value.
' FieldWasRead, PolygonLevelCell and LegendCell each read one cell and turn a missing row, column
' or Null into a fallback. Errors either go to a handler that shows a message or are passed over
' with Resume Next where columns or tables may be absent; ReadPolygonLevelsTable hands its
' finished collection on to ReadPolygonCaptions.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module modDatabaseOperations

    ''' <summary>
    ''' Reads the AnalysisTypeTable that ConstructAnalysisTypeTable writes back into
    ''' aclsAnalysisTypes: one analysis per row, keyed 1 to N by TableIndexer. abOk is False when the
    ''' table cannot be read or holds no rows; aclsAnalysisTypes is then left as it was.
    ''' </summary>
    Public Sub ReadAnalysisTypeTable(ByRef adbSADAFile As DAO.Database, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef abOk As Boolean)

        Dim lrsAnalysisTypes As DAO.Recordset
        Dim lRecordCount As Integer
        Dim lIndex As Integer

        ' Cleared before any work, so only the final success path sets it True and the handler
        ' never has to.
        abOk = False
        On Error GoTo ErrorHandler

        lrsAnalysisTypes = adbSADAFile.OpenRecordset("AnalysisTypeTable")
        ' Seek only works on a recordset that has a current index; with TableIndexer as that
        ' index, each row is fetched by its key rather than by where it sits in the table.
        lrsAnalysisTypes.Index = "TableIndexer"

        ' The count fixes N, the number of keys sought. Rows are then found by key, so their
        ' stored order does not matter.
        lRecordCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(lrsAnalysisTypes)
        If lRecordCount = 0 Then
            lrsAnalysisTypes.Close()
            Exit Sub
        End If

        ' Number resizes every per-analysis array, so it is set before the rows are copied in.
        aclsAnalysisTypes.Number = lRecordCount

        For lIndex = 1 To lRecordCount
            ' A gap in the keys ends the read. For example, rows keyed 1, 2 and 4 give a count of
            ' 3, key 3 is not found, and the handler shows its message and abOk stays False.
            lrsAnalysisTypes.Seek("=", lIndex)
            If lrsAnalysisTypes.NoMatch Then GoTo ErrorHandler
            With lrsAnalysisTypes
                ' Name and Setup are converted with no Null check. The four columns below keep the
                ' value already held when their cell is Null.
                aclsAnalysisTypes.Name(lIndex) = CStr(.Fields("AnalysisTypes").Value)
                aclsAnalysisTypes.Setup(lIndex) = CBool(.Fields("Setup").Value)
                If Not IsDBNull(.Fields("Data Screening Statistic").Value) Then aclsAnalysisTypes.ScreeningStatistic(lIndex) = CInt(.Fields("Data Screening Statistic").Value)
                If Not IsDBNull(.Fields("Exposure Statistic").Value) Then aclsAnalysisTypes.ExposureStatistic(lIndex) = CInt(.Fields("Exposure Statistic").Value)
                If Not IsDBNull(.Fields("NameFieldIndex").Value) Then aclsAnalysisTypes.NamesFieldIndex(lIndex) = CInt(.Fields("NameFieldIndex").Value)
                If Not IsDBNull(.Fields("CasNumberFieldIndex").Value) Then aclsAnalysisTypes.CasNumberFieldIndex(lIndex) = CInt(.Fields("CasNumberFieldIndex").Value)
            End With
        Next lIndex

        lrsAnalysisTypes.Close()
        ' A selection that no longer exists, after an analysis was deleted, falls back to the
        ' first analysis.
        If aclsAnalysisTypes.SelectedAnalysis > lRecordCount Then aclsAnalysisTypes.SelectedAnalysis = 1
        ' Reached only after every key from 1 to N was found and copied.
        abOk = True
        Exit Sub

' Errors from the open, the index, the seek or the conversions all end here with abOk still False.
ErrorHandler:
        MsgBox("Error (" & Err.Description & ") reading the analysis information.")
    End Sub

    ''' <summary>
    ''' The reader that UpdateGeospatialParametersForASingleContaminant writes for: the row keyed by
    ''' alChemicalID in "Geospatial Parameters" goes into aclsGeospatialParameters, the chemical's
    ''' slots of aclsRemedialDesign and adEcologicalDoseCriteria. A column that is missing or Null
    ''' leaves the value already held. abOk is False when there is no such row.
    ''' </summary>
    Public Sub ReadGeospatialParametersForASingleContaminant(ByRef aWorkingBase As DAO.Database, ByRef alChemicalID As Integer, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef adEcologicalDoseCriteria As Double, ByRef abOk As Boolean)

        Dim rstGeospatialParameterTable As DAO.Recordset
        Dim lsCoAnalyteIDs() As String
        Dim lCtr As Integer
        Dim lValue As Object

        abOk = False
        ' This handler covers only the open, the seek and the array growth. Once Resume Next is
        ' set further down, later errors no longer reach it.
        On Error GoTo ErrorHandler

        rstGeospatialParameterTable = aWorkingBase.OpenRecordset("Geospatial Parameters")
        rstGeospatialParameterTable.Index = "TableIndexer"
        ' The chemical ID is the row key, so chemical 5 is the row whose TableIndexer is 5.
        rstGeospatialParameterTable.Seek("=", alChemicalID)
        If rstGeospatialParameterTable.NoMatch Then
            ' With no row for this chemical, all three outputs keep what they held.
            rstGeospatialParameterTable.Close()
            Exit Sub
        End If

        ' The per-chemical arrays of the remedial design must reach this chemical before they are
        ' written.
        With aclsRemedialDesign
            ' Each array is tested for Nothing before UBound is used, because UBound on an
            ' undimensioned array raises an error. Preserve keeps the other chemicals' entries: an
            ' upper bound of 3 and chemical 5 give a bound of 5, and slots 4 and 5 start at 0.
            If .LowerRemedialValue Is Nothing Then ReDim .LowerRemedialValue(alChemicalID)
            If UBound(.LowerRemedialValue) < alChemicalID Then ReDim Preserve .LowerRemedialValue(alChemicalID)
            If .UpperRemedialValue Is Nothing Then ReDim .UpperRemedialValue(alChemicalID)
            If UBound(.UpperRemedialValue) < alChemicalID Then ReDim Preserve .UpperRemedialValue(alChemicalID)
            If .CostingInformation.CostPerContaminatedUnit Is Nothing Then ReDim .CostingInformation.CostPerContaminatedUnit(alChemicalID)
            If UBound(.CostingInformation.CostPerContaminatedUnit) < alChemicalID Then ReDim Preserve .CostingInformation.CostPerContaminatedUnit(alChemicalID)
            If .CostingInformation.CostPerOverBurdenUnit Is Nothing Then ReDim .CostingInformation.CostPerOverBurdenUnit(alChemicalID)
            If UBound(.CostingInformation.CostPerOverBurdenUnit) < alChemicalID Then ReDim Preserve .CostingInformation.CostPerOverBurdenUnit(alChemicalID)
        End With

        ' A column that an older file lacks is skipped, and so is a value its property refuses.
        On Error Resume Next
        ' lValue is shared by every column, but it is used only when FieldWasRead returns True, so
        ' a value left from an earlier column is never written to a later property.
        With rstGeospatialParameterTable
            ' Under Option Strict Off the Object in lValue is converted when it is assigned to
            ' each property.
            If FieldWasRead(rstGeospatialParameterTable, "InterpolationMethod", lValue) Then aclsGeospatialParameters.ChosenInterpolationScheme = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Radius", lValue) Then aclsGeospatialParameters.SearchRadiusAlongMajorAxis = lValue
            If FieldWasRead(rstGeospatialParameterTable, "MinimumConditioningDataToUseInInterpolation", lValue) Then aclsGeospatialParameters.MinimumData = lValue
            If FieldWasRead(rstGeospatialParameterTable, "MaximumConditioningDataToUseInInterpolation", lValue) Then aclsGeospatialParameters.MaximumData = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Octant", lValue) Then aclsGeospatialParameters.Octant = lValue
            If FieldWasRead(rstGeospatialParameterTable, "HorizontalNeighborhoodSearchAngle", lValue) Then aclsGeospatialParameters.MajorAxisHorizontalSearchAngle = lValue
            If FieldWasRead(rstGeospatialParameterTable, "VerticalNeighborhoodSearchAngle", lValue) Then aclsGeospatialParameters.MajorAxisVerticalSearchAngle = lValue
            If FieldWasRead(rstGeospatialParameterTable, "NeighborhoodSearchRotationAngle", lValue) Then aclsGeospatialParameters.RotationAngleAboutMajorAxis = lValue
            If FieldWasRead(rstGeospatialParameterTable, "NorthSouthSearchRadius", lValue) Then aclsGeospatialParameters.SearchRadiusAlongMinorAxis = lValue
            If FieldWasRead(rstGeospatialParameterTable, "VerticalSearchRadius", lValue) Then aclsGeospatialParameters.VerticalSearchRadius = lValue
            If FieldWasRead(rstGeospatialParameterTable, "InverseDistancePower", lValue) Then aclsGeospatialParameters.InverseDistancePower = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Cutoff", lValue) Then aclsRemedialDesign.Cutoff(alChemicalID) = lValue
            If FieldWasRead(rstGeospatialParameterTable, "CostPerBlock", lValue) Then aclsRemedialDesign.CostingInformation.CostPerContaminatedUnit(alChemicalID) = lValue
            If FieldWasRead(rstGeospatialParameterTable, "OverBurdenCostPerBlock", lValue) Then aclsRemedialDesign.CostingInformation.CostPerOverBurdenUnit(alChemicalID) = lValue
            If FieldWasRead(rstGeospatialParameterTable, "PostRemediationConcentrations", lValue) Then aclsRemedialDesign.PostRemediationConcentration(alChemicalID) = lValue
            ' The ecological criterion is a single ByRef value, not an array entry for the
            ' chemical.
            If FieldWasRead(rstGeospatialParameterTable, "EcologicalDoseCriteria", lValue) Then adEcologicalDoseCriteria = lValue
            If FieldWasRead(rstGeospatialParameterTable, "LISASearchRadius", lValue) Then aclsGeospatialParameters.LISASearchRadius = lValue
            If FieldWasRead(rstGeospatialParameterTable, "LISAModelChoice", lValue) Then aclsGeospatialParameters.LISAModelChoice = lValue
            ' Density, the band type and the two percentiles live once on aclsRemedialDesign and
            ' not per chemical, so reading another chemical replaces them.
            If FieldWasRead(rstGeospatialParameterTable, "Density", lValue) Then aclsRemedialDesign.Density = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Estimation Option", lValue) Then aclsGeospatialParameters.EstimationOption = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Estimation Percentile", lValue) Then aclsGeospatialParameters.EstimationPercentile = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Number Of Simulations", lValue) Then aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations = lValue
            If FieldWasRead(rstGeospatialParameterTable, "UncertaintyBandType", lValue) Then aclsRemedialDesign.UncertaintyBandType = lValue
            If FieldWasRead(rstGeospatialParameterTable, "LowerPercentile", lValue) Then aclsRemedialDesign.LowerPercentileValue = lValue
            If FieldWasRead(rstGeospatialParameterTable, "UpperPercentile", lValue) Then aclsRemedialDesign.UpperPercentileValue = lValue
            If FieldWasRead(rstGeospatialParameterTable, "LowerRemedialCutoffValue", lValue) Then aclsRemedialDesign.LowerRemedialValue(alChemicalID) = lValue
            If FieldWasRead(rstGeospatialParameterTable, "UpperRemedialCutoffValue", lValue) Then aclsRemedialDesign.UpperRemedialValue(alChemicalID) = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Lower Tail Simulation Option", lValue) Then aclsGeospatialParameters.LowerTailSimulationOption = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Lower Tail Simulation Parameter", lValue) Then aclsGeospatialParameters.LowerTailSimulationParameter = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Middle Simulation Option", lValue) Then aclsGeospatialParameters.MiddleSimulationOption = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Middle Simulation Parameter", lValue) Then aclsGeospatialParameters.MiddleSimulationParameter = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Upper Tail Simulation Option", lValue) Then aclsGeospatialParameters.UpperTailSimulationOption = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Upper Tail Simulation Parameter", lValue) Then aclsGeospatialParameters.UpperTailSimulationParameter = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Minimum Data Value Simulation Option", lValue) Then aclsGeospatialParameters.MinimumDataSimulationOption = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Minimum Data Value Simulation Value", lValue) Then aclsGeospatialParameters.MinimumDataSimulationValue = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Maximum Data Value Simulation Option", lValue) Then aclsGeospatialParameters.MaximumDataSimulationOption = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Maximum Data Value Simulation Value", lValue) Then aclsGeospatialParameters.MaximumDataSimulationValue = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Number Of Simulated Nodes To Use", lValue) Then aclsGeospatialParameters.NumberOfSimulatedNodesToUse = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Stored Simple Model ChemicalID", lValue) Then aclsGeospatialParameters.StoredSimpleModelChemicalID = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Stored Simple Model Name", lValue) Then aclsGeospatialParameters.StoredSimpleModelName = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Stored Simulation Result", lValue) Then aclsGeospatialParameters.StoredSimulationResultName = lValue
            ' The count and the ID list are read separately, and the list fills slots from 1
            ' upward whatever the count says.
            If FieldWasRead(rstGeospatialParameterTable, "Number Of CoAnalytes", lValue) Then aclsGeospatialParameters.NumberOfCoAnalytes = lValue
            ' The list is written as IDs joined by "/", so "3/7/12" gives co-analytes 3, 7 and 12
            ' in slots 1 to 3.
            If FieldWasRead(rstGeospatialParameterTable, "CoAnalyte ID List", lValue) Then
                ' An empty list would split into one empty element that cannot be converted to a
                ' number, so it is skipped.
                If CStr(lValue) <> "" Then
                    lsCoAnalyteIDs = Split(CStr(lValue), "/")
                    For lCtr = 0 To UBound(lsCoAnalyteIDs)
                        ' Split returns a zero-based array and CoAnalyteList is filled from 1,
                        ' hence lCtr + 1. A non-numeric entry fails its conversion and, under
                        ' Resume Next, leaves that slot as it was.
                        aclsGeospatialParameters.CoAnalyteList(lCtr + 1) = CInt(lsCoAnalyteIDs(lCtr))
                    Next lCtr
                End If
            End If
            If FieldWasRead(rstGeospatialParameterTable, "Spatial Tolerance For Covariates", lValue) Then aclsGeospatialParameters.SpatialToleranceForCovariates = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Maximum Contiguous Region", lValue) Then aclsGeospatialParameters.MaximumContiguousVolume = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Highest Permitted Simulation Value", lValue) Then aclsGeospatialParameters.HighestPermittedSimulatedValue = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Lowest Permitted Simulation Value", lValue) Then aclsGeospatialParameters.LowestPermittedSimulatedValue = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Minimum Number Of Helper Data", lValue) Then aclsGeospatialParameters.MinimumNumberOfHelperData = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Maximum Number Of Helper Data", lValue) Then aclsGeospatialParameters.MaximumNumberOfHelperData = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Markov-Bayes Cutoff Value", lValue) Then aclsGeospatialParameters.MarkovBayesCutoffValue = lValue
            ' The three exaggerations are separate columns, so a file may set some axes and leave
            ' the rest unchanged.
            If FieldWasRead(rstGeospatialParameterTable, "Nearest Neighbor X Exaggeration", lValue) Then aclsGeospatialParameters.NearestNeighborExaggerations.X = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Nearest Neighbor Y Exaggeration", lValue) Then aclsGeospatialParameters.NearestNeighborExaggerations.Y = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Nearest Neighbor Z Exaggeration", lValue) Then aclsGeospatialParameters.NearestNeighborExaggerations.Z = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Cokriging Model Option", lValue) Then aclsGeospatialParameters.CokrigingModelOption = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Cokriging Data Transform", lValue) Then aclsGeospatialParameters.CokrigingDataTransformOption = lValue
            If FieldWasRead(rstGeospatialParameterTable, "Intrinsic Variable", lValue) Then aclsGeospatialParameters.IntrinsicModelVariable = lValue
        End With
        ' Clears any error passed over above, so it does not stay in Err for the caller to see.
        Err.Clear()

        rstGeospatialParameterTable.Close()
        ' True once the row was found, even when some columns were missing or refused.
        abOk = True
        Exit Sub

ErrorHandler:
        ' Reached only from the steps before Resume Next, that is the open, the seek and the array
        ' growth.
        abOk = False
    End Sub

    ''' <summary>
    ''' True, with the value in aValue, when the field asFieldName of the current row can be read
    ''' and is not Null; False for a column an older file lacks.
    ''' </summary>
    Private Function FieldWasRead(ByRef arsTable As DAO.Recordset, ByVal asFieldName As String, ByRef aValue As Object) As Boolean
        FieldWasRead = False
        ' The handler is local to this function, so a column the recordset lacks raises an error
        ' here and never reaches the caller's handler.
        On Error GoTo NotRead
        ' aValue is set before the Null test, so on a False return it may hold DBNull. Callers use
        ' it only after a True return.
        aValue = arsTable.Fields(asFieldName).Value
        FieldWasRead = Not IsDBNull(aValue)
        Exit Function
NotRead:
        FieldWasRead = False
    End Function

    ''' <summary>
    ''' Fills one contaminant's default mapping parameters from the data extent: a 50 by 50 grid over
    ''' it, a search neighbourhood reaching across it, nearest-neighbour interpolation, and unset
    ''' (missing value) decision goals, costs and ecological levels for alChemicalID.
    ''' </summary>
    Public Sub CalculateDefaultGeospatialParametersForASingleContaminant(ByRef adEastingMinimum As Double, ByRef adNorthingMinimum As Double, ByRef adEastingMaximum As Double, ByRef adNorthingMaximum As Double, ByRef adVerticalMinimum As Double, ByRef adVerticalMaximum As Double, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef adEcologicalThreshold As Double, ByRef adEcologicalWarningLevel As Double, ByRef alChemicalID As Integer, ByRef abOk As Boolean)

        Dim lclsSADAConstants As New clsSADAConstants
        Dim ldDiagonal As Double
        Dim ldVerticalRange As Double
        Dim lbGridOk As Boolean

        ' Stays False if the grid cannot be built, which is the only way this routine fails.
        abOk = False

        ' The search reaches from corner to corner of the extent, so every datum can inform every
        ' node. For example, a 300 by 400 extent gives 500.
        ldDiagonal = System.Math.Sqrt((adEastingMaximum - adEastingMinimum) ^ 2 + (adNorthingMaximum - adNorthingMinimum) ^ 2)
        ' Abs keeps the vertical radius non-negative even if the minimum and maximum arrive
        ' swapped. Flat data, with the two equal, give a radius of 0.
        ldVerticalRange = System.Math.Abs(adVerticalMaximum - adVerticalMinimum)

        With aclsGeospatialParameters
            ' The grid comes first. If it fails, the routine returns before any search, simulation
            ' or remedial default is written, so those keep their earlier values.
            Call CalculateDefaultGridParameters(adEastingMinimum, adNorthingMinimum, adEastingMaximum, adNorthingMaximum, .GridDefinition, lbGridOk)
            If Not lbGridOk Then Exit Sub

            .ChosenInterpolationScheme = clsGeospatialConstants.NearestNeighbor
            .ChosenSimulationScheme = clsGeospatialConstants.IndicatorSimulation
            ' Both horizontal radii are the diagonal and all three angles are 0, so the search
            ' area is a circle centred on each node.
            .SearchRadiusAlongMajorAxis = ldDiagonal
            .SearchRadiusAlongMinorAxis = ldDiagonal
            .VerticalSearchRadius = ldVerticalRange
            .MajorAxisHorizontalSearchAngle = 0
            .MajorAxisVerticalSearchAngle = 0
            .RotationAngleAboutMajorAxis = 0
            ' Each estimate uses at least 2 and at most 20 nearby samples.
            .MinimumData = 2
            .MaximumData = 20
            .Octant = 0
            .InverseDistancePower = 2
            ' A quarter of the diagonal, so a 500 diagonal gives a LISA radius of 125.
            .LISASearchRadius = ldDiagonal / 4
            .LISAModelChoice = clsGeospatialConstants.UseMoransI
            .EstimationOption = clsGeospatialConstants.MeanKriging
            .EstimationPercentile = 0.5
            .NumberOfRequestedGeostatisticalSimulations = 20
            .LowerTailSimulationOption = clsGeospatialConstants.UseLinearInterpolationForSimulation
            .MiddleSimulationOption = clsGeospatialConstants.UseLinearInterpolationForSimulation
            .UpperTailSimulationOption = clsGeospatialConstants.UseLinearInterpolationForSimulation
            .LowerTailSimulationParameter = 1
            .MiddleSimulationParameter = 1
            .UpperTailSimulationParameter = 1
            .MinimumDataSimulationOption = clsGeospatialConstants.UseMinimumDataValueForSimulation
            .MaximumDataSimulationOption = clsGeospatialConstants.UseMaximumDataValueForSimulation
            ' The options above take the simulation bounds from the data minimum and maximum, so
            ' the explicit values are left at the missing-parameter value.
            .MinimumDataSimulationValue = lclsSADAConstants.MissingParameterValue
            .MaximumDataSimulationValue = lclsSADAConstants.MissingParameterValue
            .NumberOfSimulatedNodesToUse = 12
            .StoredSimpleModelChemicalID = 0
            .StoredSimpleModelName = ""
            .StoredSimulationResultName = ""
            .NumberOfCoAnalytes = 0
            ' Two samples closer than a thousandth of the extent count as co-located.
            .SpatialToleranceForCovariates = ldDiagonal / 1000
            .MaximumContiguousVolume = 0
            .HighestPermittedSimulatedValue = lclsSADAConstants.MissingParameterValue
            .LowestPermittedSimulatedValue = lclsSADAConstants.MissingParameterValue
            .MinimumNumberOfHelperData = 0
            .MaximumNumberOfHelperData = 20
            .MarkovBayesCutoffValue = lclsSADAConstants.MissingParameterValue
        End With

        With aclsRemedialDesign
            ' The same grow-before-write steps as in the reader, so that the defaults below can be
            ' written at index alChemicalID.
            If .LowerRemedialValue Is Nothing Then ReDim .LowerRemedialValue(alChemicalID)
            If UBound(.LowerRemedialValue) < alChemicalID Then ReDim Preserve .LowerRemedialValue(alChemicalID)
            If .UpperRemedialValue Is Nothing Then ReDim .UpperRemedialValue(alChemicalID)
            If UBound(.UpperRemedialValue) < alChemicalID Then ReDim Preserve .UpperRemedialValue(alChemicalID)
            If .CostingInformation.CostPerContaminatedUnit Is Nothing Then ReDim .CostingInformation.CostPerContaminatedUnit(alChemicalID)
            If UBound(.CostingInformation.CostPerContaminatedUnit) < alChemicalID Then ReDim Preserve .CostingInformation.CostPerContaminatedUnit(alChemicalID)
            If .CostingInformation.CostPerOverBurdenUnit Is Nothing Then ReDim .CostingInformation.CostPerOverBurdenUnit(alChemicalID)
            If UBound(.CostingInformation.CostPerOverBurdenUnit) < alChemicalID Then ReDim Preserve .CostingInformation.CostPerOverBurdenUnit(alChemicalID)

            ' Zero decision goals and zero costs mean nothing has been entered yet for this
            ' chemical.
            .LowerRemedialValue(alChemicalID) = 0
            .UpperRemedialValue(alChemicalID) = 0
            .CostingInformation.CostPerContaminatedUnit(alChemicalID) = 0
            .CostingInformation.CostPerOverBurdenUnit(alChemicalID) = 0
            ' -999 marks a post-remediation concentration that was not entered.
            .PostRemediationConcentration(alChemicalID) = lclsSADAConstants.MissingParameterValue
            .UncertaintyBandType = lclsSADAConstants.NoBandType
            ' The lower and upper limits of the band default to the 5th and 95th percentiles.
            .LowerPercentileValue = 0.05
            .UpperPercentileValue = 0.95
            .Density = 1
        End With

        ' The ecological levels are ByRef scalars owned by the caller, marked as not set.
        adEcologicalThreshold = lclsSADAConstants.MissingParameterValue
        adEcologicalWarningLevel = lclsSADAConstants.MissingParameterValue

        abOk = True
    End Sub

    ''' <summary>
    ''' The reader for SavePolygonLevels: one column per level, named by it, holding the level's
    ''' name, polygon count and lock count, then per polygon its name, Exclude, Exclusionary, Style,
    ''' Grouped, line count, 10 header texts and four coordinates per line. The levels replace
    ''' acolPolygonLevels; alNumberOfLevels returns their count. A file without the table leaves
    ''' an empty collection.
    ''' </summary>
    Public Sub ReadPolygonLevelsTable(ByRef adbSADAFile As DAO.Database, ByRef acolPolygonLevels As colPolygonLevels, ByRef alNumberOfLevels As Integer)

        Dim lrsPolygonLevels As DAO.Recordset
        Dim lsLevelNames() As String
        Dim lNumberOfColumns As Integer
        Dim lColumn As Integer
        Dim lRow As Integer
        Dim lPolygon As Integer
        Dim lNumberOfPolygons As Integer
        Dim lLine As Integer
        Dim lNumberOfLines As Integer
        Dim lHeader As Integer
        Dim lsColumn As String
        Dim lclsPolygonLevel As clsPolygonLevel
        Dim lclsPolygon As clsPolygonStructure
        Dim ldFirstX, ldFirstY, ldSecondX, ldSecondY As Double

        alNumberOfLevels = 0
        ' A fresh collection replaces whatever the caller passed in, so every exit, including a
        ' missing table, returns only what this call read.
        acolPolygonLevels = New colPolygonLevels

        On Error Resume Next
        lrsPolygonLevels = adbSADAFile.OpenRecordset("Polygon Levels")
        ' No table means no levels were saved.
        If Err.Number <> 0 Then
            Err.Clear()
            Exit Sub
        End If
        ' From here on a failure shows a message, and any levels already finished are kept.
        On Error GoTo ErrorHandler

        ' PolygonLevelCell seeks on this index for every cell it reads.
        lrsPolygonLevels.Index = "TableIndexer"

        ' Every column except TableIndexer is a level.
        For lColumn = 0 To lrsPolygonLevels.Fields.Count - 1
            ' The level columns are taken in field order, and that order decides the order in
            ' which levels are added. Slot 0 of lsLevelNames is unused.
            If lrsPolygonLevels.Fields(lColumn).Name <> "TableIndexer" Then
                lNumberOfColumns = lNumberOfColumns + 1
                ReDim Preserve lsLevelNames(lNumberOfColumns)
                lsLevelNames(lNumberOfColumns) = lrsPolygonLevels.Fields(lColumn).Name
            End If
        Next lColumn

        For lColumn = 1 To lNumberOfColumns
            lsColumn = lsLevelNames(lColumn)
            lclsPolygonLevel = New clsPolygonLevel

            ' lRow is passed ByRef and PolygonLevelCell moves it on by one each time, so the reads
            ' below must follow the stored layout exactly. For a level with one polygon of two
            ' lines: rows 1 to 3 are the level's name, polygon count and lock count; rows 4 to 9
            ' are the polygon's name, Exclude, Exclusionary, Style, Grouped and line count; rows
            ' 10 to 19 are the headers; rows 20 to 27 are the coordinates.
            lRow = 1
            lclsPolygonLevel.Name = PolygonLevelCell(lrsPolygonLevels, lsColumn, lRow)
            ' A row past the end of the column reads as "" and CInt("") raises an error, so a
            ' truncated column goes to the handler.
            lNumberOfPolygons = CInt(PolygonLevelCell(lrsPolygonLevels, lsColumn, lRow))
            lclsPolygonLevel.NumberOfLocks = CInt(PolygonLevelCell(lrsPolygonLevels, lsColumn, lRow))

            For lPolygon = 1 To lNumberOfPolygons
                lclsPolygon = New clsPolygonStructure
                lclsPolygon.Name = PolygonLevelCell(lrsPolygonLevels, lsColumn, lRow)
                lclsPolygon.Exclude = CBool(PolygonLevelCell(lrsPolygonLevels, lsColumn, lRow))
                lclsPolygon.Exclusionary = CBool(PolygonLevelCell(lrsPolygonLevels, lsColumn, lRow))
                lclsPolygon.Style = CInt(PolygonLevelCell(lrsPolygonLevels, lsColumn, lRow))
                lclsPolygon.Grouped = CBool(PolygonLevelCell(lrsPolygonLevels, lsColumn, lRow))
                lNumberOfLines = CInt(PolygonLevelCell(lrsPolygonLevels, lsColumn, lRow))

                ' Ten header rows are always used for each polygon, whether or not they hold text.
                For lHeader = 1 To 10
                    lclsPolygon.MetaData(lHeader) = PolygonLevelCell(lrsPolygonLevels, lsColumn, lRow)
                Next lHeader

                ' The lines are sized first, so each segment below is written in place and keeps
                ' its position as LineID.
                lclsPolygon.SetNumberOfLinesUpFront(lNumberOfLines)
                For lLine = 1 To lNumberOfLines
                    ldFirstX = CDbl(PolygonLevelCell(lrsPolygonLevels, lsColumn, lRow))
                    ldFirstY = CDbl(PolygonLevelCell(lrsPolygonLevels, lsColumn, lRow))
                    ldSecondX = CDbl(PolygonLevelCell(lrsPolygonLevels, lsColumn, lRow))
                    ldSecondY = CDbl(PolygonLevelCell(lrsPolygonLevels, lsColumn, lRow))
                    ' Each segment is stored as its two end points, first X and Y and then second
                    ' X and Y.
                    lclsPolygon.AddLineSegmentWithSimpleCoordinates(lLine, ldFirstX, ldFirstY, ldSecondX, ldSecondY)
                Next lLine

                lclsPolygonLevel.CollectionOfPolygonsAtThisLevel.AddAnExistingPolygonStructureToTheCollection(lclsPolygon)
            Next lPolygon

            acolPolygonLevels.AddExistingPolygonLevel(lclsPolygonLevel)
        Next lColumn

        lrsPolygonLevels.Close()
        ' The count comes from the collection, so it matches what was actually added.
        alNumberOfLevels = acolPolygonLevels.Count

        ' The captions are kept in their own table, written beside this one.
        Call ReadPolygonCaptions(adbSADAFile, acolPolygonLevels)
        Exit Sub

' Levels completed before the failure stay in the collection, and alNumberOfLevels counts them.
ErrorHandler:
        MsgBox("Error (" & Err.Description & ") reading the polygon levels.")
        alNumberOfLevels = acolPolygonLevels.Count
    End Sub

    ''' <summary>
    ''' The text of one cell of the "Polygon Levels" table, at row alRow of column asColumn; alRow
    ''' then moves to the next row. A Null cell reads as "".
    ''' </summary>
    Private Function PolygonLevelCell(ByRef arsPolygonLevels As DAO.Recordset, ByRef asColumn As String, ByRef alRow As Integer) As String
        ' Each cell is found by key on the TableIndexer index set by the caller.
        arsPolygonLevels.Seek("=", alRow)
        ' The row moves on before the checks, so a missing or Null cell still uses up its row and
        ' the later cells stay aligned.
        alRow = alRow + 1
        If arsPolygonLevels.NoMatch Then
            PolygonLevelCell = ""
        ElseIf IsDBNull(arsPolygonLevels.Fields(asColumn).Value) Then
            PolygonLevelCell = ""
        Else
            PolygonLevelCell = CStr(arsPolygonLevels.Fields(asColumn).Value)
        End If
    End Function

    ''' <summary>
    ''' The reader for ConstructLegendTable: each column of "Expanded Legend Collection" but
    ''' TableIndexer is a legend, with its single values in rows 1 to 20, its thresholds in rows 51
    ''' to 50 + n and its category colours in rows 51 + n to 50 + 2n (n from row 7). Each legend
    ''' read replaces the one of the same key in acolLegends; legends the file does not hold stay.
    ''' </summary>
    Public Sub ReadExpandedLegendCollection(ByRef adbSADAFile As DAO.Database, ByRef acolLegends As colLegends)

        Dim lrsLegends As DAO.Recordset
        Dim lsKeys() As String
        Dim lNumberOfLegends As Integer
        Dim lColumn As Integer
        Dim lCategory As Integer
        Dim lNumberOfCategories As Integer
        Dim lsColumn As String
        Dim lclsLegend As clsLegend
        Dim lclsExistingLegend As clsLegend

        ' A file without the legend table returns at once, leaving acolLegends as passed in, even
        ' when that is Nothing.
        On Error Resume Next
        lrsLegends = adbSADAFile.OpenRecordset("Expanded Legend Collection")
        If Err.Number <> 0 Then
            Err.Clear()
            Exit Sub
        End If
        On Error GoTo ErrorHandler

        ' The collection is created only once the table is known to exist, and legends already in
        ' it are kept.
        If acolLegends Is Nothing Then acolLegends = New colLegends
        lrsLegends.Index = "TableIndexer"

        ' Every field other than TableIndexer names one legend, and the legends are taken in field
        ' order.
        For lColumn = 0 To lrsLegends.Fields.Count - 1
            If lrsLegends.Fields(lColumn).Name <> "TableIndexer" Then
                lNumberOfLegends = lNumberOfLegends + 1
                ReDim Preserve lsKeys(lNumberOfLegends)
                lsKeys(lNumberOfLegends) = lrsLegends.Fields(lColumn).Name
            End If
        Next lColumn

        For lColumn = 1 To lNumberOfLegends
            lsColumn = lsKeys(lColumn)
            ' Each fallback handed to LegendCell is the new legend's own value, so a missing, Null
            ' or empty row keeps the clsLegend default.
            lclsLegend = New clsLegend

            ' Transparency goes first, because the colour setters below apply it.
            lclsLegend.Transparency = CInt(LegendCell(lrsLegends, lsColumn, 16, "255"))
            ' The key falls back to the column name when row 1 is empty.
            lclsLegend.Key = LegendCell(lrsLegends, lsColumn, 1, lsColumn)
            lclsLegend.Style = CInt(LegendCell(lrsLegends, lsColumn, 2, CStr(lclsLegend.Style)))
            lclsLegend.FontName = LegendCell(lrsLegends, lsColumn, 3, lclsLegend.FontName)
            lclsLegend.FontSize = CInt(LegendCell(lrsLegends, lsColumn, 4, CStr(lclsLegend.FontSize)))
            lclsLegend.NumberFormat = LegendCell(lrsLegends, lsColumn, 5, lclsLegend.NumberFormat)
            lclsLegend.EvenSpacing = CBool(LegendCell(lrsLegends, lsColumn, 6, CStr(lclsLegend.EvenSpacing)))
            ' The count has a fallback of 0, so a legend without row 7 gets no categories.
            lNumberOfCategories = CInt(LegendCell(lrsLegends, lsColumn, 7, "0"))
            lclsLegend.VirtualCategoryTop = CDbl(LegendCell(lrsLegends, lsColumn, 8, CStr(lclsLegend.VirtualCategoryTop)))
            lclsLegend.VirtualCategoryBottom = CDbl(LegendCell(lrsLegends, lsColumn, 9, CStr(lclsLegend.VirtualCategoryBottom)))
            lclsLegend.FixedContinuousLegend = CBool(LegendCell(lrsLegends, lsColumn, 10, CStr(lclsLegend.FixedContinuousLegend)))
            lclsLegend.FixedContinuousLegendMaximum = CDbl(LegendCell(lrsLegends, lsColumn, 11, CStr(lclsLegend.FixedContinuousLegendMaximum)))
            lclsLegend.FixedContinuousLegendMinimum = CDbl(LegendCell(lrsLegends, lsColumn, 12, CStr(lclsLegend.FixedContinuousLegendMinimum)))
            lclsLegend.NumbersTooHighRGBColorNumber = CInt(LegendCell(lrsLegends, lsColumn, 13, CStr(lclsLegend.NumbersTooHighRGBColorNumber)))
            lclsLegend.NumbersTooLowRGBNumber = CInt(LegendCell(lrsLegends, lsColumn, 14, CStr(lclsLegend.NumbersTooLowRGBNumber)))
            lclsLegend.Editable = CBool(LegendCell(lrsLegends, lsColumn, 15, CStr(lclsLegend.Editable)))
            lclsLegend.NumberOfLocks = CInt(LegendCell(lrsLegends, lsColumn, 17, CStr(lclsLegend.NumberOfLocks)))
            lclsLegend.NumberNotFoundRGBColorNumber = CInt(LegendCell(lrsLegends, lsColumn, 18, CStr(lclsLegend.NumberNotFoundRGBColorNumber)))
            lclsLegend.TransparencyIsEditable = CBool(LegendCell(lrsLegends, lsColumn, 19, CStr(lclsLegend.TransparencyIsEditable)))
            lclsLegend.NumberNotFoundEditable = CBool(LegendCell(lrsLegends, lsColumn, 20, CStr(lclsLegend.NumberNotFoundEditable)))

            If lNumberOfCategories > 0 Then
                ' The count is set before any category slot is written.
                lclsLegend.NumberOfCategories = lNumberOfCategories
                For lCategory = 1 To lNumberOfCategories
                    ' With 3 categories, the thresholds are rows 51 to 53 and the colours are rows
                    ' 54 to 56.
                    lclsLegend.CategoryThreshold(lCategory) = CDbl(LegendCell(lrsLegends, lsColumn, 50 + lCategory, "0"))
                Next lCategory
                For lCategory = 1 To lNumberOfCategories
                    lclsLegend.CategoryRGBNumber(lCategory) = CInt(LegendCell(lrsLegends, lsColumn, 50 + lNumberOfCategories + lCategory, "0"))
                Next lCategory
            End If

            ' A legend of the same key is replaced; an unknown key raises an error that is skipped.
            On Error Resume Next
            ' Reset first so that a failed lookup leaves Nothing rather than the previous legend,
            ' which would otherwise cause a wrong Remove.
            lclsExistingLegend = Nothing
            lclsExistingLegend = acolLegends.Item(lclsLegend.Key)
            If Not lclsExistingLegend Is Nothing Then acolLegends.Remove(lclsLegend.Key)
            Err.Clear()
            ' The handler is restored before Add, so a failure there is reported rather than
            ' passed over.
            On Error GoTo ErrorHandler
            acolLegends.Add(lclsLegend, lclsLegend.Key)
        Next lColumn

        lrsLegends.Close()
        Exit Sub

' Legends added before the failure stay in acolLegends.
ErrorHandler:
        MsgBox("Error (" & Err.Description & ") reading the legend definitions.")
    End Sub

    ''' <summary>
    ''' The text in row alRow of the legend column asColumn, or asDefault when the row is missing or
    ''' the cell is Null or empty.
    ''' </summary>
    Private Function LegendCell(ByRef arsLegends As DAO.Recordset, ByRef asColumn As String, ByVal alRow As Integer, ByVal asDefault As String) As String
        ' The default is set first, so each early exit below returns it.
        LegendCell = asDefault
        ' alRow is passed ByVal because legend rows are addressed by fixed numbers and not read in
        ' sequence.
        arsLegends.Seek("=", alRow)
        If arsLegends.NoMatch Then Exit Function
        If IsDBNull(arsLegends.Fields(asColumn).Value) Then Exit Function
        ' An empty string is treated like a missing cell, so a stored empty value cannot override
        ' the default.
        If CStr(arsLegends.Fields(asColumn).Value) = "" Then Exit Function
        LegendCell = CStr(arsLegends.Fields(asColumn).Value)
    End Function

    ''' <summary>
    ''' Shows frmContaminantMatch so the user pairs each new contaminant (asNewNames) with one of
    ''' the existing ones (asOldNames), starting from the smart-match groups (0 none, 1 partial, 2
    ''' matched) and recommendations. alNewToOldMatchIds(i) returns the chosen 1-based old position
    ''' for new contaminant i, or 0; abOfficiallyMatched(i) says whether it was paired and
    ''' aiNumberOfMatches counts the pairs. abSuccess is False when the user quit matching.
    ''' </summary>
    Public Sub MatchUpContaminantSets(ByRef asNewNames() As String, ByRef asNewCas() As String, ByRef asOldNames() As String, ByRef asOldCas() As String, ByRef alSmartMatchResults() As Integer, ByRef alSmartMatchRecommendations() As Integer, ByRef abOfficiallyMatched() As Boolean, ByRef aiNumberOfMatches As Integer, ByRef alNewToOldMatchIds() As Integer, ByRef asCaption As String, ByRef abSuccess As Boolean)

        Dim lfrmContaminantMatch As frmContaminantMatch
        Dim lNumberOfNew As Integer
        Dim lNumberOfOld As Integer
        Dim lIndex As Integer

        ' Cleared first, so only the explicit success paths below report success.
        abSuccess = False
        aiNumberOfMatches = 0

        ' With no new contaminants there is nothing to pair. The call succeeds, and the two output
        ' arrays are left as they were.
        If asNewNames Is Nothing Then
            abSuccess = True
            Exit Sub
        End If
        lNumberOfNew = UBound(asNewNames)
        ' Sized, and so cleared, before the old list is checked, so each early return below
        ' reports every new contaminant as unmatched (False and 0).
        ReDim abOfficiallyMatched(lNumberOfNew)
        ReDim alNewToOldMatchIds(lNumberOfNew)

        ' With nothing to match against, every new contaminant simply stays unmatched.
        If asOldNames Is Nothing Then
            abSuccess = True
            Exit Sub
        End If
        lNumberOfOld = UBound(asOldNames)
        ' An upper bound of 0 means the one-based list has no entries.
        If lNumberOfNew = 0 Or lNumberOfOld = 0 Then
            abSuccess = True
            Exit Sub
        End If

        ' The form gets the new names with their CAS numbers and smart-match data, and the old
        ' names as the choices. asNewCas and both smart-match arrays are read at the same indices
        ' as asNewNames, so they must reach lNumberOfNew.
        lfrmContaminantMatch = New frmContaminantMatch
        With lfrmContaminantMatch
            .Text = asCaption
            .NumberOfContaminantsToMatch = lNumberOfNew
            For lIndex = 1 To lNumberOfNew
                .ContaminantNamesToBeRegistered(lIndex) = asNewNames(lIndex)
                .CASNumbersForContaminantNamesToBeRegistered(lIndex) = asNewCas(lIndex)
                .SmartMatchResults(lIndex) = alSmartMatchResults(lIndex)
                .SmartMatchIndexRecommendations(lIndex) = alSmartMatchRecommendations(lIndex)
                ' Every new contaminant starts unregistered with index 0; only the user's choices
                ' change this.
                .OfficiallyRegistered(lIndex) = False
                .RegisteredContaminantIndex(lIndex) = 0
            Next lIndex
            .NumberOfMatchupChoices = lNumberOfOld
            For lIndex = 1 To lNumberOfOld
                .ContaminantMatchUpChoices(lIndex) = asOldNames(lIndex)
                .CasNumbersForContaminantMatchUpChoices(lIndex) = asOldCas(lIndex)
            Next lIndex

            .ShowTheForm()

            ' The results are read as soon as ShowTheForm returns. When the user did not complete
            ' registration, the outputs keep the cleared values.
            abSuccess = .CompletedRegistration
            If abSuccess Then
                For lIndex = 1 To lNumberOfNew
                    ' An unregistered entry may hold -1 from an undone registration; it counts as no
                    ' match.
                    If .OfficiallyRegistered(lIndex) And .RegisteredContaminantIndex(lIndex) > 0 Then
                        abOfficiallyMatched(lIndex) = True
                        ' For example, a contaminant registered to choice 4 returns 4, meaning the
                        ' fourth entry of asOldNames.
                        alNewToOldMatchIds(lIndex) = .RegisteredContaminantIndex(lIndex)
                        aiNumberOfMatches = aiNumberOfMatches + 1
                    End If
                Next lIndex
            End If

            ' Unloaded whether or not registration was completed.
            .UnloadNoMatterWhat()
        End With
        lfrmContaminantMatch = Nothing

    End Sub

End Module
