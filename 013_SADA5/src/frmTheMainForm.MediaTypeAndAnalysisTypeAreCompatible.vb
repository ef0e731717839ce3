' Partial form code holding standalone helpers. They fill the rose-layer combo box with dip
' labels, build a DAO SELECT INTO subset table from a list of index values, and test whether a
' report id is among modified reports. They also decide which picture contents depend on
' interpolation, select a combo item by its text, test media and analysis-type compatibility,
' merge edited data back into a data set, and reset result documentation. The array-based routines
' read from element 1 upward and ignore element 0.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports DAO
Partial Friend Class frmTheMainForm
	Inherits System.Windows.Forms.Form
	
	Sub PopulateTheRoseLayerComboBox(ByRef aclsRoseParameters As clsRoseParameters)
		
		Dim NumberOfLayers As Integer
		Dim Index As Integer
		
		Me.cmbRoseLayers.Items.Clear()
		
		' A zero vertical resolution means a single layer, labelled with MinimumDip itself because
		' the subtracted term is then zero.
		If aclsRoseParameters.VerticalResolution() = 0 Then
			NumberOfLayers = 1
		Else
			NumberOfLayers = aclsRoseParameters.NumberOfZIncrements
		End If
		
		For Index = 1 To NumberOfLayers
			' With MinimumDip 0, resolution 10 and 3 increments, the entries are Dip = -10, Dip =
			' -20 and Dip = -30.
			Me.cmbRoseLayers.Items.Add("Dip = " & CStr(aclsRoseParameters.MinimumDip - (Index * aclsRoseParameters.VerticalResolution)))
		Next Index
		
		' Preselects the shallowest layer.
		Me.cmbRoseLayers.SelectedIndex = 0
	End Sub
	
	Sub CreateASubsetTableForCustomAnalysis(ByRef adbDataBase As Database, ByRef asNameOfRecordSetToQuery As String, ByRef asNameOfResultingTable As String, ByRef alIndexesToQueryWith() As Integer, ByRef asIndexFieldName As String)
		
		' UBound raises an error on an unallocated array, so that case makes the sub exit quietly
		' without creating any table.
		On Error Resume Next
		
		Dim SQLWhereStatement As String
		Dim Index As Integer
		Dim LastItem As Integer
		Dim SQL As String
		
		LastItem = UBound(alIndexesToQueryWith)
		If Err.Number > 0 Then
			Exit Sub
		End If
		' From here on, errors are raised to the caller again.
		On Error GoTo 0
		
		SQLWhereStatement = ""
		' With table Samples, field ID and elements 1 and 2 holding 4 and 7, this builds
		' "[Samples].[ID] = 4 OR [Samples].[ID] = 7".
		For Index = 1 To LastItem
			SQLWhereStatement = SQLWhereStatement & "[" & asNameOfRecordSetToQuery & "].[" & asIndexFieldName & "] = " & alIndexesToQueryWith(Index)
			If Index < LastItem Then
				SQLWhereStatement = SQLWhereStatement & " OR "
			End If
		Next Index
		
		
		' If the array holds only element 0, the WHERE clause stays empty, the statement fails,
		' and the error is raised to the caller.
		SQL = "Select * INTO [" & asNameOfResultingTable & "] FROM [" & asNameOfRecordSetToQuery & "] WHERE " & SQLWhereStatement
		' SELECT INTO creates asNameOfResultingTable as a new table in adbDataBase.
		adbDataBase.Execute(SQL)
	End Sub
	
	Function CurrentReportWasUpdatedByExternalDll(ByRef alCurrentReportId As Integer, ByRef alNumberOfModifiedReports As Integer, ByRef alModifiedReports() As Integer) As Boolean
		
		Dim bCurrentReportWasModifiedByExternalDll As Boolean
		Dim lIndex As Integer
		
		bCurrentReportWasModifiedByExternalDll = False
		
		' Only the first alNumberOfModifiedReports entries are searched, starting at element 1,
		' and the scan stops at the first match.
		For lIndex = 1 To alNumberOfModifiedReports
			If alModifiedReports(lIndex) = alCurrentReportId Then
				bCurrentReportWasModifiedByExternalDll = True
				Exit For
			End If
		Next lIndex
		
		CurrentReportWasUpdatedByExternalDll = bCurrentReportWasModifiedByExternalDll
	End Function
	
	Sub CustomAnalysisWasCanceled()
		
		' Canceling a custom analysis only refreshes the enabled state of the menus and toolbar.
		Call ControlMenuAndToolBarPropertiesOfMainForm()
		
	End Sub
	
	Function InterpolationChangeWouldAffectAutoDocumetation(ByRef alPictureContent As Integer) As Boolean
		
		Dim aclsSADAConstants As clsSADAConstants
		Dim aclsPictureTypes As clsPictureTypes
		
		aclsSADAConstants = New clsSADAConstants
		aclsPictureTypes = aclsSADAConstants.PictureTypes
		
		' A new sample map counts only when the current global sample design is not AdaptiveFill;
		' every other listed picture type always counts.
		InterpolationChangeWouldAffectAutoDocumetation = (alPictureContent = clsPictureTypes.EstimationMap _
																	Or alPictureContent = clsPictureTypes.ProbabilityMap _
																	Or alPictureContent = clsPictureTypes.VarianceMap _
																	Or alPictureContent = clsPictureTypes.ContouredRiskMap _
																	Or alPictureContent = clsPictureTypes.RemedialMap _
																	Or alPictureContent = clsPictureTypes.CostBenefitPlot _
																	Or alPictureContent = clsPictureTypes.HistogramOfModelResults _
																	Or (alPictureContent = clsPictureTypes.NewSampleMap And gclsNewSampleDesignParameters.NewSampleDesignID <> clsSampleDesigns.AdaptiveFill))
		aclsPictureTypes = Nothing
		aclsSADAConstants = Nothing
	End Function
	
	Sub ManuallySwitchLayerDesign(ByRef acmbLayerDesignComboBox As System.Windows.Forms.ComboBox, ByRef asNameToSwitchTo As String)
		
		Dim lIndex As Integer
		
		' The match is on the displayed item text; if nothing matches, the current selection is
		' left unchanged.
		For lIndex = 0 To acmbLayerDesignComboBox.Items.Count - 1
			If acmbLayerDesignComboBox.GetItemText(acmbLayerDesignComboBox.Items(lIndex)) = asNameToSwitchTo Then
				acmbLayerDesignComboBox.SelectedIndex = lIndex
				Exit For
			End If
		Next lIndex
	End Sub
	
	Function MediaTypeAndAnalysisTypeAreCompatible(ByRef alMediaId As Integer, ByRef alAnalysisType As Integer) As Boolean
		Dim aclsSADAConstants As clsSADAConstants
		Dim aclsAnalysisTypes As clsAnalysisTypes
		Dim aclsMediaTypes As clsMediaTypes
		
		Dim bMedisTypeAndAnalysisTypeAreCompatible As Boolean
		
		aclsSADAConstants = New clsSADAConstants
		aclsAnalysisTypes = New clsAnalysisTypes
		
		aclsMediaTypes = aclsSADAConstants.MediaTypes
		
		' Defaults to compatible, so General analyses and types not tested below accept every
		' medium.
		bMedisTypeAndAnalysisTypeAreCompatible = True
		
		If alAnalysisType = clsAnalysisTypeConstants.General Then 'all media are compatible with confirmatory analysis
			
		Else
			' These checks run in sequence, so a later matching test overwrites the result of an
			' earlier one.
			If aclsAnalysisTypes.ThisAnalysisIsCustom(alAnalysisType) Then
				' Custom analyses reject only the user-defined model and results gallery media.
				bMedisTypeAndAnalysisTypeAreCompatible = (alMediaId <> clsMediaTypes.UserDefinedModel And alMediaId <> clsMediaTypes.ResultsGalleryMedia)
			End If
			
			If alAnalysisType = clsAnalysisTypeConstants.HumanHealth Then
				' For example, HumanHealth with Biota gives False, while Ecological with Biota
				' gives True and Ecological with GroundWater gives False.
				[bMedisTypeAndAnalysisTypeAreCompatible] = (alMediaId = clsMediaTypes.Soil _
																Or alMediaId = clsMediaTypes.Sediment _
																Or alMediaId = clsMediaTypes.SurfaceWater _
																Or alMediaId = clsMediaTypes.GroundWater)
			End If
			
			If alAnalysisType = clsAnalysisTypeConstants.Ecological Then
				[bMedisTypeAndAnalysisTypeAreCompatible] = (alMediaId = clsMediaTypes.Soil _
																Or alMediaId = clsMediaTypes.Sediment _
																Or alMediaId = clsMediaTypes.SurfaceWater _
																Or alMediaId = clsMediaTypes.Biota)
			End If
			
			
			If alAnalysisType = clsAnalysisTypeConstants.NRCDCGLScreening Then
				[bMedisTypeAndAnalysisTypeAreCompatible] = (alMediaId <> clsMediaTypes.UserDefinedModel And alMediaId <> clsMediaTypes.ResultsGalleryMedia)
			End If
			
			aclsMediaTypes = Nothing
		End If
		
		MediaTypeAndAnalysisTypeAreCompatible = bMedisTypeAndAnalysisTypeAreCompatible
		
	End Function
	
	Sub MoveNewDataIntoDataSet(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alContaminantIDs() As Integer, ByRef abContaminantHasDuplicates() As Boolean, ByRef asTemporaryRecordSetName As String, ByRef asPermanentRecordSetName As String, ByRef abOk As Boolean)
		
		With aclsDataQueryTools
			' The temporary record set is merged into the permanent one first, then duplicates are
			' retagged across the merged data, and the temporary table is deleted last; this runs
			' whatever abOk holds after the merge.
			Call MergeEditedDataIntoDataSet(.SADAFile, asPermanentRecordSetName, asTemporaryRecordSetName, abOk)
			Call IdentifyAndTagDuplicateSamplesForASetOfContaminants(aclsDataQueryTools, alContaminantIDs, abContaminantHasDuplicates)
			aclsDataQueryTools.SADAFile.TableDefs.Delete(asTemporaryRecordSetName)
		End With
		
	End Sub
	
	Sub SetResultDocumentationBasicProperties(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asContaminantNames() As String)
		
		With aclsResultDocumentation
			' Names are assigned after Clear so that the reset cannot undo them.
			.Clear()
			
			.ContaminantNames = asContaminantNames
		End With
		
	End Sub
End Class
