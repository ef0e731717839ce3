Option Strict Off
Option Explicit On

Imports System.Math
Imports DAO

Partial Module modGeneralModeling

    ''' <summary>
    ''' Totals block counts and volumes per remediation category over every node of every layer.
    ''' adTheEstimatedValues is read from index 1 and must hold NumberOfX * NumberOfY *
    ''' NumberOfLayers entries past index 0.
    ''' </summary>
    Public Sub DetermineRemedialVolumes(ByRef aclsRemedialDesign As clsRemedialDesign, ByRef adTheEstimatedValues() As Double, ByRef aclsGridDefinition As clsGridDefinition, ByRef acolLayers As colLayer, ByRef abReportLayerMixing As Boolean, ByRef abLayerMixingWasReported As Boolean)
        '*****************************************************************
        'REQUIRES: volume in the no connectivity approach
        '*****************************************************************
        'MODIFICATIONS: 5.0
        '   1. changed the input variable so that it uses the assigned ZThickness value rather than forcing a 1 to be used
        '   2. added tests for when the layer has ZThickness = 0 to handle cases when 2d layers are present and there
        '       is no defined thickness (which is how I originally envisioned the 2D layers)
        '   3. differentiated the volumes for the 3D layers versus the 2D layers
        '*****************************************************************

        Dim lLayer As Integer
        Dim SADAConstants As New clsSADAConstants
        Dim dArea As Double
        Dim lXNodes As Integer, lYNodes As Integer
        Dim ColumnMx As Integer
        Dim RowMx As Integer
        Dim Layermx As Integer
        Dim lElement As Integer
        Dim dValue As Double
        Dim bZeroThickness, bNonZeroThickness As Boolean
        Dim aclsLayer As clsLayer

        'Initialize variables...
        Layermx = acolLayers.NumberOfLayers
        lXNodes = aclsGridDefinition.NumberOfX
        lYNodes = aclsGridDefinition.NumberOfY

        bNonZeroThickness = False
        bZeroThickness = False
        For Each aclsLayer In acolLayers
            If aclsLayer.ZThickness = 0 Then
                bZeroThickness = True
            Else
                bNonZeroThickness = True
            End If
        Next aclsLayer

        If bZeroThickness And bNonZeroThickness Then
            ' The mixing message appears only for a mixed scheme and only when the caller asks for
            ' it. Neither flag is cleared here, so the caller decides whether later calls show it
            ' again.
            If abReportLayerMixing = True Then
                MsgBox("You have a layering scheme that mixes two dimensional layers (layers with thickness = 0) and three dimensional layers (layers with thickness > 0). " _
                    & "Note that 2d layers have no thickness and therefore no volume. Any blocks in your 2d layer(s) that require remediation will be included in the total number of blocks to remediate. " _
                    & "However since there is no volume associated with these blocks, they will not contribute to the overall volume calculation. " _
                    & "For these type of layers to contribute, you must revisit the layer setup and assign them a non-zero thickness.")
                abLayerMixingWasReported = True
            End If
        End If

        ' Totals are zeroed first so the design object holds only this call's counts and does not
        ' accumulate across calls.
        With aclsRemedialDesign
            .NumberOfBlocks_FailsCriteria = 0
            .NumberOfBlocks_MightBeLessThanCriteria = 0
            .NumberOfBlocks_MightBeMoreThanCriteria = 0
            .NumberOfBlocks_PassesCriteria = 0
            .NumberOfBlocks_Overburden = 0
            .Volume_FailsCriteria = 0
            .Volume_MightBeLessThanCriteria = 0
            .Volume_MightBeMoreThanCriteria = 0
            .Volume_PassesCriteria = 0
            .Volume_Overburden = 0
        End With

        'Loop through and determine the volume for the given layer...
        For lLayer = 1 To Layermx
            For ColumnMx = 1 To lYNodes
                For RowMx = 1 To lXNodes
                    ' One-based flat index ordered layer, then Y row, then X column. ColumnMx
                    ' walks Y and RowMx walks X. Example: with 4 X nodes and 3 Y nodes, layer 2, Y
                    ' row 3, X column 2 gives 12 + 8 + 2 = 22.
                    lElement = (lLayer - 1) * lXNodes * lYNodes + (ColumnMx - 1) * lXNodes + RowMx
                    dValue = adTheEstimatedValues(lElement)
                    ' Category codes are 1 fails, 5 might be less, 4 might be more, 3 passes and 2
                    ' overburden. Any other value is neither counted nor given volume.
                    If dValue = 1 Then
                        aclsRemedialDesign.NumberOfBlocks_FailsCriteria = aclsRemedialDesign.NumberOfBlocks_FailsCriteria + 1
                        ' Layers are looked up by the string of their number, so the collection
                        ' must be keyed "1" through NumberOfLayers.
                        If acolLayers.Item(CStr(lLayer)).ZThickness > 0 Then
                            ' Block volume is layer thickness times cell size. Example: a layer 2
                            ' thick on a 10 by 10 cell adds 200.
                            aclsRemedialDesign.Volume_FailsCriteria = aclsRemedialDesign.Volume_FailsCriteria + acolLayers.Item(CStr(lLayer)).ZThickness * aclsGridDefinition.XSize * aclsGridDefinition.YSize
                        Else
                            ' A zero-thickness block adds its plan area only when no layer has any
                            ' thickness, so an all-2D scheme reports area in the volume fields. In
                            ' a mixed scheme such blocks are counted but add no volume, as the
                            ' message above warns. The four branches below follow the same rule.
                            If Not bNonZeroThickness Then aclsRemedialDesign.Volume_FailsCriteria = aclsRemedialDesign.Volume_FailsCriteria + aclsGridDefinition.XSize * aclsGridDefinition.YSize
                        End If
                    ElseIf dValue = 5 Then
                        aclsRemedialDesign.NumberOfBlocks_MightBeLessThanCriteria = aclsRemedialDesign.NumberOfBlocks_MightBeLessThanCriteria + 1
                        If acolLayers.Item(CStr(lLayer)).ZThickness > 0 Then
                            aclsRemedialDesign.Volume_MightBeLessThanCriteria = aclsRemedialDesign.Volume_MightBeLessThanCriteria + acolLayers.Item(CStr(lLayer)).ZThickness * aclsGridDefinition.XSize * aclsGridDefinition.YSize
                        Else
                            If Not bNonZeroThickness Then aclsRemedialDesign.Volume_MightBeLessThanCriteria = aclsRemedialDesign.Volume_MightBeLessThanCriteria + aclsGridDefinition.XSize * aclsGridDefinition.YSize
                        End If
                    ElseIf dValue = 4 Then
                        aclsRemedialDesign.NumberOfBlocks_MightBeMoreThanCriteria = aclsRemedialDesign.NumberOfBlocks_MightBeMoreThanCriteria + 1
                        If acolLayers.Item(CStr(lLayer)).ZThickness > 0 Then
                            aclsRemedialDesign.Volume_MightBeMoreThanCriteria = aclsRemedialDesign.Volume_MightBeMoreThanCriteria + acolLayers.Item(CStr(lLayer)).ZThickness * aclsGridDefinition.XSize * aclsGridDefinition.YSize
                        Else
                            If Not bNonZeroThickness Then aclsRemedialDesign.Volume_MightBeMoreThanCriteria = aclsRemedialDesign.Volume_MightBeMoreThanCriteria + aclsGridDefinition.XSize * aclsGridDefinition.YSize
                        End If
                    ElseIf dValue = 3 Then
                        aclsRemedialDesign.NumberOfBlocks_PassesCriteria = aclsRemedialDesign.NumberOfBlocks_PassesCriteria + 1
                        If acolLayers.Item(CStr(lLayer)).ZThickness > 0 Then
                            aclsRemedialDesign.Volume_PassesCriteria = aclsRemedialDesign.Volume_PassesCriteria + acolLayers.Item(CStr(lLayer)).ZThickness * aclsGridDefinition.XSize * aclsGridDefinition.YSize
                        Else
                            If Not bNonZeroThickness Then aclsRemedialDesign.Volume_PassesCriteria = aclsRemedialDesign.Volume_PassesCriteria + aclsGridDefinition.XSize * aclsGridDefinition.YSize
                        End If
                    ElseIf dValue = 2 Then
                        aclsRemedialDesign.NumberOfBlocks_Overburden = aclsRemedialDesign.NumberOfBlocks_Overburden + 1
                        If acolLayers.Item(CStr(lLayer)).ZThickness > 0 Then
                            aclsRemedialDesign.Volume_Overburden = aclsRemedialDesign.Volume_Overburden + acolLayers.Item(CStr(lLayer)).ZThickness * aclsGridDefinition.XSize * aclsGridDefinition.YSize
                        Else
                            If Not bNonZeroThickness Then aclsRemedialDesign.Volume_Overburden = aclsRemedialDesign.Volume_Overburden + aclsGridDefinition.XSize * aclsGridDefinition.YSize
                        End If
                    End If
                Next RowMx
            Next ColumnMx
        Next lLayer


        SADAConstants = Nothing

    End Sub

    Public Sub CreateSubsetOfNodesThatMayMinimizeAreaOfConcernOld(ByRef adbSADAFile As DAO.Database, ByRef aclsGridDefinition As clsGridDefinition, ByRef acolLayers As colLayer, ByRef abIncludeKrig() As Boolean, ByRef adWouldRemediateAtThisMoment() As Double, ByRef alNumberOfCandidates As Integer, ByRef abMinimizeAreaOfConcern As Boolean)
        ' Lets the delete below go on when the temporary table does not exist yet. It stays in
        ' force for the whole method, so later DAO errors do not stop it either.
        On Error Resume Next
        Dim lLayer, lRow, lColumn As Integer
        Dim alXResolution As Integer
        Dim alYResolution As Integer
        Dim alLayerResolution As Integer
        Dim alObservedNumberOfNodes As Integer
        Dim lCandidateCounter As Integer

        ' The temporary table is dropped and rebuilt on every call, so earlier candidate rows
        ' never survive.
        adbSADAFile.TableDefs.Delete("Candidate Nodes for Minimizing Area Of Concern_Temp")


        Dim adaNewTable As DAO.TableDef
        adaNewTable = adbSADAFile.CreateTableDef("Candidate Nodes for Minimizing Area Of Concern_Temp")

        'populate the table structure parameters
        Dim adaField As DAO.Field
        Dim aIndex As DAO.Index

        adaField = adaNewTable.CreateField("TableIndexer", DataTypeEnum.dbLong)
        adaNewTable.Fields.Append(adaField)
        adaField = adaNewTable.CreateField("X ID", DataTypeEnum.dbLong)
        adaNewTable.Fields.Append(adaField)
        adaField = adaNewTable.CreateField("Y ID", DataTypeEnum.dbLong)
        adaNewTable.Fields.Append(adaField)
        adaField = adaNewTable.CreateField("Layer ID", DataTypeEnum.dbLong)
        adaNewTable.Fields.Append(adaField)

        aIndex = adaNewTable.CreateIndex("TableIndexer")
        aIndex.Primary = True
        aIndex.Unique = True
        ' The index field is created by name only and binds to the TableIndexer field appended
        ' above.
        adaField = adaNewTable.CreateField("TableIndexer")
        aIndex.Fields.Append(adaField)
        adaNewTable.Indexes.Append(aIndex)
        ' Appended after its fields and index are attached, so the table is created with both.
        adbSADAFile.TableDefs.Append(adaNewTable)

        Dim resultsRecords As DAO.Recordset
        resultsRecords = adbSADAFile.OpenRecordset("Candidate Nodes for Minimizing Area Of Concern_Temp")
        resultsRecords.Index = "TableIndexer"

        'Establish the resolution variables
        alLayerResolution = acolLayers.Count
        alYResolution = aclsGridDefinition.NumberOfY
        alXResolution = aclsGridDefinition.NumberOfX

        'Assign a node to the nodes file for each point on the grid
        alObservedNumberOfNodes = 0
        lCandidateCounter = 0
        ' The layer, Y, X loop order follows the one-based flat index, so lCandidateCounter equals
        ' the node index. abIncludeKrig therefore needs NumberOfX * NumberOfY * Count entries past
        ' index 0.
        For lLayer = 1 To alLayerResolution
            For lRow = 1 To alYResolution
                For lColumn = 1 To alXResolution
                    lCandidateCounter = lCandidateCounter + 1
                    If abIncludeKrig(lCandidateCounter) = True Then
                        alObservedNumberOfNodes = alObservedNumberOfNodes + 1
                        With resultsRecords
                            .AddNew()
                            .Fields("X ID").Value = lColumn
                            .Fields("Y ID").Value = lRow
                            .Fields("Layer ID").Value = lLayer
                            ' TableIndexer numbers only the included nodes, from 1 with no gaps.
                            ' It is not the grid index, which X ID, Y ID and Layer ID carry.
                            .Fields("TableIndexer").Value = alObservedNumberOfNodes
                            .Update()
                        End With
                    End If
                Next lColumn
            Next lRow
        Next lLayer
        resultsRecords.Close()

        alNumberOfCandidates = alObservedNumberOfNodes

        resultsRecords = Nothing

    End Sub

    Public Sub DevelopBetaDistributionPlot(ByRef adX() As Double, ByRef adY() As Double, ByRef adAlpha As Double, ByRef adBeta As Double)

        Dim lCount As Integer
        Dim dRadianAngle As Double
        Dim dValue As Double
        Dim lNumberOfValues As Integer

        lNumberOfValues = 100
        ' Indices 0 to 98 are allocated but the loop fills only 1 to 98, so index 0 stays at x =
        ' 0, y = 0.
        ReDim adX(0 To lNumberOfValues - 2)
        ReDim adY(0 To lNumberOfValues - 2)
        For lCount = 2 To lNumberOfValues - 1
            ' x runs from 1/99 (about 0.0101) to 98/99 (about 0.9899). The ends 0 and 1 are left
            ' out because the beta density is unbounded there when alpha or beta is below 1.
            dValue = (lCount - 1) / (lNumberOfValues - 1)
            ' dRadianAngle holds the density value here.
            dRadianAngle = betafunctionpdf(adAlpha, adBeta, dValue)
            adX(lCount - 1) = dValue
            adY(lCount - 1) = dRadianAngle
        Next lCount

    End Sub

    Public Sub DevelopLISAProductMap(ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef adData() As Double, ByRef abThreeDimensional As Boolean, _
ByRef acolLayers As colLayer, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef acolVariographySets As colVariographySets, ByRef abLogTransformed As Boolean, ByRef adLISAProduct() As Double, ByRef abIncludeBlock() As Boolean, ByRef adThePointValues() As Double, ByRef abIncludePoint() As Boolean, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef alChemicalID As Integer, ByRef afrmProgress As frmAdvancedProgress, ByRef aclsResultDocumentation As clsResultDocumentation)

        '******************************************************************
        'REQUIRES: 
        '   aclsStoredModelResults  This holds the results from the same modeling approach applied to the same 
        '                           spatial domain and for the same medium layer thickness as what the user is
        '                           to be working with. It will pass values for abThreeDimensional,
        '                           alGSLIBEstimationOption, and adGSLIBEstimationOption. The values for the 2 GSLIB 
        '                           variables are strictly auxiliary storage. If populated with data, SADA will
        '                           give the user the option of using these in lieu of running GSLIB.
        '   aclsDataQueryTools      Passes the spatial query file to determine whether the user wants to use all the data
        '                           are just the selected data in the spatial query. 
        '   adX()                   Array containing the X coordinates in the data file. It starts at index 1, with index 0
        '                           reserved for future computations. 
        '   adY()                   Array containing the Y coordinates in the data file. It starts at index 1, with index 0
        '                           reserved for future computations. 
        '   adZ()                   Array containing the Z coordinates in the data file. It starts at index 1, with index 0
        '                           reserved for future computations. 
        '   adData()                Values in the integrated database. It starts at index 1, with index 0
        '                           reserved for future computations. 
        '   abThreeDimensional      True if layers are nonzero thickness and we need to develop the kriged surface for the
        '                           screening criterion on a 3D basis. LISA then becomes the 
        '                           sum of the kriged surface across each layer. In 2D, the kriged surface is reported
        '                           then LISA becomes the cumulative sum of the kriged surface across each layer. Either way
        '                           LISA(i, j, k e {1,...,n}) = Sum(S(i, j, 2:k)).
        '   acolLayers              Contains the details on the layers to be used in the analysis. Properties are
        '                           described in the class definition for the layer definitions.
        '   aclsGeospatialParameters    A large and complex class defined in clsGeospatialParameters.cls. The definition
        '                           for this class has detailed information on all the properties stored in that class.
        '   aclsStoredModelResults  Conditional on data and/or parameter estimates for same approach in same spatial
        '                           domain and for the same layers. Details in class object.
        '******************************************************************

        On Error GoTo LocalError

        '*****************************************************************
        ' MODIFICATIONS: 5.0
        '   1. enhanced the way the grid is handled
        '   2. now adds visualization details directly to the grid parameters document rather than instantiating these values at the beginning of the method
        '   3. Now passing point values so that measured values are passed in the "real" format - no transform - normal or log
        '   4. Made changes throughout the method to work with the geoparamaters for orientation
        '*****************************************************************

        'Declare variables...
        Dim alLoopCounter As Integer
        ' Appends this method's name to the caller's location, which builds a backslash path of
        ' nested method names.
        Dim sTitle As String = aclsErrorReport.ErrorLocation & "\DevelopLISAProductMap"
        Dim adTheVarianceArray() As Double
        Dim adTheEstimatedValues() As Double
        Dim alNumberOfDataValues As Integer
        Dim lNumberOfIncludedValues As Integer
        Dim SADAConstants As New clsSADAConstants
        Dim adLowerPercentileValues() As Double
        Dim adUpperPercentileValues() As Double
        Dim adTheXArray() As Double
        Dim adTheYArray() As Double
        Dim adTheZArray() As Double
        Dim adTheDataArray() As Double

        'Initialize variables...
        aclsErrorReport.ErrorLocation = sTitle
        aclsResultDocumentation.Clear()
        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)
        aclsResultDocumentation.AddGridInformation(aclsGeospatialParameters.GridDefinition)
        ' Index 0 is reserved, so the upper bound equals the number of data points.
        alNumberOfDataValues = UBound(adX)

        'Create the array of included blocks to be used for kriging...
        SADAConstants = Nothing
        ' Sized for every grid node plus the unused index 0.
        ReDim adLISAProduct(0 To aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count)

        ' Fills the block and point inclusion flags. It must run before the next call, which reads
        ' abIncludePoint to choose the points to keep.
        ConfigureSpatialInclusions(8, adX, adY, adZ, acolLayers, aclsGeospatialParameters.GridDefinition, abIncludeBlock, abIncludePoint, aclsErrorReport, aclsDataQueryTools.MediaData, 0)
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        'Create the array of data values to be used for kriging. This array will be the array of data values AFTER exclusion zones have been declared. That is - the values used in this array
        'are REAL and will be the same array created in the remdesignmediation method. The variable holds the same name...
        Call ProduceArrayOfIncludedPointsFromCompleteSetOfPoints( _
            adData, _
            adX, _
            adY, _
            adZ, _
            abIncludePoint, _
            adTheZArray, _
            adTheYArray, _
            adTheXArray, _
            adTheDataArray, _
            abUseOnlySelectedDataForInterpolation, _
            lNumberOfIncludedValues, _
            aclsErrorReport)

        If aclsErrorReport.ErrorID <> 0 Then Exit Sub
        ' With no points left after exclusions no map can be made, so ErrorID -1 is returned and
        ' abOk is not set.
        If lNumberOfIncludedValues = 0 Then
            aclsErrorReport.ErrorDescription = "No data are available for completing the map."
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If

        'Run the kriging procedure based on the parameters defined by the user from above...
        ProduceRawContourMap(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, aclsGeospatialParameters, _
            adTheZArray, adTheYArray, adTheXArray, adTheDataArray, _
            acolVariographySets, abLogTransformed, abThreeDimensional, _
            aclsGeospatialParameters.GSLIBEstimationOption, aclsGeospatialParameters.GSLIBEstimationParameter, _
            True, adTheEstimatedValues, adTheVarianceArray, False, 0, 0, _
            adUpperPercentileValues, adLowerPercentileValues, abIncludeBlock, False, _
            aclsErrorReport, alChemicalID, afrmProgress, False, Nothing, 0)
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        'Call the LISA calculation...
        CalculateLISAProductMap(adTheZArray, adTheYArray, adTheXArray, adTheDataArray, aclsGeospatialParameters, abIncludeBlock, adTheEstimatedValues, adLISAProduct, False, abOk, aclsErrorReport, Nothing, 0, Nothing)
        If aclsErrorReport.ErrorID <> 0 Or Not abOk Then Exit Sub

        'Developt the array of point values...

        ReDim adThePointValues(0 To alNumberOfDataValues)
        For alLoopCounter = 1 To alNumberOfDataValues
            adThePointValues(alLoopCounter) = 0
        Next alLoopCounter

' The normal path falls through to here and sets abOk True. The early Exit Sub returns above leave
' abOk as the caller passed it.
SuccessfulExit:
        abOk = True
        aclsErrorReport.ErrorLocation = sTitle
        Exit Sub
' After Err is recorded, control falls through to DataError, so abOk ends False.
LocalError:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
DataError:
        abOk = False

        Exit Sub
    End Sub

    Public Sub EstablishQualifiedNodesBasedOnNearFieldConstraint(ByRef abQualifiedNodes() As Boolean, ByRef adWouldRemediateAtThisMoment() As Double, ByRef abMinimizingAreaOfConcern As Boolean, ByRef aclsGridDefinition As clsGridDefinition, ByRef acolLayers As colLayer, ByRef alNearFieldScope As Integer, ByRef alNumberOfQualifiedNodes As Integer, ByRef afrmProgress As frmProgress, ByRef aclsErrorReport As clsErrorReport)

        '******************************************************************
        'REQUIRES:  alNearFieldScope The minimum distance from the candidate node such that a sample collected at any other
        '               node will be included in the calculation of the error kriging.
        '           acolLayers  Contains the details on the layers to be used in the analysis. Properties are
        '               described in the class definition for the layer definitions.
        '           aclsGridDefinition  Contains the complete description of the analysis grid.
        '           adWouldRemediateAtThisMoment()  An array that contains the remediation status for each node in the grid. It is
        '               in the order: X --> Y down --> Layer. It starts at index 1
        '               with index 0 reserved for generality. This variable is includes the data, excludes the data if
        '               remedwasdetermined is false, otherwise, does not include the data.
        '******************************************************************
        Dim lLayer, lColumn, lRow As Integer
        Dim lXStart, lXStop, lYStart, lYStop, lZStart, lZStop As Integer
        Dim lLayerMx, lRowMx, lColumnMx As Integer
        Dim lElement As Integer
        Dim lIndex As Integer
        Dim lScope As Integer
        Dim lDataSetDimension As Integer

        'Initialize variables...
        lDataSetDimension = aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY * acolLayers.NumberOfLayers
        ' Reallocated on every call, so flags from an earlier run are cleared. Index 0 is never
        ' set.
        ReDim abQualifiedNodes(0 To lDataSetDimension)
        alNumberOfQualifiedNodes = 0
        afrmProgress.MainTaskProgressBar.Max = lDataSetDimension
        afrmProgress.MainTaskProgressBar.Min = 1
        afrmProgress.SubTaskProgressBar.Max = 1
        afrmProgress.SubTaskProgressBar.Min = 0

        'Loop through all the nodes and determine outside of the node if any node is qualified. 
        'A node is qualified if: 
        'it is active as an uncertain area needing additional data AND
        'it is within the near field scope of any node that is within a remediated defined area
        ' This method can be applied for each of the three remedial scenarios.
        For lElement = 1 To lDataSetDimension
            ' The progress form is redrawn only every 10th node. DoEvents below still runs for
            ' every node so that Cancel is noticed promptly.
            If lElement Mod 10 = 0 Then
                afrmProgress.UpdateTheForm(afrmProgress.lblParentTask.Text, _
                CInt(afrmProgress.ParentTaskProgressBar.Value), _
                "Expanding Simulation Domain", _
                lElement, _
                "Will resume simulation shortly", _
                0, _
                "Expanding simulation search area")
            End If

            ' Under Option Strict Off the Boolean is widened to Double before comparing, with True
            ' becoming -1 and False 0. With the flag True, only nodes holding exactly -1 seed a
            ' neighbourhood. With it False, only nodes holding 0 do. Any other value never
            ' qualifies anything.
            If abMinimizingAreaOfConcern = adWouldRemediateAtThisMoment(lElement) Then

                Call DetermineRowColumnAndLayerFromIndex(aclsGridDefinition:=aclsGridDefinition, alIndex:=lElement, alXNode:=lColumn, alYNode:=lRow, alZNode:=lLayer)

                ' Each pass marks a cube of half-width lScope around the node, including the node
                ' itself and clipped to the grid. Every smaller pass is a subset of the last one,
                ' so the result is the cube of half-width alNearFieldScope. The same width applies
                ' across layers. Example: scope 1 at an interior node marks 27 nodes. If
                ' alNearFieldScope is 0 or less, nothing is marked.
                For lScope = 1 To alNearFieldScope
                    lZStart = Max(1, lLayer - lScope)
                    lZStop = Min(acolLayers.NumberOfLayers, lLayer + lScope)

                    For lLayerMx = lZStart To lZStop
                        lYStart = Max(1, lRow - lScope)
                        lYStop = Min(aclsGridDefinition.NumberOfY, lRow + lScope)

                        For lRowMx = lYStart To lYStop
                            lXStart = Max(1, lColumn - lScope)
                            lXStop = Min(aclsGridDefinition.NumberOfX, lColumn + lScope)

                            For lColumnMx = lXStart To lXStop
                                ' Same one-based layer, Y, X index as lElement.
                                lIndex = (lLayerMx - 1) * aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY + (lRowMx - 1) * aclsGridDefinition.NumberOfX + lColumnMx
                                abQualifiedNodes(lIndex) = True
                            Next lColumnMx
                        Next lRowMx
                    Next lLayerMx
                Next lScope
            End If

            System.Windows.Forms.Application.DoEvents()
            ' On cancel the form is unloaded and ErrorID -1 is returned. abQualifiedNodes then
            ' holds only what was marked so far, and alNumberOfQualifiedNodes stays 0.
            If afrmProgress.ProcessWasCanceled Then
                afrmProgress.UnloadTheForm()
                aclsErrorReport.ErrorID = -1
                Exit Sub
            End If

        Next lElement

        'Now count the number of qualified nodes
        For lElement = 1 To lDataSetDimension
            If abQualifiedNodes(lElement) = True Then alNumberOfQualifiedNodes = alNumberOfQualifiedNodes + 1
        Next lElement

    End Sub

    Public Sub FurtherReduceQualfiedNodesToThoseThatShouldMinOrMaxTheAreaOfConcern( _
    ByRef aclsGridDefinition As clsGridDefinition, _
    ByRef acolLayers As colLayer, _
    ByRef adWouldRemediateAtThisMoment() As Double, _
    ByRef abNodeIsWithinAPolygonOnAnActiveLayerAndIsSufficientDistanceFromNearestSample() As Boolean, _
    ByRef abReducedSetOfNodes() As Boolean, _
    ByRef alNumberOfCandidates As Integer, _
    ByRef abMinimizeAreaOfConcern As Boolean)
        On Error Resume Next
        Dim lElement As Integer
        Dim lNumberOfCandidates As Integer

        ' Under On Error Resume Next an unallocated input makes UBound fail and the count stays 0.
        ' The method then returns alNumberOfCandidates 0 and leaves abReducedSetOfNodes untouched.
        lNumberOfCandidates = UBound(abNodeIsWithinAPolygonOnAnActiveLayerAndIsSufficientDistanceFromNearestSample)
        alNumberOfCandidates = 0

        If lNumberOfCandidates > 0 Then
            ReDim abReducedSetOfNodes(0 To lNumberOfCandidates)
            ' Start from the input flags, then clear those that fail the area-of-concern test
            ' below.
            For lElement = 1 To lNumberOfCandidates
                abReducedSetOfNodes(lElement) = abNodeIsWithinAPolygonOnAnActiveLayerAndIsSufficientDistanceFromNearestSample(lElement)
            Next lElement
            For lElement = 1 To lNumberOfCandidates
                If abNodeIsWithinAPolygonOnAnActiveLayerAndIsSufficientDistanceFromNearestSample(lElement) = True Then
                    ' When minimizing, only nodes whose current value is 0 survive. When
                    ' maximizing, only nodes with a nonzero value survive. Nodes false in the
                    ' input stay false either way.
                    If abMinimizeAreaOfConcern Then
                        If Not adWouldRemediateAtThisMoment(lElement) = 0 Then
                            abReducedSetOfNodes(lElement) = False
                        End If
                    End If
                    If Not (abMinimizeAreaOfConcern) And _
                    adWouldRemediateAtThisMoment(lElement) = 0 Then
                        'Translation - if maximizing the area of concern and a value that is not the area of concern
                        'due to maximizing area of concern
                        abReducedSetOfNodes(lElement) = False
                    End If
                End If
                If abReducedSetOfNodes(lElement) = True Then
                    alNumberOfCandidates = alNumberOfCandidates + 1
                End If
            Next lElement
        End If


    End Sub

    Public Sub DetermineRowColumnAndLayerFromIndex(ByRef aclsGridDefinition As clsGridDefinition, _
    ByRef alIndex As Integer, _
    ByRef alXNode As Integer, _
    ByRef alYNode As Integer, _
    ByRef alZNode As Integer)

        '******************************************************************
        'REQUIRES: 
        '       aclsGridDefinition  The complete grid description for the project. This object is of class
        '           clsGridDefinition and is populated in accordance with the class definition for this object.
        '       alIndex  The index value for which the layer, row, and column are being determined.
        '
        'MODIFICATIONS:
        '2013.10.08 - revised the method so that it uses the GridDefinition
        '******************************************************************

        'Declare variables...
        Dim alModuloDifference As Integer
        Dim alMaxLayer As Integer
        Dim dResultsDouble1 As Double ' a carrier variable...
        Dim dResultsDouble2 As Double ' a carrier variable...
        Dim lNumberNodesPerSheet As Integer
        Dim lNumberNodesPerRowOrColumn As Integer


        lNumberNodesPerSheet = aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY
        lNumberNodesPerRowOrColumn = aclsGridDefinition.NumberOfX

        ' With an empty grid the method returns without assigning any output, so the caller's
        ' values stand.
        If lNumberNodesPerSheet = 0 Or lNumberNodesPerRowOrColumn = 0 Then Exit Sub

        alModuloDifference = (alIndex) Mod (lNumberNodesPerSheet)

        dResultsDouble1 = Ceiling(alIndex / lNumberNodesPerSheet)
        dResultsDouble2 = 1
        alZNode = Max(dResultsDouble1, dResultsDouble2)

        If alModuloDifference > 0 Then

            alMaxLayer = (alModuloDifference) Mod (lNumberNodesPerRowOrColumn)

            'Determine the row value
            dResultsDouble1 = Ceiling(alModuloDifference / lNumberNodesPerRowOrColumn)
            dResultsDouble2 = 1
            alYNode = Max(dResultsDouble1, dResultsDouble2)

        End If
        ' A remainder of zero means the index is a multiple of the sheet size, which is the last
        ' node of a layer. Row and column are then the last Y row and the last X column.
        If alModuloDifference = 0 Then
            alMaxLayer = 0
            alYNode = aclsGridDefinition.NumberOfY
        End If

        If alMaxLayer > 0 Then
            'Determine column value
            alXNode = alMaxLayer
        End If

        If alMaxLayer = 0 Then
            'Determine the column value
            alXNode = aclsGridDefinition.NumberOfX
        End If

    End Sub

    Public Sub GeneratePercentileMapGivenKrigingMap( _
    ByRef adRawEstimate() As Double, _
    ByRef adRawVariance() As Double, _
    ByRef aclsGeospatialParameters As clsGeospatialParameters, _
    ByRef adPercentile As Double, _
    ByRef adPercentileMap() As Double, _
    ByRef adLowerPercentileParameter As Double, _
    ByRef adUpperPercentileParameter As Double, _
    ByRef adUpperPercentileValues() As Double, _
    ByRef adLowerPercentileValues() As Double)

        '************************************************************************
        'REQUIRES:
        '   adRawEstimate()  An array that holds the estimated values for each node in the grid.
        '       This includes the data.
        '   adRawVariance()  An array holds the estimated estimation variance for each node in the grid.
        '   aclsGeospatialParameters Contains the grid description and model details.
        '   dPercentile The percentile we are using to represent the distance of the distribution above the mean
        '       to the percentile that we are obtaining.
        'GLOBALS:
        '   MisingCalculatedValue
        'MODIFICATIONS;
        ' 10/11/2001 Modeifed to change the interpolation scheme value indepedent of ordinary
        '       kriging only to scheme values of simple kriging (3) and ordinary kriging (9).
        ' 10.11.2004
        'Modified so that we are allowing probabilistic treatment for closed form functions as well
        'MODIFICATIONS: 5.0
        '   1. For those values where there is an error associated with the signal to noise ratio we still need to
        '       produce the values. This is handled in the default case of the select statement at the beginning of the
        '       method
        '   2. Revamped the way the grid system was handled
        '   3. Converted to using grid geometry and ranges and stopped storing adX(), adY(), adZ() values for the entire grid
        '   4. Revamped so that this method produces the up and down range values generally
        '   5. Added the stored array values for the up and down as output variables. 
        '************************************************************************

        'Declare variables...
        Dim lColumn, lRow, lLayer As Integer
        Dim SADAConstants As New clsSADAConstants
        Dim dPercentileValue As Double
        Dim dDifferencedPercentileQuantile As Double
        Dim lCurrentIndex As Integer
        Dim lColumns, lRows, lLayers As Integer
        Dim MeanMinusDifferenced As Double
        Dim MeanPlusDifferenced As Double
        Dim MeanPercentileQuantile As Double

        'Initialize variables...
        lColumns = aclsGeospatialParameters.GridDefinition.NumberOfX
        lRows = aclsGeospatialParameters.GridDefinition.NumberOfY
        lLayers = aclsGeospatialParameters.Layers.NumberOfLayers
        ' All three outputs are reallocated, which drops earlier contents. Index 0 stays 0, and
        ' nodes run from 1 in layer, Y, X order, the order lCurrentIndex follows.
        ReDim adPercentileMap(0 To lColumns * lRows * lLayers)
        ReDim adUpperPercentileValues(0 To lColumns * lRows * lLayers)
        ReDim adLowerPercentileValues(0 To lColumns * lRows * lLayers)

        'Initialize the percentile parameter for the up an down ranges...
        'The Min and Max functions deal with the Normal distribution p value of .	Standard Normal distirbution 
        'is satisfactory for DF. Finally since the quantiles are symmetric and we are keeping
        'everything centered on our average estimate we need to work with only one side of the 
        'distribution. We work with the upper side. This implies that specifying 
        'a 10% range does not translate to 90% percentile and a 20% range to a 80% percentile. Rather specifying
        'a 10% range says that we are at that quantile which is 10% above the mean. 

        dPercentileValue = Min(1, adPercentile + adUpperPercentileParameter)
        dDifferencedPercentileQuantile = Max(0, adPercentile - adLowerPercentileParameter)
        ' A percentile of exactly 0.5 is the mean, so its quantile is set to 0 directly rather
        ' than computed by normalinv.
        If adPercentile = 0.5 Then
            MeanPercentileQuantile = 0
        Else
            normalinv(adPercentile, MeanPercentileQuantile)
        End If
        If dPercentileValue = 0.5 Then
            MeanPlusDifferenced = 0
        Else
            normalinv(dPercentileValue, MeanPlusDifferenced)
        End If
        If dDifferencedPercentileQuantile = 0.5 Then
            MeanMinusDifferenced = 0
        Else
            normalinv(dDifferencedPercentileQuantile, MeanMinusDifferenced)
        End If

        lCurrentIndex = 0
        For lLayer = 1 To lLayers
            For lRow = 1 To lRows
                For lColumn = 1 To lColumns
                    lCurrentIndex = lCurrentIndex + 1
                    ' The values -999 and -10^20 mark missing estimates. Those nodes get
                    ' MissingCalculatedValue in all three outputs.
                    If adRawEstimate(lCurrentIndex) <> -999 And adRawEstimate(lCurrentIndex) <> -10 ^ 20 Then
                        'Adding the is not missing value bit added on 10.18.2001
                        If adRawVariance(lCurrentIndex) < 10 ^ -6 Then adRawVariance(lCurrentIndex) = 0
                        If aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.Ordinarykriging Or aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.Cokriging Then
                            ' The percentile value is the estimate plus the standard normal
                            ' quantile times the standard deviation. Example: estimate 10,
                            ' variance 4, percentile 0.95 gives 10 + 1.645 * 2, about 13.29.
                            adPercentileMap(lCurrentIndex) = adRawEstimate(lCurrentIndex) + MeanPercentileQuantile * Pow(adRawVariance(lCurrentIndex), 0.5)
                            adUpperPercentileValues(lCurrentIndex) = adRawEstimate(lCurrentIndex) + MeanPlusDifferenced * Pow(adRawVariance(lCurrentIndex), 0.5)
                            adLowerPercentileValues(lCurrentIndex) = adRawEstimate(lCurrentIndex) + MeanMinusDifferenced * Pow(adRawVariance(lCurrentIndex), 0.5)
                        End If
                        ' For scheme 4 all three outputs equal the raw estimate, with no spread. A
                        ' scheme other than 3, 4 or 9 leaves the node at 0 from the ReDim.
                        If aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.IndicatorKriging Then
                            adPercentileMap(lCurrentIndex) = adRawEstimate(lCurrentIndex)
                            adUpperPercentileValues(lCurrentIndex) = adRawEstimate(lCurrentIndex)
                            adLowerPercentileValues(lCurrentIndex) = adRawEstimate(lCurrentIndex)
                        End If
                    Else
                        adPercentileMap(lCurrentIndex) = SADAConstants.MissingCalculatedValue
                        adUpperPercentileValues(lCurrentIndex) = SADAConstants.MissingCalculatedValue
                        adLowerPercentileValues(lCurrentIndex) = SADAConstants.MissingCalculatedValue
                    End If
                Next lColumn
            Next lRow
        Next lLayer

    End Sub

    Public Function GetRandomInt(ByRef alMin As Integer, ByRef alMax As Integer) As Integer
        Dim X As Double

        ' Rnd with a positive argument returns the next number and Rnd(0) repeats the last one, so
        ' X always lies in [0, 1).
        X = Rnd(Int((100 * Rnd(22))))

        ' CInt rounds to nearest, so the result runs from alMin to alMax inclusive, and the two
        ' end values come up about half as often as interior ones. Example: alMin 1 and alMax 3
        ' give 1 for X below 0.25 and 3 for X from 0.75.
        GetRandomInt = CInt(X * (alMax - alMin)) + alMin

    End Function

    Public Sub DevelopThreeDEllipGridPoints(ByRef aclsThreeDEllipGrid As clsThreeDEllipGridParameters, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef aclsErrorReport As clsErrorReport)

        Dim abTheBlocksToSample() As Boolean
        Dim bDataCoincideWithAreasOfConcern As Boolean

        With aclsThreeDEllipGrid.GeospatialParameters
            'Create the array of blocks to be sampled Block systems are one-based. The array is defined from 0 id...
            ReDim abTheBlocksToSample(0 To .SampleGridDefinition.NumberOfX * .SampleGridDefinition.NumberOfY * .Layers.NumberOfLayers)
            DetermineBlockInclusion(.SampleGridDefinition, _
                abTheBlocksToSample, _
                .Layers, _
                aclsErrorReport, _
                False)
            ' Stops before conversion to points when block inclusion failed.
            If aclsErrorReport.ErrorID <> 0 Then Exit Sub

            Call ReturnBlockSystemAsPointArraysForThreeDimensionalEllipgrid( _
                .SampleGridDefinition, _
                aclsThreeDEllipGrid.PointInLayerToSample, _
                .Layers, _
                abTheBlocksToSample, _
                adX, _
                adY, _
                adZ, _
                bDataCoincideWithAreasOfConcern)
        End With

    End Sub

End Module
