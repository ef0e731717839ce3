' Builds a new SADA database file from scratch: it deletes any old target and temporary file,
' creates a Jet 4.0 database under a temporary name, adds a long chain of tables with default
' contents, then compacts the temporary database into the target path and deletes the temporary
' copy. The geospatial helpers walk contaminant indices from 1 to N, pairing the collection item
' keyed CStr(index) with the same index in the ecological dose array. Each table step is gated by
' the shared abOk flag, and a failed step jumps to a cleanup label that closes the database and
' deletes both files. abTotalFailure is set True before any work and cleared only on the normal
' exit path.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module modDatabaseOperations
	
	''' <summary>
	''' Reads stored parameters for contaminants 1 to N into the caller's collection and array. The
	''' collection must hold keys "1" to "N" and the array must reach index N; element 0 is never
	''' touched. An N of zero or less reads nothing. abOk is handed to every call and is not reset
	''' between iterations.
	''' </summary>
	Public Sub LoadAllGeospatialParameters(ByRef aWorkingBase As DAO.Database, ByRef alNumberOfContaminantsIncludingPooled As Integer, ByRef acolGeospatialParameters As colGeospatialParameters, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef adEcologicalDoseCriteria() As Double, ByRef abOk As Boolean)
		Dim lCounter2 As Integer
		For lCounter2 = 1 To alNumberOfContaminantsIncludingPooled
			ReadGeospatialParametersForASingleContaminant(aWorkingBase, lCounter2, acolGeospatialParameters.Item(CStr(lCounter2)), aclsRemedialDesign, adEcologicalDoseCriteria(lCounter2), abOk)
		Next lCounter2
	End Sub
	
	''' <summary>
	''' Writes one row per contaminant index from 1 to N, using the collection item keyed
	''' CStr(index) and the dose criterion at the same index. The update call takes the dose value
	''' before the parameter object, while this routine's own parameters list the dose array before
	''' the remedial design, so argument positions need care when editing callers.
	''' </summary>
	Public Sub SaveAllGeospatialParameters(ByRef aWorkingBase As DAO.Database, ByRef alNumberOfContaminantsIncludingPooled As Integer, ByRef acolGeospatialParameters As colGeospatialParameters, ByRef adEcologicalDoseCriteria() As Double, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef abOk As Boolean)
		Dim lCounter As Integer
		For lCounter = 1 To alNumberOfContaminantsIncludingPooled
			UpdateGeospatialParametersForASingleContaminant(aWorkingBase, lCounter, adEcologicalDoseCriteria(lCounter), acolGeospatialParameters.Item(CStr(lCounter)), aclsRemedialDesign, abOk)
		Next 
	End Sub
	
	''' <summary>
	''' Fills in calculated default geospatial settings for contaminants 1 to N using the site
	''' extent passed in. A single parameter object and a single remedial design object are reused
	''' for every index: each iteration overwrites them with fresh defaults and then writes them to
	''' that index's row. The status flag is local and is not returned to the caller.
	''' </summary>
	Public Sub PopulateEmptyAnalysisTableWithDefaultParametersForNewContaminants(ByRef alNumberOfContaminantsIncludingPooled As Integer, ByRef adbSADAFile As DAO.Database, ByRef adEastingMinimum As Double, ByRef adNorthingMinimum As Double, ByRef adEastingMaximum As Double, ByRef adNorthingMaximum As Double, ByRef adVerticalMinimum As Double, ByRef adVerticalMaximum As Double)

        Dim lCounter As Integer
		Dim abOk As Boolean
		Dim aclsGeospatialParameters As clsGeospatialParameters
		
		Dim aclsRemedialDesign As clsRemedialDesign
		Dim dEcologicalThreshold As Double
		Dim dEcologicalWarningLevel As Double
		aclsRemedialDesign = New clsRemedialDesign
		aclsGeospatialParameters = New clsGeospatialParameters
		
        ' The calculation has to run before the update in each pass; otherwise the row for this
        ' index would receive the previous contaminant's values.
        For lCounter = 1 To alNumberOfContaminantsIncludingPooled
            CalculateDefaultGeospatialParametersForASingleContaminant(adEastingMinimum, adNorthingMinimum, adEastingMaximum, adNorthingMaximum, adVerticalMinimum, adVerticalMaximum, aclsGeospatialParameters, aclsRemedialDesign, dEcologicalThreshold, dEcologicalWarningLevel, lCounter, abOk)
            UpdateGeospatialParametersForASingleContaminant(adbSADAFile, lCounter, dEcologicalThreshold, aclsGeospatialParameters, aclsRemedialDesign, abOk)
        Next lCounter
		
	End Sub
	
	''' <summary>
	''' Assembles a complete default SADA file at asTheWorkBaseName, stamping asApplicationVersion
	''' into the version table. On return, abTotalFailure is False only if execution reached the
	''' normal exit.
	''' </summary>
	Public Sub CreateABlankSADAFile(ByRef asTheWorkBaseName As String, ByRef asApplicationVersion As String, ByRef abTotalFailure As Boolean)
		
		Dim abOk As Boolean
		Dim bGridTypeIsOK() As Boolean
		Dim alPosition() As Integer
		Dim alAnalysisPosition() As Integer
		Dim asAttribute() As String
		Dim asSANs() As String
		Dim aclsMAHCoreHoleInfo As clsCoreHoleInformation
		aclsMAHCoreHoleInfo = New clsCoreHoleInformation
		
		Dim clsAnalysisTypes1 As clsAnalysisTypes
		clsAnalysisTypes1 = New clsAnalysisTypes
		
		Dim clsdataSpatial1 As clsDataSpatialExtent
		
		Dim clsElipGrid1 As clsElipGrid
		
		Dim clsGeospatialParameters1 As clsGeospatialParameters
		
		Dim aclsGISInternal As clsGISInternal
		
		Dim clsGridDef1 As clsGridDefinition
		
		Dim clsMARSSIMDesign As clsMARSSIMSampleDesign
        Dim clsPictureProp1 As clsPictureProperties
		
		Dim aclsRiskParameters As New clsRiskParameters
        clsPictureProp1 = New clsPictureProperties
		Dim oDataQueryTools As New clsDataQueryTools
		Dim dRemedialActionTargetRisk As Double
		Dim dIndicatorRegressionTargetRisk As Double
		Dim dDataPlotCircleRadius As Double
		Dim thecoll As colGISInternals
		Dim clsRoseParameters As clsRoseParameters
		Dim oSADAConst As New clsSADAConstants
		Dim aclsMarssimQuickCheckParameters As New clsMARSSIMSampleDesign
		Dim clsDefaultLayerDesign As clsLayerDesign
		Dim clsDefaultDataDesign As clsLayerDesign
		
		Dim uGridUserDefined As clsUserDefinedGridDatabaseSupport
		
		thecoll = New colGISInternals
		aclsGISInternal = New clsGISInternal
		' Puts the SADA result entry into a new GIS collection, which UpdateGISTable writes into
		' the GIS table later on.
		Call AddTheSADAResultToANewlyCreatedGISInternalsCollection(thecoll)
		
		Call GotoApplicationDirectory()
		
		Dim colSampleDesignNames As colMARSSIMSampleDesigns
		Dim colLayerDesigns As colLayerDesigns
		
		Dim colRoseParameter As colRoseParameters
		Dim colGeospatialParametersLocal As colGeospatialParameters
		Dim dEcologicalThreshold() As Double
		Dim udtRemDesignParameter As clsRemedialDesign
		Dim dEastingMinimum As Double
		Dim dEastingMaximum As Double
		Dim dNorthingMinimum As Double
		Dim dNorthingMaximum As Double
		Dim dVerticalMaximum As Double
		Dim dVerticalMinimum As Double
		Dim colLegend As colLegends
		Dim colResult As colResults
		Dim aclsWilcoxonRankSumParameters As clsWilcoxonRankSumParameters
		Dim aclsQuantileTestParameters As clsQuantileTestParameters
        Dim asSelectionArray(1) As String
		Dim aclsSignTestPara1 As New clsSignTestParameters
		aclsWilcoxonRankSumParameters = New clsWilcoxonRankSumParameters
		
		
		aclsQuantileTestParameters = New clsQuantileTestParameters
		
		' Default risk values from a new risk-parameter object are kept here and later stored by
		' SaveEnvironmentSettingsTable.
		dIndicatorRegressionTargetRisk = aclsRiskParameters.TargetRisk
		dRemedialActionTargetRisk = aclsRiskParameters.TargetIndex
		dDataPlotCircleRadius = clsPictureProp1.DataPlotCircleRadius
		
		clsGridDef1 = New clsGridDefinition
		clsElipGrid1 = New clsElipGrid
		clsMARSSIMDesign = New clsMARSSIMSampleDesign
		
		oDataQueryTools = New clsDataQueryTools
		' From this point on, runtime errors do not stop the routine. Failures show up only
		' through the abOk values the called routines set, and Err is checked explicitly only
		' after compaction.
		On Error Resume Next
		
		abTotalFailure = True
		' Deletes any existing target file. If the file does not exist, the resulting error is
		' ignored and then cleared.
		Call Kill(asTheWorkBaseName)
		Call Err.Clear()
		
		' All construction happens in this temporary file. The target path is written only by the
		' final compaction, so a failed build leaves no partly built target behind.
		Dim asTempName As String = SADADirectoryLocation & "\" & AValidSADATempFileName
		Call Kill(asTempName)
		' The same connect string is later passed to CompactDatabase, so the compacted file keeps
		' the sort settings the database was created with.
		oDataQueryTools.SADAFile = WorkingSpace.CreateDatabase(asTempName, ";LANGID=0x0409;CP=1252;COUNTRY=0", DAO.DatabaseTypeEnum.dbVersion40)
		
		abOk = True
		
		'Create user default Sample Designs in SADA .bas file
		colSampleDesignNames = New colMARSSIMSampleDesigns
		
		'********************************************************************
		asSelectionArray(1) = "(New)"
		
		colResult = New colResults
		Call SetupDefaultElipGridClass(clsElipGrid1)
		'********************************************************************
		'SGS - Empty Collection and define surface level temporarily
		
		colLayerDesigns = New colLayerDesigns
		clsDefaultDataDesign = New clsLayerDesign
		clsDefaultLayerDesign = New clsLayerDesign
		' Two built-in layer designs, a surface design and an all-layers design, share the same
		' flags: current non-PJ design, not editable, partially editable. Their layer collections
		' are attached near the end, once the legend tables exist.
		With clsDefaultDataDesign
			.Name = oSADAConst.LayerConstants.SurfaceLayerName
			.CurrentNonPJLayerDesign = True
			.Editable = False
			.PartiallyEditable = True
			.Caption = oSADAConst.LayerConstants.SurfaceLayerName
			.VerticalOrientation = VerticalOrientation.BelowGround
		End With
		
		With clsDefaultLayerDesign
			.Name = oSADAConst.LayerConstants.AllLayerName
			.CurrentNonPJLayerDesign = True
			.Editable = False
			.PartiallyEditable = True
			.VerticalOrientation = VerticalOrientation.BelowGround
			.Caption = oSADAConst.LayerConstants.AllLayerName
		End With
		
		' The default site extent runs from 0 to 1000 in easting and northing, with a flat
		' vertical range of 0 to 0. These values feed the default grid, the default geospatial
		' parameters and the site boundary table.
		clsdataSpatial1 = New clsDataSpatialExtent
		clsdataSpatial1.EastingMaximum = 1000
		clsdataSpatial1.EastingMinimum = 0
		clsdataSpatial1.VerticalMaximum = 0
		clsdataSpatial1.VerticalMinimum = 0
		clsdataSpatial1.NorthingMaximum = 1000
		clsdataSpatial1.NorthingMinimum = 0
		
		dEastingMinimum = clsdataSpatial1.EastingMinimum
		
		dEastingMaximum = clsdataSpatial1.EastingMaximum
		
		dNorthingMinimum = clsdataSpatial1.NorthingMinimum
		
		dNorthingMaximum = clsdataSpatial1.NorthingMaximum
		
		dVerticalMinimum = clsdataSpatial1.VerticalMinimum
		
		dVerticalMaximum = clsdataSpatial1.VerticalMaximum
		' Replaces the global annotations object. The annotation storage is constructed in the new
		' file before the logo, taken from the first image in the main form's list, is stored into
		' it, and an update follows each stage.
		gclsEngineeringAnnotations = New clsEngineeringAnnotations
        gclsEngineeringAnnotations.NotesBitmap = CType(gfrmTheMainForm.DefaultLogoImage.Images(0), System.Drawing.Bitmap)
		Call gclsEngineeringAnnotations.ConstructEngineeringAnnotationsII(oDataQueryTools.SADAFile)
		Call gclsEngineeringAnnotations.UpdateEngineeringAnnotationsII(oDataQueryTools.SADAFile)
		Call gclsEngineeringAnnotations.StoreLOGOImageIntoEngineeringAnnotationsII(gclsEngineeringAnnotations.NotesBitmap, oDataQueryTools.SADAFile)
		Call gclsEngineeringAnnotations.UpdateEngineeringAnnotationsII(oDataQueryTools.SADAFile)
		
		' These table names must be set before the first set of construct calls, because the same
		' objects are renamed below to build the MARSSIM copies.
		aclsSignTestPara1.TableName = "Sign Test Parameters"
		aclsWilcoxonRankSumParameters.TableName = "Wilcoxon Rank Sum Parameters"
		aclsQuantileTestParameters.TableName = "Quantile Test Parameters"
		
		' Each following step runs only while abOk is True; otherwise it jumps to the cleanup
		' label. The steps written without an Else simply fall through, and the next check
		' performs the jump.
		If abOk Then
			Call ConstructTableForStoringChemicalIndependentRemedialParameters(oDataQueryTools.SADAFile, oSADAConst)
		End If
		If abOk Then
			Call ConstructWilcoxonRankSumParametersTable(oDataQueryTools.SADAFile, aclsWilcoxonRankSumParameters, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructSignTestParametersTable(oDataQueryTools.SADAFile, aclsSignTestPara1, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructQuantileTestParametersTable(oDataQueryTools.SADAFile, aclsQuantileTestParameters, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructRoseParametersTable(oDataQueryTools.SADAFile, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructCategoryConversionChartTable(oDataQueryTools.SADAFile, abOk)
		End If
		colRoseParameter = New colRoseParameters
		clsRoseParameters = New clsRoseParameters
		' A single default rose parameter, keyed by its own Key, is saved to the rose table.
		Call colRoseParameter.Add(clsRoseParameters, clsRoseParameters.Key)
		
		If abOk Then
			Call UpdateRoseParameters(colRoseParameter, oDataQueryTools.SADAFile, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		
		' The same parameter objects are reused under MARSSIM table names, so a second set of
		' tables is built from the same defaults.
		aclsSignTestPara1.TableName = "MARSSIM Sign Test Parameters"
		aclsWilcoxonRankSumParameters.TableName = "MARSSIM Wilcoxon Rank Sum Parameters"
		aclsQuantileTestParameters.TableName = "MARSSIM Quantile Test Parameters"
		
		If abOk Then
			Call ConstructWilcoxonRankSumParametersTable(oDataQueryTools.SADAFile, aclsWilcoxonRankSumParameters, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructSignTestParametersTable(oDataQueryTools.SADAFile, aclsSignTestPara1, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructStoredModelResultsTable(oDataQueryTools.SADAFile)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructStoredVariographyResultsTable(oDataQueryTools.SADAFile)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructGeospatialParametersTable(oDataQueryTools.SADAFile, abOk, Nothing, Nothing)
		Else
			GoTo CreateSADAFileError
		End If
		
		Dim lCounter2 As Integer
		colGeospatialParametersLocal = New colGeospatialParameters
		udtRemDesignParameter = New clsRemedialDesign
		' Arrays are sized NumberOfContaminants + 13, giving indices 0 to N+13, and the loop fills
		' 1 to N+13. For example, with NumberOfContaminants = 0 the arrays hold 14 elements and
		' keys "1" to "13" are created, with element 0 left unused.
		ReDim dEcologicalThreshold(oDataQueryTools.NumberOfContaminants + 13)
		ReDim udtRemDesignParameter.CostingInformation.CostPerContaminatedUnit(oDataQueryTools.NumberOfContaminants + 13)
		ReDim udtRemDesignParameter.CostingInformation.CostPerOverBurdenUnit(oDataQueryTools.NumberOfContaminants + 13)
		ReDim udtRemDesignParameter.UpperRemedialValue(oDataQueryTools.NumberOfContaminants + 13)
		ReDim udtRemDesignParameter.LowerRemedialValue(oDataQueryTools.NumberOfContaminants + 13)
		
		' Keys are CStr of the index, which matches the lookups that SaveAllGeospatialParameters
		' performs by the same index.
		For lCounter2 = 1 To oDataQueryTools.NumberOfContaminants + 13
			clsGeospatialParameters1 = New clsGeospatialParameters
			Call colGeospatialParametersLocal.Add(CStr(lCounter2), clsGeospatialParameters1)
		Next lCounter2
		' Writes blank parameters and zero thresholds for every index. Indices 1 to 13 are written
		' again further down with calculated defaults by
		' PopulateEmptyAnalysisTableWithDefaultParametersForNewContaminants.
		Call SaveAllGeospatialParameters(oDataQueryTools.SADAFile, oDataQueryTools.NumberOfContaminants + 13, colGeospatialParametersLocal, dEcologicalThreshold, udtRemDesignParameter, abOk)
		
		If abOk Then
			Call ConstructVersionTable(oDataQueryTools.SADAFile, asApplicationVersion)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructAnalysisTypeTable(oDataQueryTools.SADAFile, clsAnalysisTypes1, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
            ' The first design-names table is built from the still empty collection under the
            ' locked-parameters name. The quick-check design is added only after that call, so the
            ' second table is the one that receives it.
            Call ConstructMARSSIMDesignNamesTable(oDataQueryTools.SADAFile, colSampleDesignNames, abOk, oSADAConst.DataManagementConstants.TableNameForLockedMARSSIMParameters)
		Else
			GoTo CreateSADAFileError
		End If
		
		aclsMarssimQuickCheckParameters.Name = "MARSSIM Quick Check"
		colSampleDesignNames.Add(aclsMarssimQuickCheckParameters)
		If abOk Then
            Call ConstructMARSSIMDesignNamesTable(oDataQueryTools.SADAFile, colSampleDesignNames, abOk, oSADAConst.DataManagementConstants.TableNameForMARSSIMQuickCheckParameters)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructNonDetectOptionTable(oDataQueryTools.SADAFile, oSADAConst)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructUserDefinedSamples(oDataQueryTools.SADAFile, asSelectionArray, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		If abOk Then
			Call ConstructMiscellaneous(oDataQueryTools.SADAFile)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructGISTable(oDataQueryTools.SADAFile, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		If abOk Then
			Call UpdateGISTable(oDataQueryTools.SADAFile, thecoll, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			' Uses the global picture properties object rather than the local clsPictureProp1; the
			' risk values are the defaults read at the start.
			Call SaveEnvironmentSettingsTable(oDataQueryTools.SADAFile, gclsPictureProperties, True, dIndicatorRegressionTargetRisk, dRemedialActionTargetRisk)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructCorrelationModelTables(oDataQueryTools.SADAFile)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructVariographyTables(oDataQueryTools.SADAFile)
		Else
			GoTo CreateSADAFileError
		End If
		
		uGridUserDefined = New clsUserDefinedGridDatabaseSupport
		
		If abOk Then
			Call uGridUserDefined.ConstructUserDefinedMapsManager(oDataQueryTools.SADAFile, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		If abOk Then
			Call ConstructResultGalleryTable(oDataQueryTools.SADAFile, colResult, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		If abOk Then
			Call ConstructSampleDesignTable(oDataQueryTools.SADAFile, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructTwoDEllipgridTable(oDataQueryTools.SADAFile, clsElipGrid1, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		
		
		'*********************************************************
		If abOk Then
			Call ConstructSADAFileTypeTable(oDataQueryTools.SADAFile, False)
		Else
			GoTo CreateSADAFileError
		End If
		'*********************************************************
		colLegend = New colLegends
		If abOk Then
			Call BuildDefaultLegendCollection(colLegend)
		Else
			GoTo CreateSADAFileError
		End If
		If abOk Then
			Call ConstructLegendTable(oDataQueryTools.SADAFile, colLegend)
		Else
			GoTo CreateSADAFileError
		End If
		Dim asLegendKeys(,) As String
		If abOk Then
			' asLegendKeys starts unassigned. It is first expanded for zero contaminants and then
			' filled with the defaults for positions 0 to 13 before being written.
			Call ExpandLegendKeysToIncludeNewContaminants(asLegendKeys, 0, oSADAConst)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call BuildDefaultCollectionOfLegendKeys(asLegendKeys, oSADAConst, 0, 13)
		Else
			GoTo CreateSADAFileError
		End If
		If abOk Then
			Call ConstructLegendKeysTable(oDataQueryTools.SADAFile, asLegendKeys)
		Else
			GoTo CreateSADAFileError
		End If
		
		Dim dTemp As Double
		dTemp = 0
		Dim dTemp2 As Double
        dTemp2 = 0
		Dim colLayers As colLayer
		' Both bounds are 0 in both calls, so swapping dTemp and dTemp2 between the calls makes no
		' difference to the values passed.
		Call ConstructDefaultLayerCollection(colLayers, dTemp2, dTemp, 1, 1)
		clsDefaultLayerDesign.AddExistingCollectionOfLayers(colLayers)
		colLayerDesigns.Add(clsDefaultLayerDesign)
		
		dTemp = 0
		dTemp2 = 0
		Call ConstructDefaultLayerCollection(colLayers, dTemp, dTemp2, 1, 1)
		clsDefaultDataDesign.AddExistingCollectionOfLayers(colLayers)
		colLayerDesigns.Add(clsDefaultDataDesign)
		'SGS End
		
		Call ConstructLayerNamesTable(oDataQueryTools.SADAFile, colLayerDesigns, abOk)
		
		Call ConstructLayerDesignTables(oDataQueryTools.SADAFile, colLayerDesigns, abOk)
		
		' Stores the 0 to 1000 default extent as the site boundary.
		Call ConstructSiteBoundaryTable(oDataQueryTools.SADAFile, clsdataSpatial1)
        'check for contaminant background match
        Call AddPooledNamesToContaminantList(oDataQueryTools.ContaminantNames, oDataQueryTools.CASNumbers, 0, oDataQueryTools.MediaData, oDataQueryTools.MediaType, oDataQueryTools.DataTypes, oDataQueryTools.DataSubTypes, oDataQueryTools.WarnUserAboutDepths, oDataQueryTools.WarnUserAboutExtent, oDataQueryTools.ContaminantMayBeIncluded, oDataQueryTools.ContaminantIsDeleted)
        If abOk Then
            Call ConstructBackGroundMatchTable(oDataQueryTools.SADAFile, oDataQueryTools.NumberOfContaminants, asSANs, alPosition, abOk)
        Else
            GoTo CreateSADAFileError
        End If
        If abOk Then
            Call ConstructDataSummary(oDataQueryTools, abOk, Nothing, Nothing)
        Else
            GoTo CreateSADAFileError
        End If
		If abOk Then
			Call ConstructGridDefinitionTable(oDataQueryTools.SADAFile, "Elevation Grid Definition", abOk, Nothing, Nothing)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructGridDefinitionTable(oDataQueryTools.SADAFile, "Grid Definition", abOk, Nothing, Nothing)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructGridDefinitionTable(oDataQueryTools.SADAFile, "Sample Grid Definition", abOk, Nothing, Nothing)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			' Grid parameters are worked out once from the default extent and the same definition
			' is written into all three grid tables created above.
			Call CalculateDefaultGridParameters(dEastingMinimum, dNorthingMinimum, dEastingMaximum, dNorthingMaximum, clsGridDef1, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call UpdateGridDefinitionTable(oDataQueryTools.SADAFile, "Grid Definition", clsGridDef1, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call UpdateGridDefinitionTable(oDataQueryTools.SADAFile, "Sample Grid Definition", clsGridDef1, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call UpdateGridDefinitionTable(oDataQueryTools.SADAFile, "Elevation Grid Definition", clsGridDef1, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			' Writes calculated defaults for indices 1 to 13 only, using the default extent.
			Call PopulateEmptyAnalysisTableWithDefaultParametersForNewContaminants(13, oDataQueryTools.SADAFile, dEastingMinimum, dNorthingMinimum, dEastingMaximum, dNorthingMaximum, dVerticalMinimum, dVerticalMaximum)
		Else
			GoTo CreateSADAFileError
		End If
		If abOk Then
			' The association table is named after the first analysis type's name followed by "
			' Indexes".
			Call CreateAnalysisAssociationTable(oDataQueryTools.SADAFile, clsAnalysisTypes1.Name(1) & " Indexes", asSANs, asAttribute, bGridTypeIsOK, alAnalysisPosition, 0, abOk)
		Else
			GoTo CreateSADAFileError
		End If

		If abOk Then
            Call ConstructDuplicateOptionsTable(oDataQueryTools.SADAFile, 0, 0, abOk)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call ConstructMediaAvailableTable(oDataQueryTools.SADAFile, oDataQueryTools.MediaData)
		Else
			GoTo CreateSADAFileError
		End If
		
		If abOk Then
			Call SaveMiscellaneous(oDataQueryTools.SADAFile, oDataQueryTools.NumberOfContaminants, 1, clsPictureProp1.PaperStyle, 0, False, False, False, False, True, 0, clsPictureProp1, oDataQueryTools, aclsMAHCoreHoleInfo, colLayerDesigns, oSADAConst)
		Else
			GoTo CreateSADAFileError
		End If
		
		' Jet can compact only a closed database, so the temporary file is closed first.
		Call oDataQueryTools.SADAFile.Close()
		
		If abOk Then
			Call Err.Clear()
			' Err is cleared first so that Err.Number afterwards reflects only the compaction. The
			' compacted copy is written to the target path.
			Call DAODBEngine_definst.CompactDatabase(asTempName, asTheWorkBaseName, ";LANGID=0x0409;CP=1252;COUNTRY=0")
			If Err.Number > 0 Then
				Call MsgBox("An error (" & Err.Description & ") has occured while finalizing the SADA file.")
				Call Err.Clear()
				Cursor.Current = System.Windows.Forms.Cursors.Default
				
				GoTo CreateSADAFileError
			End If
			oDataQueryTools.SADAFile.Close()
			' The target now holds the compacted copy, so the temporary file can be deleted.
			Call Kill(asTempName)
		End If
		
		abTotalFailure = False
        Exit Sub


CreateSADAFileError: 
		' Cleanup closes and releases the database, then deletes both the target and the temporary
		' file so that no partial file remains. Errors during the deletes are ignored.
		oDataQueryTools.SADAFile.Close()
        oDataQueryTools.SADAFile = Nothing
		
		On Error Resume Next
        Call Kill(asTheWorkBaseName)

        Call Kill(asTempName)
		Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	''' <summary>
	''' Creates a table that holds one binary result per chemical, with the long "Chemical ID" field
	''' as its unique primary key.
	''' </summary>
	Sub ConstructStoredModelResultsTable(ByRef adbDatabase As DAO.Database)
		Dim newDef As DAO.TableDef
		Dim newField As DAO.Field
		Dim newIndex As DAO.Index
		
		newDef = adbDatabase.CreateTableDef("Stored Model Results")
		
		'Add Chemical ID Field
		newField = newDef.CreateField("Chemical ID", DAO.DataTypeEnum.dbLong) ' create new field
		newDef.Fields.Append(newField) ' append the new field
		
		'Add Result Field
		newField = newDef.CreateField("Result", DAO.DataTypeEnum.dbLongBinary) ' create new field
		newDef.Fields.Append(newField) ' append the new field
		
		'Add primary key for each table
		newIndex = newDef.CreateIndex("Chemical ID")
		newIndex.Primary = True
		newIndex.Unique = True
		' For DAO index fields, CreateField with the column's name is the way to name that column
		' in the index.
		newField = newDef.CreateField("Chemical ID") ' create new field
		newIndex.Fields.Append(newField)
		newDef.Indexes.Append(newIndex) ' append new index
		
		' The table becomes part of the file only at this append, so the fields and the index must
		' already be attached to the definition.
		adbDatabase.TableDefs.Append(newDef) ' save modified table definition
	End Sub
	''' <summary>
	''' Creates a table of binary variography results, each with a long picture type, keyed by a
	''' unique text "Result Name".
	''' </summary>
	Sub ConstructStoredVariographyResultsTable(ByRef adbDatabase As DAO.Database)
		Dim newDef As DAO.TableDef
		Dim newField As DAO.Field
		Dim newIndex As DAO.Index
		
		newDef = adbDatabase.CreateTableDef("Stored Variography Results")
		
		'Add Result Name Field
		newField = newDef.CreateField("Result Name", DAO.DataTypeEnum.dbText) ' create new field
		' Rejecting empty strings, together with the primary key, means every row needs a distinct
		' name that is not empty.
		newField.AllowZeroLength = False
		newDef.Fields.Append(newField) ' append the new field
		
		'Add Picture Type Field
		newField = newDef.CreateField("Picture Type", DAO.DataTypeEnum.dbLong) ' create new field
		newDef.Fields.Append(newField) ' append the new field
		
		'Add Result Field
		newField = newDef.CreateField("Result", DAO.DataTypeEnum.dbLongBinary) ' create new field
		newDef.Fields.Append(newField) ' append the new field
		
		'Add primary key for each table
		newIndex = newDef.CreateIndex("Result Name")
		newIndex.Primary = True
		newIndex.Unique = True
		newField = newDef.CreateField("Result Name") ' create new field
		newIndex.Fields.Append(newField)
		newDef.Indexes.Append(newIndex) ' append new index
		
		adbDatabase.TableDefs.Append(newDef) ' save modified table definition
	End Sub
End Module
