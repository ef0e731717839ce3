' Keeps one alpha-beta pair index for every node of a layered grid, a list of alpha-beta pairs
' with colours, and per-node probability and variance arrays derived from the two.
' ConstructDefaultInformationSet or LoadInformationFromSADAFile must run first, since they set the
' grid, layer design, name and index array that every later call reads. Painting and attribute
' edits change the index array, and UpdateProbabilityAndVarianceForEachNode rebuilds the derived
' arrays from it. UpdateSADAFile and the narrower update methods write the state to a DAO
' database, in tables named from the model name, and the legend methods build category legends
' from the same pairs.
Partial Public Class clsGeobayesianModel
   Private msLayerDesignName As String
   Private mclsLayerDesign As clsLayerDesign
   Private mclsGridDefinition As clsGridDefinition
   Private mclsAlphaBetaData As New clsAlphaBetaData
   ''' <summary>
   ''' One entry per node, 1-based, with element 0 unused. Nodes are numbered layer by layer, row by
   ''' row and column within row, so with 3 columns and 2 rows, layer 2 row 1 column 1 is node 7.
   ''' Each entry is a 1-based position in the alpha-beta pairs, or -999 for a node with no pair.
   ''' </summary>
   Public AttributeIndexesForEachNode() As Integer
   ''' <summary>
   ''' Set to True for every node by ConstructDefaultInformationSet; sized like the index array.
   ''' </summary>
   Public IncludedID() As Boolean
   Private msName As String
   Private mdThreshold As Double
   ''' <summary>
   ''' Parallel to AttributeIndexesForEachNode and rebuilt only by
   ''' ConvertAlphaAndBetaValuesToMuAndVarianceValues; a -999 node holds -1.0E+20 here and in
   ''' VarianceValues.
   ''' </summary>
   Public ProbabilityValues() As Double
   Public VarianceValues() As Double
   Private mlSupportingChemicalID As Integer
   Private mclsUserDefinedGridDatabaseSupport As New clsUserDefinedGridDatabaseSupport
   Private mclsSADAConstants As New clsSADAConstants
   ''' <summary>
   ''' Key passed to ReadUserDefinedGridInformation when loading, and written to the models manager
   ''' table by UpdateSADAFile.
   ''' </summary>
   Private mlChemicalID As Integer


   Public Property ChemicalID() As Integer
      Get
         Return mlChemicalID
      End Get
      Set(ByVal Value As Integer)
         mlChemicalID = Value
      End Set
   End Property

   Public Property LayerDesignName() As String
      Get
         Return msLayerDesignName
      End Get
      Set(ByVal Value As String)
         msLayerDesignName = Value
      End Set
   End Property

   ''' <summary>
   ''' Start and end bounds are inclusive, and nothing is painted when a start exceeds its end. Only
   ''' the index array changes here, so callers need UpdateProbabilityAndVarianceForEachNode for the
   ''' derived arrays and UpdateMapIndexTable to store the change.
   ''' </summary>
   Public Sub SetBlockOfNodesToSingleAttributeIndex(ByRef alColumnStart As Integer, _
                                               ByRef alColumnEnd As Integer, _
                                               ByRef alRowStart As Integer, _
                                               ByRef alRowEnd As Integer, _
                                               ByRef acolLayers As colLayer, _
                                               ByRef alAttributeIndex As Integer, _
                                               ByRef abPaintThroughAllLayers As Boolean)

      Dim llCount1, llCount2, llCount3, llNodeID As Integer
      Dim llStartingLayer As Integer

      ' The layer to paint is the collection's current z-order, read once before the loops.
      llStartingLayer = acolLayers.CurrentLayerZOrder
      For llCount1 = alRowStart To alRowEnd
         For llCount2 = alColumnStart To alColumnEnd

            ' Painting through all layers writes the same row and column in layers 1 to
            ' NumberOfLayers, so a 2 by 3 block over 4 layers sets 24 nodes.
            If abPaintThroughAllLayers Then
               'PAINT Through ALL Layers
               For llCount3 = 1 To acolLayers.NumberOfLayers
                  llNodeID = GridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(llCount3, llCount1, llCount2)
                  AttributeIndexesForEachNode(llNodeID) = alAttributeIndex
               Next llCount3
            Else
               'PAINT through 1 Layer
               llNodeID = GridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(llStartingLayer, llCount1, llCount2)
               AttributeIndexesForEachNode(llNodeID) = alAttributeIndex
            End If
         Next llCount2
      Next llCount1

   End Sub

   ''' <summary>
   ''' Colours are read from alColors at positions 1 to NumberOfValues. They are copied onto the
   ''' pairs, and the existing rows of the values table are then edited in place rather than the
   ''' table being rebuilt.
   ''' </summary>
   Public Sub UpdateAttributeColorsViaAnArray(ByRef adbSADAFile As DAO.Database, _
                                              ByRef alColors() As Integer)

      Dim llCount As Integer
      Dim lbOK As Boolean

      ' With Resume Next, a failing copy or database step is passed over and the next one runs;
      ' the status from the table update is dropped, so the caller gets none.
      On Error Resume Next

      For llCount = 1 To mclsAlphaBetaData.NumberOfValues
         mclsAlphaBetaData.Color(llCount) = alColors(llCount)
      Next llCount

      ' The table name is built from msName, so a table for this name must already hold a row for
      ' each pair.
      SimpleUpdateOfAttributeValuesTable(adbSADAFile, msName, mclsAlphaBetaData, lbOK)

   End Sub

   ''' <summary>
   ''' abOk becomes True only after every step succeeds; any error jumps to ErrorHandler and leaves
   ''' it False. The grid and layer design objects are stored as passed, and a new, empty alpha-beta
   ''' set replaces the old one.
   ''' </summary>
   Public Sub ConstructDefaultInformationSet(ByRef asName As String, _
                                 ByRef aclsGridDefinition As clsGridDefinition, _
                                 ByRef aclsLayerDesign As clsLayerDesign, _
                                 ByRef abOk As Boolean, _
                                 ByRef alChemicalID As Integer)

      Dim llColumnCount As Integer
      Dim llRowCount As Integer
      Dim llLayerCount As Integer
      Dim llTotalCount As Integer

      ' Reset first so an early failure reports False to the caller.
      abOk = False
      On Error GoTo ErrorHandler

      mclsLayerDesign = aclsLayerDesign

      mclsGridDefinition = aclsGridDefinition

      msName = asName
      mclsAlphaBetaData = New clsAlphaBetaData
      mlChemicalID = alChemicalID

      ' Sized to layers times rows times columns, so 2 layers of 3 rows by 4 columns gives an
      ' upper bound of 24, with element 0 unused.
      ReDim AttributeIndexesForEachNode(LayerDesign.Layers.Count * GridDefinition.NumberOfY * GridDefinition.NumberOfX)
      ReDim IncludedID(LayerDesign.Layers.Count * GridDefinition.NumberOfY * GridDefinition.NumberOfX)
      llTotalCount = 0
      For llLayerCount = 1 To LayerDesign.Layers.Count
         For llRowCount = 1 To GridDefinition.NumberOfY
            For llColumnCount = 1 To GridDefinition.NumberOfX
               llTotalCount = llTotalCount + 1
               ' Every node gets pair index 4 of the alpha-beta set created above, so the derived
               ' values depend on what that new object returns for position 4.
               AttributeIndexesForEachNode(llTotalCount) = 4
               IncludedID(llTotalCount) = True
            Next llColumnCount
         Next llRowCount
      Next llLayerCount

      ' Fills ProbabilityValues and VarianceValues for the default indexes, so they are populated
      ' as soon as construction ends.
      ConvertAlphaAndBetaValuesToMuAndVarianceValues(mclsAlphaBetaData, _
                                       AttributeIndexesForEachNode, _
                                       ProbabilityValues, _
                                       VarianceValues, _
                                       mclsGridDefinition.NumberOfX, _
                                       mclsGridDefinition.NumberOfY, _
                                       mclsLayerDesign.Layers.NumberOfLayers)

      abOk = True

      Exit Sub
' Reached on any error; nothing is done here, so abOk stays False.
ErrorHandler:

   End Sub

   ''' <summary>
   ''' Holds the settings shared by both public legends: one category per pair, purely categorical,
   ''' only transparency and the not-found colour editable. With no pairs, the legend from the
   ''' declaration is returned unconfigured.
   ''' </summary>
   Private Function GeneratePartialLegendBasedOnAttributeValues() As clsLegend
      Dim lclsLegend As New clsLegend

      With mclsAlphaBetaData

         ' This guard means an empty pair set gives a legend with none of the settings below.
         If .NumberOfValues > 0 Then

            lclsLegend = New clsLegend
            lclsLegend.MakeADefaultPurelyCategorical()
            lclsLegend.NumberOfLocks = 1
            lclsLegend.Editable = False
            lclsLegend.TransparencyIsEditable = True
            lclsLegend.NumberNotFoundColor = System.Drawing.Color.Brown
            lclsLegend.EvenSpacing = True
            ' Both callers overwrite this key with their own legend name.
            lclsLegend.Key = msName
            lclsLegend.NumberOfCategories = .NumberOfValues
            lclsLegend.NumbersTooHighRGBColorNumber = RGB(255, 0, 0)
            lclsLegend.NumbersTooLowRGBNumber = RGB(0, 0, 0)
            lclsLegend.Transparency = 255
            lclsLegend.NumberNotFoundEditable = True
         End If
      End With

      Return lclsLegend

   End Function

   ''' <summary>
   ''' The probability legend: one exact-value category per alpha, beta pair, its mean probability
   ''' in its colour, keyed MyProbabilityLegendName.
   ''' </summary>
   Public Function GenerateProbabilityLegendBasedOnAttributeValues() As clsLegend
      Dim lclsLegend As clsLegend
      Dim llIndex As Integer

      lclsLegend = GeneratePartialLegendBasedOnAttributeValues()
      lclsLegend.Key = MyProbabilityLegendName
      ' Category i takes pair i's value and colour. With no pairs the loop is skipped and only the
      ' key is set.
      For llIndex = 1 To mclsAlphaBetaData.NumberOfValues
         lclsLegend.CategoryThreshold(llIndex) = mclsAlphaBetaData.Probability(llIndex)
         lclsLegend.CategoryRGBNumber(llIndex) = mclsAlphaBetaData.color(llIndex)
      Next llIndex

      Return lclsLegend
   End Function

   ''' <summary>
   ''' The variance legend: as the probability legend, with each pair's variance.
   ''' </summary>
   Public Function GenerateVarianceLegendBasedOnAttributeValues() As clsLegend
      Dim lclsLegend As clsLegend
      Dim llIndex As Integer

      lclsLegend = GeneratePartialLegendBasedOnAttributeValues()
      lclsLegend.Key = MyVarianceLegendName
      For llIndex = 1 To mclsAlphaBetaData.NumberOfValues
         lclsLegend.CategoryThreshold(llIndex) = mclsAlphaBetaData.Variance(llIndex)
         lclsLegend.CategoryRGBNumber(llIndex) = mclsAlphaBetaData.color(llIndex)
      Next llIndex

      Return lclsLegend
   End Function

   ''' <summary>
   ''' Written to the models manager table by UpdateSADAFile and filled from it by
   ''' LoadInformationFromSADAFile.
   ''' </summary>
   Public Property SupportingChemicalID() As Integer
      Get
         SupportingChemicalID = mlSupportingChemicalID
      End Get
      Set(ByVal Value As Integer)
         mlSupportingChemicalID = Value
      End Set
   End Property

   ''' <summary>
   ''' Writes the manager row, then rebuilds the values table, then rebuilds the index table. Each
   ''' of the last two calls resets abOk, so the value returned reflects only the index table.
   ''' </summary>
   Public Sub UpdateSADAFile(ByRef adbSADAFile As DAO.Database, _
                             ByRef abOk As Boolean)

      mclsUserDefinedGridDatabaseSupport.UpdateUserDefinedModelsManagerTable _
           (adbSADAFile, Name, Threshold, GridDefinition, LayerDesign.Name, _
                      SupportingChemicalID, mlChemicalID)

      ' The values table is rebuilt before the index table that refers to its positions.
      ConstructGeobayesianAlphaBetaAttributeValues(adbSADAFile, Name, mclsAlphaBetaData, abOk)
      ConstructGeobayesianAlphaBetaIndexTable(adbSADAFile, Name, abOk, AttributeIndexesForEachNode, _
                     GridDefinition.NumberOfX, GridDefinition.NumberOfY, LayerDesign.Layers.Count)

   End Sub


   ''' <summary>
   ''' Rewrites only the per-node index table, so it suits changes made by painting that leave the
   ''' pairs unchanged.
   ''' </summary>
   Public Sub UpdateMapIndexTable(ByRef adbSADAFile As DAO.Database, _
                             ByRef abOk As Boolean)


      ConstructGeobayesianAlphaBetaIndexTable(adbSADAFile, Name, abOk, AttributeIndexesForEachNode, _
             GridDefinition.NumberOfX, GridDefinition.NumberOfY, LayerDesign.Layers.Count)

   End Sub

   ''' <summary>
   ''' Drops and recreates the "&lt;name&gt; AlphaBeta Storage" table, then writes one row per node,
   ''' keyed by node number, in the same layer, row, column order used everywhere in this class.
   ''' abOk is True only when every row is written; on an error a message box is shown and abOk
   ''' stays False.
   ''' </summary>
   Private Sub ConstructGeobayesianAlphaBetaIndexTable(ByRef aWorkingBase As DAO.Database, _
                                   ByRef asName As String, _
                                   ByRef abOk As Boolean, _
                                   ByRef alAlphaBetaIndexes() As Integer, _
                                   ByRef alNumberOfColumns As Integer, _
                                   ByRef alNumberOfRows As Integer, _
                                   ByRef alNumberOfLayers As Integer)

      abOk = False
      On Error Resume Next
      ' Errors are ignored only for this delete, so a missing table on the first save does not
      ' stop the rebuild.
      aWorkingBase.TableDefs.Delete(asName + " AlphaBeta Storage")
      Err.Clear()
      On Error GoTo ErrorHandler

      Dim llColumnCount As Integer
      Dim llRowCount As Integer
      Dim llLayerCount As Integer
      Dim loTableDefinition As DAO.TableDef
      Dim loNewField As DAO.Field
      Dim loNewIndex As DAO.Index
      Dim llCount As Integer
      Dim loField As DAO.Field
      Dim loRecordSet As DAO.Recordset

      ' The index is stored as a Double and converted back with CInt when read.
      loTableDefinition = aWorkingBase.CreateTableDef(asName + " AlphaBeta Storage")
      loNewField = loTableDefinition.CreateField("AlphaBetaIndex", DAO.DataTypeEnum.dbDouble)
      loTableDefinition.Fields.Append(loNewField)

      loNewField = loTableDefinition.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
      loTableDefinition.Fields.Append(loNewField)

      ' TableIndexer is the primary, unique key, which lets ReadGeobayesianAlphaBetaIndexTable
      ' look up each node by number with Seek.
      loNewIndex = loTableDefinition.CreateIndex("TableIndexer")
      loNewIndex.Primary = True
      loNewIndex.Unique = True

      loField = loTableDefinition.CreateField("TableIndexer")
      loNewIndex.Fields.Append(loField)

      loTableDefinition.Indexes.Append(loNewIndex)

      aWorkingBase.TableDefs.Append(loTableDefinition)
      loTableDefinition = Nothing

      ' The table must already be appended to TableDefs before it can be opened here.
      loRecordSet = aWorkingBase.OpenRecordset(asName + " AlphaBeta Storage")

      llCount = 0
      For llLayerCount = 1 To alNumberOfLayers
         For llRowCount = 1 To alNumberOfRows
            For llColumnCount = 1 To alNumberOfColumns
               llCount = llCount + 1
               loRecordSet.AddNew()

               ' Row k holds node k's pair index, so for 24 nodes TableIndexer runs 1 to 24.
               loRecordSet.Fields("AlphaBetaIndex").Value = alAlphaBetaIndexes(llCount)
               loRecordSet.Fields("TableIndexer").Value = llCount

               loRecordSet.Update()
            Next llColumnCount
         Next llRowCount
      Next llLayerCount

      loRecordSet.Close()
      loRecordSet = Nothing

      abOk = True
      Exit Sub

' Reached from any error after the delete; the message is the only report besides abOk.
ErrorHandler:

      MsgBox("An error (" + Err.Description + ") has occurred updating the SADA file.")

   End Sub


   ''' <summary>
   ''' Rebuilds only the values table; its status is discarded.
   ''' </summary>
   Public Sub UpdateAlphaAndBetaAttributeTable(ByRef adbSADAFile As DAO.Database)

      Dim lbOK As Boolean

      ConstructGeobayesianAlphaBetaAttributeValues(adbSADAFile, Name, mclsAlphaBetaData, lbOK)

   End Sub

   ''' <summary>
   ''' Drops and recreates "&lt;name&gt; AlphaBetaIndexValues" with one row per pair holding alpha,
   ''' beta and colour. Rows are keyed 1 to NumberOfValues, matching the positions stored in the
   ''' node index table. abOk is set and errors are reported the same way as in
   ''' ConstructGeobayesianAlphaBetaIndexTable.
   ''' </summary>
   Private Sub ConstructGeobayesianAlphaBetaAttributeValues(ByRef aWorkingBase As DAO.Database, _
                                            ByRef asName As String, _
                                            ByRef aclsAlphaBetaData As clsAlphaBetaData, _
                                            ByRef abOk As Boolean)

      Dim llCount As Integer
      Dim loTableDefinition As DAO.TableDef
      Dim loNewField As DAO.Field
      Dim loNewIndex As DAO.Index
      Dim loRecordSet As DAO.Recordset

      abOk = False
      ' Errors are ignored only for this delete, so a missing table on the first save does not
      ' stop the rebuild.
      On Error Resume Next
      aWorkingBase.TableDefs.Delete(asName & " AlphaBetaIndexValues")
      Err.Clear()
      On Error GoTo ErrorHandler

      loTableDefinition = aWorkingBase.CreateTableDef(asName & " AlphaBetaIndexValues")
      loNewField = loTableDefinition.CreateField("Alpha", DAO.DataTypeEnum.dbDouble)
      loTableDefinition.Fields.Append(loNewField)

      loNewField = loTableDefinition.CreateField("Beta", DAO.DataTypeEnum.dbDouble)
      loTableDefinition.Fields.Append(loNewField)

      loNewField = loTableDefinition.CreateField("Color", DAO.DataTypeEnum.dbLong)
      loTableDefinition.Fields.Append(loNewField)

      loNewField = loTableDefinition.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
      loTableDefinition.Fields.Append(loNewField)

      loNewIndex = loTableDefinition.CreateIndex("TableIndexer")
      loNewIndex.Primary = True
      loNewIndex.Unique = True

      loNewField = loTableDefinition.CreateField("TableIndexer")
      loNewIndex.Fields.Append(loNewField)

      loTableDefinition.Indexes.Append(loNewIndex)

      aWorkingBase.TableDefs.Append(loTableDefinition)

      loRecordSet = aWorkingBase.OpenRecordset(asName + " AlphaBetaIndexValues")

      ' With no pairs the table is created empty.
      For llCount = 1 To aclsAlphaBetaData.NumberOfValues
         loRecordSet.AddNew()

         loRecordSet.Fields("Alpha").Value = aclsAlphaBetaData(llCount)
         loRecordSet.Fields("Beta").Value = aclsAlphaBetaData.Beta(llCount)
         loRecordSet.Fields("Color").Value = aclsAlphaBetaData.Color(llCount)
         loRecordSet.Fields("TableIndexer").Value = llCount
         loRecordSet.Update()
      Next llCount

      loRecordSet.Close()
      loRecordSet = Nothing

      abOk = True
      Exit Sub

ErrorHandler:

      MsgBox("An error (" + Err.Description + ") has occurred updating the SADA file.")

   End Sub

   ''' <summary>
   ''' The manager read must come first, because it is passed the fields for grid, layer design
   ''' name, threshold, supporting chemical and name. The name selects the tables to read, and the
   ''' layer design name selects the layer design. The values are read before the indexes, and then
   ''' the derived arrays are rebuilt.
   ''' </summary>
   Friend Sub LoadInformationFromSADAFile(ByRef adbSADAFile As DAO.Database, _
   ByRef alChemicalID As Integer, ByRef acolLayerDesigns As colLayerDesigns)

      Dim lbOk As Boolean

      mlChemicalID = alChemicalID
      mclsUserDefinedGridDatabaseSupport.ReadUserDefinedGridInformation _
              (adbSADAFile, alChemicalID, mclsGridDefinition, _
                        msLayerDesignName, mdThreshold, mlSupportingChemicalID, msName)
      ' Looked up by name in the collection passed in, so that name must be present in it.
      mclsLayerDesign = acolLayerDesigns(msLayerDesignName)

      ' The status of both reads is ignored here.
      ReadGeobayesianAlphaBetaAttributeValues(adbSADAFile, msName, mclsAlphaBetaData, lbOk)
      ReadGeobayesianAlphaBetaIndexTable(adbSADAFile, msName, lbOk, AttributeIndexesForEachNode, _
                      mclsGridDefinition.NumberOfX, mclsGridDefinition.NumberOfY, _
                      mclsLayerDesign.Layers.NumberOfLayers)

      ConvertAlphaAndBetaValuesToMuAndVarianceValues(mclsAlphaBetaData, AttributeIndexesForEachNode, _
                                       ProbabilityValues, VarianceValues, _
                                       mclsGridDefinition.NumberOfX, mclsGridDefinition.NumberOfY, _
                                       mclsLayerDesign.Layers.NumberOfLayers)
   End Sub

   ''' <summary>
   ''' Rebuilds the caller's array at layers times rows times columns entries, then fills node k
   ''' from the row whose TableIndexer is k. There is no error handler, so a failure in opening or
   ''' reading passes to the caller with abOk still False.
   ''' </summary>
   Private Sub ReadGeobayesianAlphaBetaIndexTable(ByRef aWorkingBase As DAO.Database, _
                       ByRef asName As String, _
                       ByRef abOk As Boolean, _
                       ByRef alAlphaBetaIndexes() As Integer, _
                       ByRef alNumberOfColumns As Integer, _
                       ByRef alNumberOfRows As Integer, _
                       ByRef alNumberOfLayers As Integer)
      abOk = False

      Dim llColumnCount As Integer
      Dim llRowCount As Integer
      Dim llLayerCount As Integer

      Dim llCount As Integer = 0
      ' Because the array is ByRef, this ReDim replaces the array passed in, here
      ' AttributeIndexesForEachNode.
      ReDim alAlphaBetaIndexes(alNumberOfLayers * alNumberOfRows * alNumberOfColumns)

      Dim loRecordSet As DAO.Recordset = aWorkingBase.OpenRecordset(asName & " AlphaBeta Storage")
      ' Seek needs a table-type recordset with its Index set to the primary key built when the
      ' table was created.
      loRecordSet.Index = "TableIndexer"
      For llLayerCount = 1 To alNumberOfLayers
         For llRowCount = 1 To alNumberOfRows
            For llColumnCount = 1 To alNumberOfColumns
               llCount = llCount + 1
               loRecordSet.Seek("=", llCount)
               ' Stored as a Double and converted back to an Integer index.
               alAlphaBetaIndexes(llCount) = CInt(loRecordSet.Fields("AlphaBetaIndex").Value)
            Next llColumnCount
         Next llRowCount
      Next llLayerCount

      loRecordSet.Close()
      loRecordSet = Nothing

      abOk = True
   End Sub

   ''' <summary>
   ''' Edits rows 1 to NumberOfValues in place, matched by TableIndexer. No row is added or removed,
   ''' so the pair count must equal the number of rows already in the table; use the full rebuild
   ''' when pairs are added or deleted.
   ''' </summary>
   Private Sub SimpleUpdateOfAttributeValuesTable(ByRef aWorkingBase As DAO.Database, _
                                  ByRef asPriorName As String, _
                                  ByRef aclsAlphaAndBetaData As clsAlphaBetaData, _
                                  ByRef abOk As Boolean)
      Dim llCount As Integer

      abOk = False

      Dim loRecordsetAB As DAO.Recordset = aWorkingBase.OpenRecordset(asPriorName & " AlphaBetaIndexValues")
      loRecordsetAB.Index = "TableIndexer"
      ' Each pair is found by Seek on its position before being edited.
      For llCount = 1 To aclsAlphaAndBetaData.NumberOfValues
         loRecordsetAB.Seek("=", llCount)
         loRecordsetAB.Edit()
         loRecordsetAB.Fields("Alpha").Value = aclsAlphaAndBetaData(llCount)
         loRecordsetAB.Fields("Beta").Value = aclsAlphaAndBetaData.Beta(llCount)
         loRecordsetAB.Fields("Color").Value = aclsAlphaAndBetaData.Color(llCount)
         loRecordsetAB.Update()
      Next llCount

      loRecordsetAB.Close()

      abOk = True
   End Sub

   ''' <summary>
   ''' Call this after painting or any change to the pairs, since neither rebuilds the derived
   ''' arrays.
   ''' </summary>
   Public Sub UpdateProbabilityAndVarianceForEachNode()

      ConvertAlphaAndBetaValuesToMuAndVarianceValues(mclsAlphaBetaData, _
           AttributeIndexesForEachNode, _
           ProbabilityValues, _
           VarianceValues, _
           mclsGridDefinition.NumberOfX, _
           mclsGridDefinition.NumberOfY, _
           mclsLayerDesign.Layers.NumberOfLayers)
   End Sub

   ''' <summary>
   ''' Both output arrays are rebuilt at layers times rows times columns entries. Node k looks up
   ''' the probability and variance of its pair index, and a -999 node gets -1.0E+20 in both. For
   ''' example, index 2 with pair 2 probability 0.3 gives 0.3.
   ''' </summary>
   Private Sub ConvertAlphaAndBetaValuesToMuAndVarianceValues(ByRef aclsAlphaAndBetaValues As clsAlphaBetaData, _
                  ByRef alAlphaBetaIndex() As Integer, _
                  ByRef adMu() As Double, _
                  ByRef adVariance() As Double, _
                  ByRef alNumberOfColumns As Integer, _
                  ByRef alNumberOfRows As Integer, _
                  ByRef alNumberOfLayers As Integer)

      Dim llCount As Integer
      Dim llColumnCount As Integer
      Dim llRowCount As Integer
      Dim llLayerCount As Integer

      ' With Resume Next, a lookup that fails leaves that node at 0, the value ReDim gives, and
      ' the loop continues.
      On Error Resume Next
      ReDim adMu(alNumberOfLayers * alNumberOfRows * alNumberOfColumns)
      ReDim adVariance(alNumberOfLayers * alNumberOfRows * alNumberOfColumns)

      llCount = 0

      For llLayerCount = 1 To alNumberOfLayers
         For llRowCount = 1 To alNumberOfRows
            For llColumnCount = 1 To alNumberOfColumns
               llCount = llCount + 1
               ' -999 marks a node with no pair, so no lookup is made for it.
               If alAlphaBetaIndex(llCount) <> -999 Then
                  adMu(llCount) = aclsAlphaAndBetaValues.Probability(alAlphaBetaIndex(llCount))
                  adVariance(llCount) = aclsAlphaAndBetaValues.Variance(alAlphaBetaIndex(llCount))
               Else
                  ' This value marks such a node in both arrays, distinct from any probability or
                  ' variance.
                  adMu(llCount) = -1.0E+20
                  adVariance(llCount) = -1.0E+20
               End If
            Next llColumnCount
         Next llRowCount
      Next llLayerCount


   End Sub

   ''' <summary>
   ''' Adds a pair, then renumbers every node from the old-to-new position list that the pair set
   ''' returns. Only the index table is rewritten here; the values table and the derived arrays are
   ''' left to other calls.
   ''' </summary>
   Public Sub AddANewAttribute(ByRef adbSADAFile As DAO.Database, _
                               ByRef adAlphaValue As Double, _
                               ByRef adBetaValue As Double, _
                               ByRef alRGBColor As Integer)
      Dim llCount As Integer
      Dim llCount2 As Integer
      Dim lbOk As Boolean
      Dim llNumberOfValues As Integer
      Dim lalAttributeIndeces() As Integer
      Dim lalIndexValues() As Integer

      ' lalIndexValues comes back filled by the pair set. Entry j holds the old position now at
      ' position j, and is read from 1 to NumberOfValues.
      mclsAlphaBetaData.AddANewAttribute(adAlphaValue, adBetaValue, alRGBColor, lalIndexValues)

      llNumberOfValues = mclsAlphaBetaData.NumberOfValues

      ' Same upper bound as the current array, filled with zeros, so unmatched nodes end at 0.
      ReDim lalAttributeIndeces(AttributeIndexesForEachNode.GetUpperBound(0))

      ' Each node gets the position whose entry equals its old index. For example, with entries 3,
      ' 1, 2, a node at old 1 becomes 2. A node at -999 keeps -999; any other node whose old index
      ' appears in no entry is left at 0.
      For llCount = 1 To lalAttributeIndeces.GetUpperBound(0)
         If AttributeIndexesForEachNode(llCount) = -999 Then lalAttributeIndeces(llCount) = -999
         For llCount2 = 1 To llNumberOfValues
            If AttributeIndexesForEachNode(llCount) = lalIndexValues(llCount2) Then
               lalAttributeIndeces(llCount) = llCount2
               Exit For
            End If
         Next llCount2
      Next llCount

      '*  ReCreate the Attribute Index Array

      AttributeIndexesForEachNode = CType(lalAttributeIndeces.Clone(), Integer())

      ' The table is rebuilt from the renumbered array, so stored nodes match the new pair order.
      ConstructGeobayesianAlphaBetaIndexTable(adbSADAFile, msName, lbOk, AttributeIndexesForEachNode, _
             mclsGridDefinition.NumberOfX, mclsGridDefinition.NumberOfY, mclsLayerDesign.Layers.Count)

   End Sub

   ''' <summary>
   ''' Edits the pair at alAttributeIndex, then renumbers nodes with the same position matching as
   ''' AddANewAttribute, using the list returned by the edit. As there, only the index table is
   ''' rewritten.
   ''' </summary>
   Public Sub EditAnAttribute(ByRef adbSADAFile As DAO.Database, _
                              ByRef adAlphaValue As Double, _
                              ByRef adBetaValue As Double, _
                              ByRef alRGBColor As Integer, _
                              ByRef alAttributeIndex As Integer)
      Dim llCount As Integer
      Dim llCount2 As Integer
      Dim lbOk As Boolean
      Dim llNumberOfValues As Integer
      Dim lalAttributeIndeces() As Integer
      Dim lalIndexValues() As Integer

      ' lalIndexValues is filled by the pair set and read the same way as in AddANewAttribute.
      mclsAlphaBetaData.EditAnAttribute(adAlphaValue, adBetaValue, alRGBColor, alAttributeIndex, lalIndexValues)

      llNumberOfValues = mclsAlphaBetaData.NumberOfValues

      ReDim lalAttributeIndeces(AttributeIndexesForEachNode.GetUpperBound(0))

      ' The remap follows AddANewAttribute: -999 stays, a match takes its new position, and any
      ' other node is left at 0.
      For llCount = 1 To lalAttributeIndeces.GetUpperBound(0)
         If AttributeIndexesForEachNode(llCount) = -999 Then lalAttributeIndeces(llCount) = -999
         For llCount2 = 1 To llNumberOfValues
            If AttributeIndexesForEachNode(llCount) = lalIndexValues(llCount2) Then
               lalAttributeIndeces(llCount) = llCount2
               Exit For
            End If
         Next llCount2
      Next llCount

      '*  ReCreate the Attribute Index Array

      AttributeIndexesForEachNode = CType(lalAttributeIndeces.Clone(), Integer())

      ConstructGeobayesianAlphaBetaIndexTable(adbSADAFile, msName, lbOk, AttributeIndexesForEachNode, _
             mclsGridDefinition.NumberOfX, mclsGridDefinition.NumberOfY, mclsLayerDesign.Layers.Count)

   End Sub

   ''' <summary>
   ''' Removes a pair, rewrites the values table, then renumbers nodes. The replacement is applied
   ''' as given and not shifted, so it must use the numbering after the deletion. The node index
   ''' table and the derived arrays are not updated here.
   ''' </summary>
   Public Sub DeleteAnAttribute(ByRef adbSADAFile As DAO.Database, _
                                ByRef alAttributeToDelete As Integer, _
                                ByRef alPostDeletionReplacementIndex As Integer)
      Dim llCountX As Integer
      Dim llCountY As Integer
      Dim llCountZ As Integer
      Dim llCount As Integer


      ' The values table is rebuilt right after the pair is removed, so its rows follow the new
      ' numbering.
      mclsAlphaBetaData.DeleteAnAttribute(alAttributeToDelete)
      UpdateAlphaAndBetaAttributeTable(adbSADAFile)

      ' llCount starts at 0 and walks nodes in the same layer, row, column order as the stored
      ' table.
      For llCountZ = 1 To mclsLayerDesign.Layers.NumberOfLayers
      For llCountY = 1 To mclsGridDefinition.NumberOfY
         For llCountX = 1 To mclsGridDefinition.NumberOfX
            llCount = llCount + 1
            ' Deleting 2 with replacement 1 turns nodes 1, 2, 3, -999 into 1, 1, 2, -999; -999 is
            ' below any positive position and is never shifted.
            If AttributeIndexesForEachNode(llCount) = alAttributeToDelete Then
               AttributeIndexesForEachNode(llCount) = alPostDeletionReplacementIndex
            Else
               If AttributeIndexesForEachNode(llCount) > alAttributeToDelete Then
                  AttributeIndexesForEachNode(llCount) = AttributeIndexesForEachNode(llCount) - 1
               End If
            End If
         Next llCountX
      Next llCountY
      Next llCountZ
   End Sub

   ''' <summary>
   ''' Written to the models manager table by UpdateSADAFile and filled from it on load.
   ''' </summary>
   Public Property Threshold() As Double
      Get
         Threshold = mdThreshold
      End Get
      Set(ByVal Value As Double)
         mdThreshold = Value
      End Set
   End Property

   ''' <summary>
   ''' Setting this replaces the pair set without rebuilding the derived arrays or any table.
   ''' </summary>
   Public Property AlphaBetaData() As clsAlphaBetaData
      Get
         AlphaBetaData = mclsAlphaBetaData
      End Get
      Set(ByVal Value As clsAlphaBetaData)
         mclsAlphaBetaData = Value
      End Set
   End Property


   ''' <summary>
   ''' Every table name and legend key is built from this name, so after a rename later writes and
   ''' reads use tables under the new name.
   ''' </summary>
   Public Property Name() As String
      Get
         Name = msName
      End Get
      Set(ByVal Value As String)
         msName = Value
      End Set
   End Property

   Public Property LayerDesign() As clsLayerDesign
      Get
         LayerDesign = mclsLayerDesign
      End Get
      Set(ByVal Value As clsLayerDesign)
         mclsLayerDesign = Value
      End Set
   End Property

   Public Property GridDefinition() As clsGridDefinition
      Get
         GridDefinition = mclsGridDefinition
      End Get
      Set(ByVal Value As clsGridDefinition)
         mclsGridDefinition = Value
      End Set
   End Property

   ''' <summary>
   ''' A name of Soil gives "Soil Probability"; MyVarianceLegendName gives "Soil Variance" the same
   ''' way.
   ''' </summary>
   Public ReadOnly Property MyProbabilityLegendName() As String
      Get
         Return msName + " Probability"
      End Get
   End Property

   Public ReadOnly Property MyVarianceLegendName() As String
      Get
         Return msName + " Variance"
      End Get
   End Property
End Class
