' Stores and restores SADA settings through DAO table-type recordsets: rose parameter sets, stored
' variography results and per-chemical geospatial parameters. Two further helpers fill default
' values in memory only. Writers seek an indexed key, then call either AddNew or Edit, set the
' fields and call Update, while the rose reader walks the whole table into a new collection. The
' rose routines build the "Rose Parameters" table on demand and report trouble through the ByRef
' abOk flag. The geospatial writer relies on the "Geospatial Parameters" table having the columns
' that CheckForIKParameterFieldInGeospatialParametersTable adds when they are absent.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module modDatabaseOperations
	
	''' <summary>
	''' Saves every set in the collection into "Rose Parameters" as an upsert keyed by Key. Because
	''' of On Error Resume Next, a failing row does not stop the loop. Any error still pending after
	''' the loop sets abOk to False, and otherwise the routine leaves abOk as it came back from the
	''' table check.
	''' </summary>
	Public Sub UpdateRoseParameters(ByRef acolRoseParameters As colRoseParameters, ByRef adbSADAfile As DAO.Database, ByRef abOk As Boolean)
		On Error Resume Next
		
		Dim rstRoseTable As DAO.Recordset
		Dim clsRoseParams As clsRoseParameters
		
		rstRoseTable = adbSADAfile.OpenRecordset("Rose Parameters")
		
		' Error 5 from OpenRecordset is handled as a missing table: ConstructRoseParametersTable
		' builds it and the table is reopened. A failed build exits before any row is written.
		If Err.Number = 5 Then
			Call ConstructRoseParametersTable(adbSADAfile, abOk)
			If Not abOk Then Exit Sub
			rstRoseTable = adbSADAfile.OpenRecordset("Rose Parameters")
		End If
		
		' Clears the open error and anything left from the rebuild, so the check after the loop
		' sees only errors raised while writing rows.
		Err.Clear()
		' Seek works only through a named index on a table-type recordset, so Index must be set
		' before the first Seek.
		rstRoseTable.Index = "Key"
		
		For Each clsRoseParams In acolRoseParameters
			Call rstRoseTable.Seek("=", clsRoseParams.Key)
			' Example: a collection with keys A and B, against a table holding only A, edits row A
			' and appends row B, so the table ends with both.
			If rstRoseTable.NoMatch Then
				rstRoseTable.AddNew()
				' Key is written only on new rows; an edited row keeps the key it was found by.
				rstRoseTable.Fields("Key").Value = clsRoseParams.Key
			Else
				rstRoseTable.Edit()
			End If
			rstRoseTable.Fields("Stored Result").Value = clsRoseParams.StoredResult
			rstRoseTable.Fields("Maximum Dip").Value = clsRoseParams.MaximumDip
			rstRoseTable.Fields("Minimum Dip").Value = clsRoseParams.MinimumDip
			rstRoseTable.Fields("Number of Horizontal Lines").Value = clsRoseParams.NumberOfHorizontalLines
			rstRoseTable.Fields("Number of Z Increments").Value = clsRoseParams.NumberOfZIncrements
			rstRoseTable.Fields("Maximum Calculated Semivariogram Value").Value = clsRoseParams.MaximumCalculatedSemivariogramValue
			rstRoseTable.Fields("Maximum Lag Distance Calculated").Value = clsRoseParams.MaximumLagDistanceCalculated
			rstRoseTable.Fields("Minimum Calculated Semivariogram Value").Value = clsRoseParams.MinimumCalculatedSemivariogramValue
			' Update with the regular update type and Force False commits the pending AddNew or
			' Edit. It must run before the next Seek, because moving off the record discards
			' uncommitted changes.
			rstRoseTable.Update(1, False)
		Next clsRoseParams
		
		' Because errors are resumed, a failed field write still lets later sets be saved, and
		' only this single check records that something went wrong.
		If Err.Number <> 0 Then abOk = False
		
		rstRoseTable.Close()
	End Sub
	
	''' <summary>
	''' Replaces the caller's collection with a new one filled from every row of "Rose Parameters",
	''' each added under its own Key. Afterwards the set named by the default rose key in the shared
	''' constants becomes the current set, whatever order the rows came in.
	''' </summary>
	Public Sub ReadRoseParameters(ByRef acolRoseParameters As colRoseParameters, ByRef adbSADAfile As DAO.Database, ByRef abOk As Boolean)
		On Error Resume Next
		
		Dim rstRoseTable As DAO.Recordset
		Dim clsRoseParams As clsRoseParameters
		
		rstRoseTable = adbSADAfile.OpenRecordset("Rose Parameters")
		
		If Err.Number = 5 Then
			Call ConstructRoseParametersTable(adbSADAfile, abOk)
			If Not abOk Then Exit Sub
			rstRoseTable = adbSADAfile.OpenRecordset("Rose Parameters")
		End If
		
		' The collection is replaced before reading, so the caller loses its previous sets even
		' when the table has no rows.
		acolRoseParameters = New colRoseParameters
		
		' On an empty table MoveLast raises an error that On Error Resume Next passes over. EOF is
		' then already True, so the loop adds nothing and the new collection stays empty.
		rstRoseTable.MoveLast()
		rstRoseTable.MoveFirst()
		
		Do While Not rstRoseTable.EOF
			
			clsRoseParams = New clsRoseParameters
			
			clsRoseParams.Key = rstRoseTable.Fields("Key").Value
			clsRoseParams.StoredResult = rstRoseTable.Fields("Stored Result").Value
			clsRoseParams.MaximumDip = rstRoseTable.Fields("Maximum Dip").Value
			clsRoseParams.MinimumDip = rstRoseTable.Fields("Minimum Dip").Value
			clsRoseParams.NumberOfHorizontalLines = rstRoseTable.Fields("Number of Horizontal Lines").Value
			clsRoseParams.NumberOfZIncrements = rstRoseTable.Fields("Number of Z Increments").Value
			clsRoseParams.MaximumCalculatedSemivariogramValue = rstRoseTable.Fields("Maximum Calculated Semivariogram Value").Value
			clsRoseParams.MaximumLagDistanceCalculated = rstRoseTable.Fields("Maximum Lag Distance Calculated").Value
			clsRoseParams.MinimumCalculatedSemivariogramValue = rstRoseTable.Fields("Minimum Calculated Semivariogram Value").Value
			' The row's key doubles as the collection key, so the lookup of the default key below
			' can find a set read here.
			Call acolRoseParameters.Add(clsRoseParams, clsRoseParams.Key)
			
			rstRoseTable.MoveNext()
		Loop 
		
		rstRoseTable.Close()
		
		Call acolRoseParameters.SetCurrentRoseParameterSet(mclsSADAConstants.GeospatialConstants.DefaultRoseParameterKey)
		
	End Sub
	
	''' <summary>
	''' Deletes one named variography result from four tables in turn, each searched by its index
	''' for asResultName; a table with no match is skipped. There is no error handler, so any
	''' failure, such as a table that cannot be opened, raises to the caller and leaves the later
	''' tables untouched.
	''' </summary>
	Public Sub DeleteAVariographyResultFromTheDatabase(ByRef adbSADAFile As DAO.Database, ByRef asResultName As String)
		
		Dim rstVariographyTables As DAO.Recordset
		
		rstVariographyTables = adbSADAFile.OpenRecordset("Stored Variography Results")
		rstVariographyTables.Index = "Result Name"
		' Seek lands on a single matching row, so each table loses at most one row per call.
		Call rstVariographyTables.Seek("=", asResultName)
		If Not rstVariographyTables.NoMatch Then rstVariographyTables.Delete()
		rstVariographyTables.Close()
		
		' The other three tables are searched through their "Key" index with the same result name.
		rstVariographyTables = adbSADAFile.OpenRecordset("Correlation Modeling Table")
		rstVariographyTables.Index = "Key"
		Call rstVariographyTables.Seek("=", asResultName)
		If Not rstVariographyTables.NoMatch Then rstVariographyTables.Delete()
		rstVariographyTables.Close()
		
		rstVariographyTables = adbSADAFile.OpenRecordset("Variography Table")
		rstVariographyTables.Index = "Key"
		Call rstVariographyTables.Seek("=", asResultName)
		If Not rstVariographyTables.NoMatch Then rstVariographyTables.Delete()
		rstVariographyTables.Close()
		
		rstVariographyTables = adbSADAFile.OpenRecordset("Variography Table Supplemental")
		rstVariographyTables.Index = "Key"
		Call rstVariographyTables.Seek("=", asResultName)
		If Not rstVariographyTables.NoMatch Then rstVariographyTables.Delete()
		rstVariographyTables.Close()
		
	End Sub
	
	''' <summary>
	''' Resets a cutoff's nugget and every listed parameter of both correlation structures to the
	''' sentinel held in alMissingValue. Nothing is derived from data; the same value lands in
	''' ranges, angles, StructureID and Contribution alike.
	''' </summary>
	Public Sub CalculateDefaultParametersForSingleBasicCorrelationModel(ByRef aclsVariographyCutoff As clsVariographyCutoff)
		Dim alMissingValue As Integer
		
		alMissingValue = -999
		
		aclsVariographyCutoff.Nugget = alMissingValue
		
		With aclsVariographyCutoff.CorrelationFirst
			.MajorRange = alMissingValue
			.MinorRange = alMissingValue
			.HorizontalAngle = alMissingValue
			.VerticalAngle = alMissingValue
			.RotationAboutMajorAxis = alMissingValue
			.StructureID = alMissingValue
			.Contribution = alMissingValue
			.ZRange = alMissingValue
		End With 
		
		
		With aclsVariographyCutoff.CorrelationSecond
			.MajorRange = alMissingValue
			.MinorRange = alMissingValue
			.HorizontalAngle = alMissingValue
			.VerticalAngle = alMissingValue
			.RotationAboutMajorAxis = alMissingValue
			.StructureID = alMissingValue
			.Contribution = alMissingValue
			.ZRange = alMissingValue
		End With 
		
	End Sub
	
	
	''' <summary>
	''' Upserts the "Geospatial Parameters" row for one chemical, copying interpolation, search,
	''' simulation, cokriging and remedial-design settings into it. abOk starts False and becomes
	''' True only after Update and Close. With no error handler, any failure raises to the caller
	''' with abOk still False.
	''' </summary>
	Public Sub UpdateGeospatialParametersForASingleContaminant(ByRef aWorkingBase As DAO.Database, ByRef alChemicalID As Integer, ByRef adEcologicalDoseCriteria As Double, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef abOk As Boolean)
		
		Dim rstGeospatialParameterTable As DAO.Recordset
		Dim lCtr As Integer
		Dim sCoAnalyteIDList As String
		
		abOk = False
		
		rstGeospatialParameterTable = aWorkingBase.OpenRecordset("Geospatial Parameters")
		
		rstGeospatialParameterTable.Index = "TableIndexer"
		Call rstGeospatialParameterTable.Seek("=", alChemicalID)
		' A missing row is first created holding only its key and committed, so new and existing
		' rows then share the same Seek and Edit path.
		If rstGeospatialParameterTable.NoMatch Then
			rstGeospatialParameterTable.AddNew()
			rstGeospatialParameterTable.Fields("TableIndexer").Value = alChemicalID
			rstGeospatialParameterTable.Update(1, False)
		End If
		
		' The second Seek is required because, after AddNew and Update, DAO leaves the current
		' record where it was before AddNew. Edit must act on this chemical's row.
		Call rstGeospatialParameterTable.Seek("=", alChemicalID)
		rstGeospatialParameterTable.Edit()
		
		rstGeospatialParameterTable.Fields("InterpolationMethod").Value = aclsGeospatialParameters.ChosenInterpolationScheme
		rstGeospatialParameterTable.Fields("Radius").Value = aclsGeospatialParameters.SearchRadiusAlongMajorAxis
		rstGeospatialParameterTable.Fields("MinimumConditioningDataToUseInInterpolation").Value = aclsGeospatialParameters.MinimumData
		rstGeospatialParameterTable.Fields("MaximumConditioningDataToUseInInterpolation").Value = aclsGeospatialParameters.MaximumData
		rstGeospatialParameterTable.Fields("Octant").Value = aclsGeospatialParameters.Octant
		rstGeospatialParameterTable.Fields("HorizontalNeighborhoodSearchAngle").Value = aclsGeospatialParameters.MajorAxisHorizontalSearchAngle
		rstGeospatialParameterTable.Fields("VerticalNeighborhoodSearchAngle").Value = aclsGeospatialParameters.MajorAxisVerticalSearchAngle
		rstGeospatialParameterTable.Fields("NeighborhoodSearchRotationAngle").Value = aclsGeospatialParameters.RotationAngleAboutMajorAxis
		rstGeospatialParameterTable.Fields("NorthSouthSearchRadius").Value = aclsGeospatialParameters.SearchRadiusAlongMinorAxis
		rstGeospatialParameterTable.Fields("VerticalSearchRadius").Value = aclsGeospatialParameters.VerticalSearchRadius
		rstGeospatialParameterTable.Fields("InverseDistancePower").Value = aclsGeospatialParameters.InverseDistancePower
		' Cutoff, costs, post-remediation concentration and the remedial cutoff values are looked
		' up by alChemicalID. Density, UncertaintyBandType and the percentile values are single
		' values taken as they are.
		rstGeospatialParameterTable.Fields("Cutoff").Value = aclsRemedialDesign.Cutoff(alChemicalID)
		rstGeospatialParameterTable.Fields("CostPerBlock").Value = aclsRemedialDesign.CostingInformation.CostPerContaminatedUnit(alChemicalID)
		rstGeospatialParameterTable.Fields("OverBurdenCostPerBlock").Value = aclsRemedialDesign.CostingInformation.CostPerOverBurdenUnit(alChemicalID)
		rstGeospatialParameterTable.Fields("PostRemediationConcentrations").Value = aclsRemedialDesign.PostRemediationConcentration(alChemicalID)
		rstGeospatialParameterTable.Fields("EcologicalDoseCriteria").Value = adEcologicalDoseCriteria
		rstGeospatialParameterTable.Fields("LISASearchRadius").Value = aclsGeospatialParameters.LISASearchRadius
		rstGeospatialParameterTable.Fields("LISAModelChoice").Value = aclsGeospatialParameters.LISAModelChoice
		rstGeospatialParameterTable.Fields("Density").Value = aclsRemedialDesign.Density
		rstGeospatialParameterTable.Fields("Estimation Option").Value = aclsGeospatialParameters.EstimationOption
		rstGeospatialParameterTable.Fields("Estimation Percentile").Value = aclsGeospatialParameters.EstimationPercentile
		rstGeospatialParameterTable.Fields("Number Of Simulations").Value = aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations
		rstGeospatialParameterTable.Fields("UncertaintyBandType").Value = aclsRemedialDesign.UncertaintyBandType
		rstGeospatialParameterTable.Fields("LowerPercentile").Value = aclsRemedialDesign.LowerPercentileValue
		rstGeospatialParameterTable.Fields("UpperPercentile").Value = aclsRemedialDesign.UpperPercentileValue
		rstGeospatialParameterTable.Fields("LowerRemedialCutoffValue").Value = aclsRemedialDesign.LowerRemedialValue(alChemicalID)
		rstGeospatialParameterTable.Fields("UpperRemedialCutoffValue").Value = aclsRemedialDesign.UpperRemedialValue(alChemicalID)
		rstGeospatialParameterTable.Fields("Lower Tail Simulation Option").Value = aclsGeospatialParameters.LowerTailSimulationOption
		rstGeospatialParameterTable.Fields("Lower Tail Simulation Parameter").Value = aclsGeospatialParameters.LowerTailSimulationParameter
		rstGeospatialParameterTable.Fields("Middle Simulation Option").Value = aclsGeospatialParameters.MiddleSimulationOption
		rstGeospatialParameterTable.Fields("Middle Simulation Parameter").Value = aclsGeospatialParameters.MiddleSimulationParameter
		rstGeospatialParameterTable.Fields("Upper Tail Simulation Option").Value = aclsGeospatialParameters.UpperTailSimulationOption
		rstGeospatialParameterTable.Fields("Upper Tail Simulation Parameter").Value = aclsGeospatialParameters.UpperTailSimulationParameter
		rstGeospatialParameterTable.Fields("Minimum Data Value Simulation Option").Value = aclsGeospatialParameters.MinimumDataSimulationOption
		rstGeospatialParameterTable.Fields("Minimum Data Value Simulation Value").Value = aclsGeospatialParameters.MinimumDataSimulationValue
		rstGeospatialParameterTable.Fields("Maximum Data Value Simulation Option").Value = aclsGeospatialParameters.MaximumDataSimulationOption
		rstGeospatialParameterTable.Fields("Maximum Data Value Simulation Value").Value = aclsGeospatialParameters.MaximumDataSimulationValue
		rstGeospatialParameterTable.Fields("Number Of Simulated Nodes To Use").Value = aclsGeospatialParameters.NumberOfSimulatedNodesToUse
		rstGeospatialParameterTable.Fields("Stored Simple Model ChemicalID").Value = aclsGeospatialParameters.StoredSimpleModelChemicalID
		rstGeospatialParameterTable.Fields("Stored Simple Model Name").Value = aclsGeospatialParameters.StoredSimpleModelName
		rstGeospatialParameterTable.Fields("Stored Simulation Result").Value = aclsGeospatialParameters.StoredSimulationResultName
		rstGeospatialParameterTable.Fields("Number Of CoAnalytes").Value = aclsGeospatialParameters.NumberOfCoAnalytes
		' CoAnalyteList is read from index 1 to NumberOfCoAnalytes and joined with "/". For
		' example, IDs 4, 7 and 12 give "4/7/12", and a single ID is stored alone. A count of zero
		' or less stores an empty string.
		If aclsGeospatialParameters.NumberOfCoAnalytes > 0 Then
			sCoAnalyteIDList = aclsGeospatialParameters.CoAnalyteList(1)
			For lCtr = 2 To aclsGeospatialParameters.NumberOfCoAnalytes
				sCoAnalyteIDList = sCoAnalyteIDList & "/" & aclsGeospatialParameters.CoAnalyteList(lCtr)
			Next lCtr
		Else
			sCoAnalyteIDList = ""
		End If
		rstGeospatialParameterTable.Fields("CoAnalyte ID List").Value = sCoAnalyteIDList
		rstGeospatialParameterTable.Fields("Spatial Tolerance For Covariates").Value = aclsGeospatialParameters.SpatialToleranceForCovariates
		rstGeospatialParameterTable.Fields("Maximum Contiguous Region").Value = aclsGeospatialParameters.MaximumContiguousVolume
		rstGeospatialParameterTable.Fields("Highest Permitted Simulation Value").Value = aclsGeospatialParameters.HighestPermittedSimulatedValue
		rstGeospatialParameterTable.Fields("Lowest Permitted Simulation Value").Value = aclsGeospatialParameters.LowestPermittedSimulatedValue
		rstGeospatialParameterTable.Fields("Minimum Number Of Helper Data").Value = aclsGeospatialParameters.MinimumNumberOfHelperData
		rstGeospatialParameterTable.Fields("Maximum Number Of Helper Data").Value = aclsGeospatialParameters.MaximumNumberOfHelperData
		rstGeospatialParameterTable.Fields("Markov-Bayes Cutoff Value").Value = aclsGeospatialParameters.MarkovBayesCutoffValue
		rstGeospatialParameterTable.Fields("Nearest Neighbor X Exaggeration").Value = aclsGeospatialParameters.NearestNeighborExaggerations.X
		rstGeospatialParameterTable.Fields("Nearest Neighbor Y Exaggeration").Value = aclsGeospatialParameters.NearestNeighborExaggerations.Y
		rstGeospatialParameterTable.Fields("Nearest Neighbor Z Exaggeration").Value = aclsGeospatialParameters.NearestNeighborExaggerations.Z
		rstGeospatialParameterTable.Fields("Cokriging Model Option").Value = aclsGeospatialParameters.CokrigingModelOption
		rstGeospatialParameterTable.Fields("Cokriging Data Transform").Value = aclsGeospatialParameters.CokrigingDataTransformOption
		rstGeospatialParameterTable.Fields("Intrinsic Variable").Value = aclsGeospatialParameters.IntrinsicModelVariable
		
		' One Update commits every field set since Edit.
		rstGeospatialParameterTable.Update(1, False)
		
		rstGeospatialParameterTable.Close()
		
		abOk = True
		
	End Sub
	
	''' <summary>
	''' Adds two columns to "Geospatial Parameters" when they are absent and fills every existing
	''' row with a starting value: "Estimation Option" (Long, set to 1) and "Estimation Percentile"
	''' (Double, set to 0.5). A column that already exists is left alone, so repeated calls change
	''' nothing.
	''' </summary>
	Public Sub CheckForIKParameterFieldInGeospatialParametersTable(ByRef aWorkingBase As DAO.Database)
		
		Dim rstGeospatialParameterTable As DAO.Recordset
		Dim lCtr As Integer
		Dim bFound As Boolean
		Dim sTableDef As DAO.TableDef
		Dim clsConstants As clsSADAConstants
		
		clsConstants = New clsSADAConstants
		
		bFound = False
		
		rstGeospatialParameterTable = aWorkingBase.OpenRecordset("Geospatial Parameters")
		
		' The column is detected by comparing each field name of an open recordset; Name
		' comparison here is exact.
		For lCtr = 0 To rstGeospatialParameterTable.Fields.Count - 1
			If rstGeospatialParameterTable.Fields(lCtr).Name = "Estimation Option" Then
				bFound = True
			End If
		Next lCtr
		
		' The recordset is closed before the TableDef is changed and then reopened afterwards, so
		' the new recordset includes the appended field.
		rstGeospatialParameterTable.Close()
		
		Err.Clear()
		
		If Not bFound Then
			
			sTableDef = aWorkingBase.TableDefs("Geospatial Parameters")
			With sTableDef
				' Existing rows hold Null in a freshly appended column, which is why the loop
				' below writes a value into each of them.
				.Fields.Append(.CreateField("Estimation Option", DAO.DataTypeEnum.dbLong))
			End With
			sTableDef = Nothing
			
			rstGeospatialParameterTable = aWorkingBase.OpenRecordset("Geospatial Parameters")
			
			' MoveFirst is called only when the table has rows, so an empty table skips the fill.
			If Not rstGeospatialParameterTable.EOF Then rstGeospatialParameterTable.MoveFirst()
			
			Do While Not rstGeospatialParameterTable.EOF
				
				rstGeospatialParameterTable.Edit()
				
				' Every row present at upgrade time gets option 1.
				rstGeospatialParameterTable.Fields("Estimation Option").Value = 1
				
				rstGeospatialParameterTable.Update(1, False)
				
				rstGeospatialParameterTable.MoveNext()
				
			Loop 
			
			rstGeospatialParameterTable.Close()
			
		End If
		
		bFound = False
		
		' A fresh recordset is opened for the second check because the earlier one was closed, and
		' it sees any column appended above.
		rstGeospatialParameterTable = aWorkingBase.OpenRecordset("Geospatial Parameters")
		
		For lCtr = 0 To rstGeospatialParameterTable.Fields.Count - 1
			If rstGeospatialParameterTable.Fields(lCtr).Name = "Estimation Percentile" Then
				bFound = True
				Exit For
			End If
		Next lCtr
		
		rstGeospatialParameterTable.Close()
		
		Err.Clear()
		
		If Not bFound Then
			
			sTableDef = aWorkingBase.TableDefs("Geospatial Parameters")
			With sTableDef
				' The column is Double because its starting value, 0.5, is fractional.
				.Fields.Append(.CreateField("Estimation Percentile", DAO.DataTypeEnum.dbDouble))
			End With
			sTableDef = Nothing
			
			rstGeospatialParameterTable = aWorkingBase.OpenRecordset("Geospatial Parameters")
			
			If Not rstGeospatialParameterTable.EOF Then rstGeospatialParameterTable.MoveFirst()
			
			Do While Not rstGeospatialParameterTable.EOF
				
				rstGeospatialParameterTable.Edit()
				
				' Every row present at upgrade time gets percentile 0.5.
				rstGeospatialParameterTable.Fields("Estimation Percentile").Value = 0.5
				
				rstGeospatialParameterTable.Update(1, False)
				
				rstGeospatialParameterTable.MoveNext()
				
			Loop 
			
			rstGeospatialParameterTable.Close()
			
		End If
		
		clsConstants = Nothing
		
	End Sub
	
	''' <summary>
	''' Builds a 50 by 50 grid over the given extent, with its origin at the minimum easting and
	''' northing and each cell size equal to the extent divided by 50. For example, eastings 1000 to
	''' 2000 give XSize 20, so 50 cells span the range. Equal bounds give a size of zero and
	''' reversed bounds give a negative size. abOk becomes True once all six properties are set.
	''' </summary>
	Public Sub CalculateDefaultGridParameters(ByRef adEastingMinimum As Double, ByRef adNorthingMinimum As Double, ByRef adEastingMaximum As Double, ByRef adNorthingMaximum As Double, ByRef aclsGridDefinition As clsGridDefinition, ByRef abOk As Boolean)
		
		Dim lDefaultNumberOfXYNodes As Integer = 50
		
		abOk = False
		
		aclsGridDefinition.NumberOfX = lDefaultNumberOfXYNodes
		aclsGridDefinition.NumberOfY = lDefaultNumberOfXYNodes
		aclsGridDefinition.Xbegin = adEastingMinimum
		aclsGridDefinition.Ybegin = adNorthingMinimum
		aclsGridDefinition.XSize = (adEastingMaximum - adEastingMinimum) / lDefaultNumberOfXYNodes
		aclsGridDefinition.YSize = (adNorthingMaximum - adNorthingMinimum) / lDefaultNumberOfXYNodes
		
		abOk = True
		
	End Sub
	
End Module
