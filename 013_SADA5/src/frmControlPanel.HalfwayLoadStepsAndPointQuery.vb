' Restores the control panel after a SADA file is opened part way through an analysis, and answers
' point and polygon queries on the map. HalfwayLoad passes the loaded parameters to each step
' form, then aligns grid origins, photo-tool margins and per-contaminant settings with the site
' extents. SetupInterviewSteps rebuilds the interview step list and then lets
' AttemptToReturnToStep reopen the step the user was on. ShowSinglePointID and ShowPolygonMetaData
' fill the shared point-query form's grid and show it. The point query also records its hit
' indices in the global glSingleIDs and glNumberOfSingleIDs pair. Much of the state read here is
' global, such as gcolInformationSets, gclsDataQueryTools and gfrmStepsWindow.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports stdole
Imports System.Math
Partial Friend Class frmControlPanel
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Copies values from a freshly opened file into the step forms, mostly by handing one
	''' parameter object to each form's halfway-load method. Because the arguments are ByRef, the
	''' assignments to aclsActiveGridDefinition, abLogTransformed and
	''' abAnalysisBasedDecisionFramework change the caller's variables.
	''' </summary>
	Sub HalfwayLoad(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalId As Integer, ByRef acolVariographySets As colVariographySets, ByRef aclsStepForms As clsStepForms, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsPhotoToolProperties As clsPhotoToolProperties, ByRef aclsCrossValidation As clsCrossValidationInformation, ByRef acolGeospatialParameters As colGeospatialParameters, ByRef aclsActiveGridDefinition As clsGridDefinition, ByRef aclsEditableGridDefinition As clsGridDefinition, ByRef aclsNewSampleDesignParameters As clsSampleDesignParameters, ByRef aclsSelectionState As clsSelectionState, ByRef acolLayerDesigns As colLayerDesigns, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef adEcologicalDoseCriteria As Double, ByRef abLogTransformed As Boolean, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef abAnalysisBasedDecisionFramework As Boolean, ByRef alCutoffCounter As Integer, ByRef aclsCrossValidationInformation As clsCrossValidationInformation, ByRef acolCurrentLayers As colLayer, ByRef alChemicalSpecificMediaId As Integer, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef alCorrelationModelStructureIDIndex() As Integer, ByRef aclsElevationGridDefinition As clsGridDefinition, ByRef alCombIndexToStoredResultsChemicalID() As Integer, ByRef aclsPictureProperties As clsPictureProperties)
		Dim SADADefaultValues As clsSADAConstants
        Dim bUseSamePercentileValueForAllContaminants As Boolean
        Dim colgeospatialparameters As clsGeospatialParameters
		Dim counter As Integer
		Dim bTheGridIsStatic As Boolean

		' Created once here and passed to both the ecological framework loader and the correlation
		' modeling loader below.
		SADADefaultValues = New clsSADAConstants

        gclsNewSampleDesignParameters.NumberOfSuccessfulNewSamples = 0
        aclsEditableGridDefinition.GridIsStatic = False

        'call the step which will load values the fromthe newly opened sada file.
        aclsStepForms.StepSetDecisionThresholdType.HalfwayLoadTheParameters(aclsRemedialDesign)
        aclsStepForms.StepBoreHoleSmoothing.HalfwayLoadParameters(aclsDataQueryTools)

		aclsStepForms.StepMapAlgebra.HalfwayLoad(acolGeospatialParameters(alChemicalId))

		aclsStepForms.SetMARSSIMSamplingParameters.HalfwayLoad(aclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign)

        aclsStepForms.SetEmptyFileExtents.HalfwayLoadEmptyExtents(aclsSiteBoundaries, aclsStoredModelResults, aclsPictureProperties)

		aclsStepForms.SetGridSpecs.HalfwayLoad(aclsEditableGridDefinition, bTheGridIsStatic)
        ' After the grid-spec form loads, the origins of the editable, elevation and sample-design
        ' grids are forced to the site's minimum easting and northing. Any origin the form loaded
        ' is therefore overwritten, and all three grids share the same lower-left corner.
        aclsEditableGridDefinition.Xbegin = aclsSiteBoundaries.EastingMinimum
        aclsEditableGridDefinition.Ybegin = aclsSiteBoundaries.NorthingMinimum
        aclsElevationGridDefinition.Xbegin = aclsSiteBoundaries.EastingMinimum
        aclsElevationGridDefinition.Ybegin = aclsSiteBoundaries.NorthingMinimum
        aclsNewSampleDesignParameters.ActiveGridDefinitionForSampleDesign.Xbegin = aclsSiteBoundaries.EastingMinimum
        aclsNewSampleDesignParameters.ActiveGridDefinitionForSampleDesign.Ybegin = aclsSiteBoundaries.NorthingMinimum

        ' Set plot export expansion ranges for a non 3D view
        If Not aclsPhotoToolProperties.UserHasEdited Then
            ' Expansion and shift are each 2% of the larger site range. For example, an easting
            ' range of 500 and a northing range of 300 give 0.02 * 500 = 10. Values the user has
            ' already edited are kept.
            aclsPhotoToolProperties.ExpansionValue = 0.02 * Max(aclsSiteBoundaries.EastingRange, aclsSiteBoundaries.NorthingRange)
            aclsPhotoToolProperties.ShiftValue = 0.02 * Max(aclsSiteBoundaries.EastingRange, aclsSiteBoundaries.NorthingRange)
        End If

        aclsStepForms.CrossValidate.HalfwayLoadParameters(aclsCrossValidationInformation)

        ' A static active grid is kept. Otherwise the caller's active grid variable is replaced by
        ' the editable definition just loaded.
        If Not aclsActiveGridDefinition.GridIsStatic Then
            aclsActiveGridDefinition = aclsEditableGridDefinition
        End If

        ' Chemical-specific forms load only when a chemical is selected; an ID of zero or less
        ' skips this whole block.
        If alChemicalId > 0 Then
            aclsStepForms.ChooseHelperAnalytes.HalfwayLoadForm(gcolGeospatialParameters(alChemicalId))

            aclsStepForms.SetDecisionCriteria.HalfwayLoadParameters(aclsRemedialDesign, alChemicalId, alChemicalSpecificMediaId)

            ' The local bUseSamePercentileValueForAllContaminants starts as False and is passed to
            ' this call. It is then copied onto the collection and used in the loop below.
            aclsStepForms.ChooseInterpolationScheme.HalfwayLoadInterpolationParameters(aclsSelectionState.interview, alChemicalId, aclsDataQueryTools.NumberOfContaminants, acolGeospatialParameters(alChemicalId), aclsSelectionState, bUseSamePercentileValueForAllContaminants, aclsStoredModelResults, alCombIndexToStoredResultsChemicalID)
            aclsStepForms.ChooseSimulationScheme.HalfwayLoadSimulationParameters(alChemicalId, aclsDataQueryTools.NumberOfContaminants, acolGeospatialParameters(alChemicalId), aclsSelectionState, aclsStoredModelResults)

            acolGeospatialParameters.UseSamePercentileValueForAllContaminants = bUseSamePercentileValueForAllContaminants

            ' Every parameter set takes the selected chemical's simulation count. The estimation
            ' percentile is copied only when the same-percentile option is on. The selected
            ' chemical's own entry is included and is copied onto itself.
            For Each colgeospatialparameters In acolGeospatialParameters
                If bUseSamePercentileValueForAllContaminants Then
                    colgeospatialparameters.EstimationPercentile = acolGeospatialParameters(alChemicalId).EstimationPercentile
                End If
                colgeospatialparameters.NumberOfRequestedGeostatisticalSimulations = acolGeospatialParameters(alChemicalId).NumberOfRequestedGeostatisticalSimulations
            Next colgeospatialparameters
        End If
        ' Runs outside the selected-chemical check, so it is called on every halfway load.
        aclsStepForms.PostProcessSimulations.HalfwayLoad(acolGeospatialParameters(ChemicalID))

		' The 3D ellipgrid design shares the current layers and the sample-design grid, whose
		' origin was aligned to the site minimum above.
		aclsNewSampleDesignParameters.ThreeDimensionalEllipgridParameters.GeospatialParameters.Layers = acolCurrentLayers
        aclsNewSampleDesignParameters.ThreeDimensionalEllipgridParameters.GeospatialParameters.SampleGridDefinition = aclsNewSampleDesignParameters.ActiveGridDefinitionForSampleDesign

        ' Keys run as strings from "0" to NumberOfContaminants + 13; for example, 5 contaminants
        ' visit "0" through "18" (19 entries). Each set whose grid is not static gets the editable
        ' grid and the current layers, so it follows the site-aligned origin.
        For counter = 0 To aclsDataQueryTools.NumberOfContaminants + 13
			If acolGeospatialParameters.Item(CStr(counter)).GridDefinition.GridIsStatic = False Then
				acolGeospatialParameters.Item(CStr(counter)).GridDefinition = aclsEditableGridDefinition 
				acolGeospatialParameters.Item(CStr(counter)).Layers = acolCurrentLayers
			End If
		Next counter
        aclsStepForms.SetEcologicalFramework.HalfwayLoadParameters(aclsEcologicalRiskParameters, adEcologicalDoseCriteria, SADADefaultValues)


        ' The log-transform flag comes from the ChooseData form's checkbox state, not from a
        ' stored parameter.
        abLogTransformed = aclsStepForms.ChooseData.chkAssumeLogNormal.Checked


		' Load values for the correlation modeling if a chemical has been selected
        If (alChemicalId > 0 And alChemicalId <= aclsDataQueryTools.NumberOfContaminants) Then
            ' Correlation, LISA and search-neighbourhood values load only for IDs from 1 to
            ' NumberOfContaminants. IDs above that range skip them, even though the
            ' chemical-specific block above still ran for them.
            aclsStepForms.SetCorrelationModelingParameters.LoadFormParameters(acolVariographySets, aclsStepForms, True, alCutoffCounter, alCorrelationModelStructureIDIndex, aclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedPrimaryChemicalID, aclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedSecondaryChemicalID, SADADefaultValues)

            ' LISA parameters are set regardless of the current data type
            aclsStepForms.SetLISAParameters.HalfwayLoad(acolGeospatialParameters(alChemicalId))

            aclsStepForms.SetSearchNeighborHood.HalfwayLoadParameterValues(acolGeospatialParameters(alChemicalId))
        End If

        ' Set to True on every halfway load, whatever the opened file contains.
        abAnalysisBasedDecisionFramework = True


        ' Called even when alChemicalId is zero or less.
        aclsStepForms.ChooseCostValues.HalfwayLoadParameters(aclsRemedialDesign.CostingInformation, alChemicalId)


        aclsStepForms.ChooseSampleDesign.HalfwayLoadTheForm(aclsNewSampleDesignParameters, aclsSelectionState, acolLayerDesigns)

	End Sub
	
	''' <summary>
	''' The interview object computes its steps from the selection state and data flags, returns
	''' them as strings, and LoadInterviewSteps displays them. The navigation buttons are then shown
	''' and enabled. Finally the previous step is restored, unless a controlled load or a
	''' contaminant-only switch is in progress.
	''' </summary>
	Sub SetupInterviewSteps(ByRef aclsInterview As clsInterview, ByRef alInterviewID As Integer, ByRef alSteps() As Integer, ByRef abSADAFileHasHardData As Boolean, ByRef abPooledData As Boolean, ByRef aclsEventSuppression As clsEventSuppression, ByRef aclsSelectionState As clsSelectionState, ByRef alDataType As Integer, ByVal alDataSubtype As Integer, ByRef abThreeDViewerIsVisible As Boolean, ByRef alMediaId As Integer, ByRef alAnalysisType As Integer, ByRef abThreeDimensional As Boolean, ByRef alSampleChoice As Integer, ByRef abShowSetBackGround As Boolean)
        Dim asSteps() As String
		
		aclsInterview.SetInterviewInformation(aclsSelectionState, alSteps, abSADAFileHasHardData, abPooledData, alDataType, alDataSubtype, abThreeDimensional, alSampleChoice, abShowSetBackGround, abThreeDViewerIsVisible) 

		' Order matters here: the interview information must be set before the step strings are
		' retrieved and loaded.
		aclsInterview.RetrieveStepStrings(asSteps)

        LoadInterviewSteps(asSteps)
		
		'these sub also now enable the cmdBack, and cmdNext buttons
        gfrmStepsWindow.cmdBack.Visible = True
        gfrmStepsWindow.cmdNext.Visible = True
        gfrmStepsWindow.cmdShowMe.Visible = True
        gfrmStepsWindow.cmdHelp.Visible = True
        gfrmStepsWindow.cmdBack.Enabled = True
        gfrmStepsWindow.cmdNext.Enabled = True
        gfrmStepsWindow.cmdShowMe.Enabled = True
        gfrmStepsWindow.cmdHelp.Enabled = True
        gfrmTheMainForm.cmbInterviewComboBox.Enabled = True

		'should not call this sub if the sada interface is probed in linked_open routine

        If Not aclsEventSuppression.ControlledLoadOfSADAInterface Then
            ' This condition is false only when contaminants are switching while data types are
            ' not; in that case no step is reopened. Any other combination, including switching
            ' both, restores the step.
            If Not (Not aclsEventSuppression.SwitchingDataTypes And aclsEventSuppression.SwitchingContaminants) Then
                AttemptToReturnToStep(aclsSelectionState, aclsInterview, aclsEventSuppression)
            End If
        End If
	End Sub

    ''' <summary>
    ''' Reopens a step by its position in the interview list, so AStepHasBeenClicked receives a
    ''' position index rather than a step value. With no recorded step it opens position 1.
    ''' Otherwise it opens the recorded step's position, falling back to the first position holding
    ''' step value 4 when the recorded step is absent from the new list.
    ''' </summary>
    Sub AttemptToReturnToStep(ByRef aclsSelectionState As clsSelectionState, ByRef aclsInterview As clsInterview, ByRef aclsEventSuppression As clsEventSuppression)
        Dim SADADefaultValues As New clsSADAConstants
        Dim i As Integer
        Dim bFoundAStepNumber As Boolean
        Dim lMaxStepCounter As Integer
        Dim lCurrentStepCounter As Integer

        ' Repeats the controlled-load check made in SetupInterviewSteps, so direct callers are
        ' also held back during a controlled load.
        If Not aclsEventSuppression.ControlledLoadOfSADAInterface Then
            If (aclsSelectionState.CurrentStep = 0) Then
                AStepHasBeenClicked(1)
            Else
                ' find max number allowed to jump to (i.e. anything before creating the new variogram parameters)
                For i = 1 To aclsInterview.NumberOfSteps
                    ' Finds the first position holding step value 4; if no position holds it,
                    ' lMaxStepCounter stays 0.
                    If aclsInterview.Step(i) = 4 Then
                        lMaxStepCounter = i
                        bFoundAStepNumber = True
                        Exit For
                    End If
                Next i

                ' Reset so that the flag reflects only whether the search below finds the recorded
                ' step.
                bFoundAStepNumber = False
                ' find the value of the last recorded step.
                For i = 1 To aclsInterview.NumberOfSteps
                    If aclsInterview.Step(i) = aclsSelectionState.CurrentStep Then
                        lCurrentStepCounter = i
                        bFoundAStepNumber = True
                        Exit For
                    End If
                Next i

                'this will only occur if the data type for the newly opened chemical, like a scanned photograph does not have a current step.
                If Not bFoundAStepNumber Then
                    ' Example: with step values 1, 2, 4, 7 and a recorded step of 9, no match is
                    ' found, so position 3 (value 4) is opened.
                    AStepHasBeenClicked(lMaxStepCounter)
                Else
                    ' click the last step recorded.
                    If Not aclsEventSuppression.Toggling3DViewerOnOrOff Then
                        ' While the 3D viewer is being toggled, no step is clicked.
                        AStepHasBeenClicked(lCurrentStepCounter)
                    End If
                End If
            End If
        End If

        SADADefaultValues = Nothing
    End Sub
	
	Sub SetVisibilityOfControlPanelObjects(ByRef alInterviewID As Integer, ByRef alAnalysisType As Integer, ByRef abThreeDimensional As Integer)
		
	End Sub
	
	''' <summary>
	''' Hides every control in this form's top-level Controls collection except pbxInterview;
	''' controls nested inside containers are not visited. On Error Resume Next skips any control
	''' whose late-bound Visible assignment fails.
	''' </summary>
	Sub HideAllControlPanelObjects()
		On Error Resume Next
		
        Dim aControl As Object
        For Each aControl In Controls
            If aControl IsNot pbxInterview Then
                aControl.Visible = False
            End If
        Next aControl


		
	End Sub
	
    ''' <summary>
    ''' Builds a 13-row, 2-column grid and then shows the form. Row 0 holds the name, row 1 the
    ''' style, row 2 a Comments label, and rows 3 to 12 hold comments 1 to 10.
    ''' </summary>
    Sub ShowPolygonMetaData(ByRef afrmPointQueryResults As frmPointQuery, ByRef aclsPolygonStructure As clsPolygonStructure)

        ' this sub designed to replace "ShowSinglePointID" if the request is for information regarding a polygon

        Dim lCommentCounter As Integer

        With afrmPointQueryResults.grdPointInformation
            .Clear()

            .Rows = 13
            .Cols = 2
            .set_TextMatrix(0, 0, "Name")
            .set_TextMatrix(0, 1, CStr(aclsPolygonStructure.Name))
            .set_TextMatrix(1, 0, "Style")

            ' The three style checks are independent; a style matching none of them leaves the
            ' cell empty after Clear.
            If aclsPolygonStructure.Style = ePolygonStyle.CPOLYGON Then
                .set_TextMatrix(1, 1, "Polygon")
            End If
            If aclsPolygonStructure.Style = ePolygonStyle.CELLIPSE Then
                .set_TextMatrix(1, 1, "Ellipse")
            End If
            If aclsPolygonStructure.Style = ePolygonStyle.CRECTANGLE Then
                .set_TextMatrix(1, 1, "Rectangle")
            End If

            .set_TextMatrix(2, 0, "Comments")
            For lCommentCounter = 1 To 10
                ' Comment n goes to row 2 + n, so comment 1 lands on row 3 and comment 10 on row
                ' 12, the last of the 13 rows.
                .set_TextMatrix(2 + lCommentCounter, 0, CStr(lCommentCounter))
                .set_TextMatrix(2 + lCommentCounter, 1, aclsPolygonStructure.Comments(lCommentCounter))
            Next lCommentCounter
        End With


        afrmPointQueryResults.ShowTheForm()
    End Sub
	
    ''' <summary>
    ''' Finds every primary-set sample that lies in the current layer and whose tolerance rectangle
    ''' contains (x1, y1). When abUpdateGrid is True it lists each hit's fields in the point-query
    ''' grid. abFoundIt reports whether any hit occurred. Hits are kept in a 1-based array, and
    ''' glSingleIDs receives a copy only when the grid is updated.
    ''' </summary>
    Sub ShowSinglePointID(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef x1 As Single, ByRef y1 As Single, ByRef adXTolerance As Double, ByRef adYTolerance As Double, ByRef abUpdateGrid As Boolean, ByRef abFoundIt As Boolean)
        Dim SADADefaultValues As clsSADAConstants
        Dim Counter As Integer
        Dim lSingleIDsCounter As Integer
        Dim bFoundAPoint As Boolean
        Dim lFoundIdCounter As Integer

        Dim lFoundIDs() As Integer = Nothing
        Dim rsRecordSet As DAO.Recordset
        Dim dMinimumDistance As Double
        Dim bIsDataInInterval As Boolean
        Dim dToleranceRectangleXMin As Double
        Dim dToleranceRectangleXMax As Double
        Dim dToleranceRectangleYMin As Double
        Dim dToleranceRectangleYMax As Double
        Dim lFirstIDFound As Integer

        SADADefaultValues = New clsSADAConstants

        bFoundAPoint = False

        ' Errors in the rest of the routine are skipped, so a failing statement is passed over and
        ' the loops continue.
        On Error Resume Next
        dMinimumDistance = 1.0E+20
        bFoundAPoint = False

        For Counter = 1 To gcolInformationSets.PrimaryInformationSet().StandardSampledData.NumberOfData


            bIsDataInInterval = False

            'check to see if data point is within the bounds of the current layer.
            If gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.ZThickness = 0 Then
                ' A zero-thickness layer matches only depths exactly equal to ZMinimum. Otherwise
                ' the interval is half-open: a layer from 0 to 5 includes depths 0 and 4.9 but
                ' excludes 5.
                If gcolInformationSets.PrimaryInformationSet().StandardSampledData.Depth(Counter) = gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.ZMinimum Then
                    bIsDataInInterval = True
                End If
            Else
                If gcolInformationSets.PrimaryInformationSet().StandardSampledData.Depth(Counter) >= gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.ZMinimum And gcolInformationSets.PrimaryInformationSet().StandardSampledData.Depth(Counter) < gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.ZMaximum Then
                    bIsDataInInterval = True
                End If
            End If
            If bIsDataInInterval Then
                dToleranceRectangleXMin = gcolInformationSets.PrimaryInformationSet().StandardSampledData.Easting(Counter) - adXTolerance
                dToleranceRectangleXMax = gcolInformationSets.PrimaryInformationSet().StandardSampledData.Easting(Counter) + adXTolerance
                dToleranceRectangleYMin = gcolInformationSets.PrimaryInformationSet().StandardSampledData.Northing(Counter) - adYTolerance
                dToleranceRectangleYMax = gcolInformationSets.PrimaryInformationSet().StandardSampledData.Northing(Counter) + adYTolerance


                ' The bounds are inclusive: a sample at easting 100 with an X tolerance of 5
                ' matches clicks from 95 to 105.
                If (x1 >= dToleranceRectangleXMin) And (x1 <= dToleranceRectangleXMax) And (y1 >= dToleranceRectangleYMin) And (y1 <= dToleranceRectangleYMax) Then
                    lSingleIDsCounter = lSingleIDsCounter + 1
                    ' The array grows by one element per hit and index 0 stays unused, so hits
                    ' occupy positions 1 through lSingleIDsCounter.
                    ReDim Preserve lFoundIDs(lSingleIDsCounter)
                    lFoundIDs(lSingleIDsCounter) = Counter
                    bFoundAPoint = True
                End If


            End If
        Next Counter
        If bFoundAPoint Then
            If abUpdateGrid Then
                gfrmPointQueryResults.grdPointInformation.Cols = 2
                ' Each hit needs its field rows, a Plotted Value row and a blank separator, plus
                ' one shared header row. For example, 2 hits with 5 import columns give 2 * (5 +
                ' 2) + 1 = 15 rows, numbered 0 to 14.
                gfrmPointQueryResults.grdPointInformation.Rows = lSingleIDsCounter * (gclsDataQueryTools.TotalNumberOfImportcolumns + 2) + 1
                gfrmPointQueryResults.grdPointInformation.Clear()
                gfrmPointQueryResults.grdPointInformation.set_TextMatrix(0, 0, "Field")
                gfrmPointQueryResults.grdPointInformation.set_TextMatrix(0, 1, "Value")
            End If
            ' Row cursor that is pre-incremented before each write. With 5 columns, the first hit
            ' fills rows 1 to 5 and puts Plotted Value at row 6. The extra increment after it
            ' leaves row 7 blank, and the next hit starts at row 8.
            lFirstIDFound = 0


            For lFoundIdCounter = 1 To lSingleIDsCounter


                ' Only secondary data with a positive autonumber index is read back from the
                ' database. All other hits are filled from the in-memory sampled data.
                If glAutoNumberDataIndex(lFoundIDs(lFoundIdCounter)) > 0 And gcolInformationSets(CStr(ChemicalID)).DataSubtype = eDataSubtype.SECONDARY Then

                    QueryAllFieldsForASingleDataPoint(aclsDataQueryTools, ChemicalID, glAutoNumberDataIndex(lFoundIDs(lFoundIdCounter)), rsRecordSet)
                    If abUpdateGrid Then
                        For Counter = 1 To gclsDataQueryTools.TotalNumberOfImportcolumns
                            lFirstIDFound = lFirstIDFound + 1
                            gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lFirstIDFound, 0, gclsDataQueryTools.ColumnNames(Counter))
                            ' Recordset fields are 0-based while column names are 1-based, hence
                            ' Counter - 1. Null fields leave the value cell blank.
                            If (Not IsDBNull(rsRecordSet.Fields(Counter - 1).Value)) Then gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lFirstIDFound, 1, rsRecordSet.Fields(Counter - 1).Value)
                        Next Counter
                        lFirstIDFound = lFirstIDFound + 1
                        gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lFirstIDFound, 0, "Plotted Value")
                        gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lFirstIDFound, 1, gcolResultDocuments(CStr(glPictureContent)).MapResult.PointValues(lFoundIDs(lFoundIdCounter)))
                    End If
                    lFirstIDFound = lFirstIDFound + 1
                    ' Closed even when abUpdateGrid is False, because the query above runs either
                    ' way.
                    rsRecordSet.Close()
                Else
                    If abUpdateGrid Then
                        With SADADefaultValues.DataManagementConstants
                            ' Every value cell first turns blue and gets a placeholder: "*****"
                            ' for a single contaminant, or "Pooled" for IDs above
                            ' NumberOfContaminants. Only the chemical name, coordinate, result
                            ' and, in 3D, depth columns are overwritten below.
                            For Counter = 1 To gclsDataQueryTools.TotalNumberOfImportcolumns
                                lFirstIDFound = lFirstIDFound + 1
                                gfrmPointQueryResults.grdPointInformation.Row = lFirstIDFound
                                gfrmPointQueryResults.grdPointInformation.Col = 1
                                gfrmPointQueryResults.grdPointInformation.CellForeColor = System.Drawing.Color.Blue

                                If ChemicalID <= gclsDataQueryTools.NumberOfContaminants Then
                                    gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lFirstIDFound, 1, "*****")
                                Else
                                    gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lFirstIDFound, 1, "Pooled")
                                End If
                                gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lFirstIDFound, 0, gclsDataQueryTools.ColumnNames(Counter))

                                If Counter = gclsDataQueryTools.PrimaryDataColumn(eWhatColumnVariable.CHEM_NAME) Then
                                    gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lFirstIDFound, 1, gclsDataQueryTools.ContaminantNames(ChemicalID))
                                End If

                                If Counter = gclsDataQueryTools.PrimaryDataColumn(eWhatColumnVariable.POINT_ID_XCOORD) Then
                                    gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lFirstIDFound, 1, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Easting(lFoundIDs(lFoundIdCounter)))
                                End If

                                If Counter = gclsDataQueryTools.PrimaryDataColumn(eWhatColumnVariable.POINT_ID_YCOORD) Then
                                    gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lFirstIDFound, 1, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Northing(lFoundIDs(lFoundIdCounter)))
                                End If

                                If Counter = gclsDataQueryTools.PrimaryDataColumn(eWhatColumnVariable.CHEM_RESULT) Then
                                    If ChemicalID <= gclsDataQueryTools.NumberOfContaminants Then
                                        gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lFirstIDFound, 1, gcolInformationSets.PrimaryInformationSet().StandardSampledData.SampledValue(lFoundIDs(lFoundIdCounter)))
                                    Else
                                        gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lFirstIDFound, 1, "Pooled")
                                    End If
                                End If

                                If gbThreeDimensionalFramework Then
                                    If Counter = gclsDataQueryTools.PrimaryDataColumn(eWhatColumnVariable.SAMPLE_DEPTH) Then
                                        gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lFirstIDFound, 1, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Depth(lFoundIDs(lFoundIdCounter)))
                                    End If
                                End If
                            Next Counter

                        End With
                        lFirstIDFound = lFirstIDFound + 1
                        gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lFirstIDFound, 0, "Plotted Value")
                        gfrmPointQueryResults.grdPointInformation.Row = lFirstIDFound
                        gfrmPointQueryResults.grdPointInformation.Col = 1
                        gfrmPointQueryResults.grdPointInformation.CellForeColor = System.Drawing.Color.Blue

                    End If

                    Dim sVal As String
                    If ChemicalID > gclsDataQueryTools.NumberOfContaminants Then
                        ' For pooled IDs the plotted value is shown, except when the picture is
                        ' CYANIDERISK or RESIDENTIALRISK, which show "Pooled" instead.
                        If Not glPictureContent = ePictureContent.CYANIDERISK And Not glPictureContent = ePictureContent.RESIDENTIALRISK Then
                            sVal = CStr(gcolResultDocuments(CStr(glPictureContent)).MapResult.PointValues(lFoundIDs(lFoundIdCounter)))
                        Else
                            sVal = "Pooled"
                        End If

                    Else
                        sVal = gcolResultDocuments(CStr(glPictureContent)).MapResult.PointValues(lFoundIDs(lFoundIdCounter))
                    End If

                    If abUpdateGrid Then
                        gfrmPointQueryResults.grdPointInformation.set_TextMatrix(lFirstIDFound, 1, sVal)
                    End If
                    lFirstIDFound = lFirstIDFound + 1
                End If
            Next lFoundIdCounter
        Else
            If abUpdateGrid Then
                gfrmPointQueryResults.grdPointInformation.Clear()
                ' These globals are cleared, but the block after this Else reassigns them. With no
                ' hits, glNumberOfSingleIDs ends as 0 and glSingleIDs becomes a one-element array.
                glNumberOfSingleIDs = 0
                glSingleIDs = Nothing
            End If
        End If
        If abUpdateGrid Then
            glNumberOfSingleIDs = lSingleIDsCounter
            ' glSingleIDs is 1-based like lFoundIDs, with index 0 unused.
            ReDim glSingleIDs(glNumberOfSingleIDs)
            For Counter = 1 To glNumberOfSingleIDs
                glSingleIDs(Counter) = lFoundIDs(Counter)
            Next Counter
        End If
        ' abFoundIt is set whether or not the grid was updated.
        abFoundIt = bFoundAPoint
        SADADefaultValues = Nothing
        ' The form is shown even when abUpdateGrid is False; in that case this routine writes
        ' nothing to the grid, so it keeps its previous contents.
        gfrmPointQueryResults.ShowTheForm()
    End Sub
End Class
