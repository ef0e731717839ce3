' Builds inputs and results for several modeling runs: a text input file for variogram fitting,
' rose-diagram covariance values, a grid map's point values, and an unaligned grid sample design.
' The three subs follow one error pattern. Each saves aclsErrorReport.ErrorLocation, appends its
' own name, reports failure through ErrorID and ErrorDescription, and restores the saved location
' only on the normal exit path. Early exits return silently, so callers must check ErrorID
' afterwards. Point data flows the same way through each sub: raw coordinates are tested with
' DetermineDataInclusion, reduced to the included points, and then transformed or passed on to the
' calculation.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports System.IO
Imports Microsoft.Win32

Partial Module modGeneralModeling
	
	''' <summary>
	''' Writes variofitIN.txt to the SADA directory as a fixed sequence of lines: direction count,
	''' lag counts, angles, the abBoth choice, a constant 2, the model line, a constant 1, then one
	''' row per lag. It returns True on success, or shows a message box and returns False on any
	''' runtime error. abModels is read at indexes 1 to 3, so it must have an upper bound of at
	''' least 3.
	''' </summary>
	Public Function WriteVarioFitIN(ByRef aclsCutoff As clsVariographyCutoff, ByRef abBoth As Boolean, ByRef abModels() As Boolean) As Boolean

        Dim liNumOfProdModels As Integer
        Dim liNeg As Integer
        Dim llCounter As Integer
		Dim lsModelChoices As String
				
		' * 02/07/02 * New code.
		' * 06/26/02 * Modified code.  It now uses a straight "FileOpen" to create variofitIN.txt.
		' 1. Define local values.

        Dim llLagLoop As Integer
        ' Index 0 holds the major-direction count and index 1 the minor-direction count; both are
        ' reset to zero before counting.
        Dim laintNoOfLagsLEZero(2) As Integer
		
        ' Any runtime error, including a failure to open the output file, jumps to the handler,
        ' which closes file number 1 and returns False.
        On Error GoTo ErrorHandler

		' 2. Iinitialize the local values.

		laintNoOfLagsLEZero(0) = 0
		laintNoOfLagsLEZero(1) = 0
		
		' 3. Define the count of the number of lags that are LE than zero.

		For llLagLoop = 1 To aclsCutoff.Major.NumOfLags
			' A lag is counted when either its lag distance or its lag value is nonzero, so only
			' lags where both are zero are left out; lags are read from index 1 through NumOfLags.
			If aclsCutoff.Major.Lags(llLagLoop) <> 0 Or aclsCutoff.Major.LagValues(llLagLoop) <> 0 Then
				laintNoOfLagsLEZero(0) = laintNoOfLagsLEZero(0) + 1
			End If
		Next llLagLoop
		
		For llLagLoop = 1 To aclsCutoff.Minor.NumOfLags
			If aclsCutoff.Minor.Lags(llLagLoop) <> 0 Or aclsCutoff.Minor.LagValues(llLagLoop) <> 0 Then
				laintNoOfLagsLEZero(1) = laintNoOfLagsLEZero(1) + 1
			End If
		Next llLagLoop
		
		' 4. Define the name of the variofitIN file and delete it.

        FileOpen(1, modMiscellaneousCode.SADADirectoryLocation() & "\variofitIN.txt", OpenMode.Output)
		
		' 5. Print out the direction choices in the order of maj, min, or maj and min.

		If aclsCutoff.DirectionIndex = 0 Or aclsCutoff.DirectionIndex = 1 Then
			' DirectionIndex 0 selects major only, 1 selects minor only, and any other value
			' selects both, so this first line holds the number of directions written.
			PrintLine(1, "1")
		Else
			PrintLine(1, "2")
		End If
		
		' 6. Print out the number of pairs of major and or minor.
		
		If aclsCutoff.DirectionIndex = 0 Then
			' With both directions chosen, the counts share one line separated by a space; for
			' example, 5 major and 4 minor counted lags give "5 4".
			PrintLine(1, laintNoOfLagsLEZero(0))
		ElseIf aclsCutoff.DirectionIndex = 1 Then 
			PrintLine(1, laintNoOfLagsLEZero(1))
		Else
			PrintLine(1, laintNoOfLagsLEZero(0) & " " & laintNoOfLagsLEZero(1))
		End If
		
		' 7. Print out the angle values for either major or minor or for both.
		
		If aclsCutoff.DirectionIndex = 0 Then
			' The angle line follows the same direction choice as the count line, so a reader can
			' pair the values positionally.
			PrintLine(1, aclsCutoff.Major.HorizontalAngle)
		ElseIf aclsCutoff.DirectionIndex = 1 Then 
			PrintLine(1, aclsCutoff.Minor.HorizontalAngle)
		Else
			PrintLine(1, aclsCutoff.Major.HorizontalAngle & " " & aclsCutoff.Minor.HorizontalAngle)
		End If
		
		' 8. Write out the origin points for producing the original OA variogram.

		If abBoth Then
			' abBoth True writes 2 and False writes 1 on this line.
			PrintLine(1, "2")
		Else
			PrintLine(1, "1")
		End If
		
		' 9. Defines the number of query points for either the natural log or the original value.
		
		PrintLine(1, "2")
		
		' 10. Define the number of models and output the models that will be produced.

		liNumOfProdModels = 0
		For llCounter = 1 To 3
            If abModels(llCounter) Then
				liNumOfProdModels = liNumOfProdModels + 1
				lsModelChoices = lsModelChoices & " " & llCounter
			End If
		Next llCounter

        ' lsModelChoices starts unassigned, which VB concatenation treats as an empty string, so
        ' with no models chosen the line becomes "0 ".
        lsModelChoices = CStr(liNumOfProdModels) & " " & lsModelChoices
        PrintLine(1, lsModelChoices)
			
        ' 11. Define the number of points midway between the text points to use in the nugget regression.

        PrintLine(1, "1")
		
		' 13. Determine the neg value and then print out the lag points and lag pair values.

		If aclsCutoff.DirectionIndex = 0 Or aclsCutoff.DirectionIndex = 2 Then
			' Writes rows for lag indexes 1 through the counted number. The first field is liNeg +
			' 1, so the first row is labelled 2. The lag is rounded to 3 decimals and the lag
			' value to 5 decimals, and the horizontal angle tolerance is written in both of the
			' last two columns.
			For liNeg = 1 To laintNoOfLagsLEZero(0)
                PrintLine(1, CStr(liNeg + 1) & "     " & System.Math.Round(aclsCutoff.Major.Lags(liNeg), 3) & "     " & System.Math.Round(aclsCutoff.Major.LagValues(liNeg), 5) & "     " & aclsCutoff.Major(liNeg) & "     " & aclsCutoff.Major.HorizontalAngleTolerance & "     " & aclsCutoff.Major.HorizontalAngleTolerance)
            Next liNeg
		End If
		
		' When DirectionIndex is 2, the minor rows follow directly after the major rows, and their
		' numbering starts again at 2.
		If aclsCutoff.DirectionIndex = 1 Or aclsCutoff.DirectionIndex = 2 Then
			For liNeg = 1 To laintNoOfLagsLEZero(1)
                PrintLine(1, CStr(liNeg + 1) & "     " & System.Math.Round(aclsCutoff.Minor.Lags(liNeg), 3) & "     " & System.Math.Round(aclsCutoff.Minor.LagValues(liNeg), 5) & "     " & aclsCutoff.Minor(liNeg) & "     " & aclsCutoff.Minor.HorizontalAngleTolerance & "     " & aclsCutoff.Minor.HorizontalAngleTolerance)
            Next liNeg
		End If
		
        ' File number 1 is closed before returning True, so the file is complete on disk for
        ' whatever reads it next.
        FileClose(1)

		WriteVarioFitIN = True
		
		Exit Function
		
ErrorHandler: 
		' The handler reports no error detail, only this message, and the caller sees just the
		' False result.
		Call MsgBox("Error while writing VariofitIN.txt")

        FileClose(1)

		WriteVarioFitIN = False
		
	End Function


    ''' <summary>
    ''' Computes rose-diagram covariance values into adRoseValues for the primary attribute, either
    ''' alone or against a secondary attribute. Values are computed only when the request is not a
    ''' stored result and at least one axis is parameterized. Points for each attribute are loaded,
    ''' limited to included locations, and transformed for the current cutoff before modRoseDiagram
    ''' computes the values. Failures are reported through aclsErrorReport.
    ''' </summary>
    Public Sub DevelopRoseDiagram(ByRef aclsRoseParameters As clsRoseParameters, _
                                  ByRef aclsDataQueryTools As clsDataQueryTools, _
                                  ByRef abThreeDimensional As Boolean, _
                                  ByRef acolLayers As colLayer, _
                                  ByRef aclsVariographyCutoff As clsVariographyCutoff, _
                                  ByRef adRoseValues(,,,) As Double, _
                                  ByRef alPrimaryDataId As Integer, _
                                  ByRef alSecondaryDataID As Integer, _
                                  ByRef abOk As Boolean, _
                                  ByRef aclsErrorReport As clsErrorReport, _
                                  ByRef abUseOnlySelectedDataForVariograms As Boolean, _
                                  ByRef alCutoffCounter As Integer, _
                                  ByRef abShowZeroPairedPoints As Boolean, _
                                  ByRef abShowZeroValuedPoints As Boolean, _
                                  ByRef afrmAdvancedProgress As frmAdvancedProgress, _
                                  ByRef aclsCurrentChemicalIDInformationSet As clsInformationSet, _
                                  ByRef aclsStoredModelResults As clsStoredModelResults, _
                                  ByRef aclsResultDocumentation As clsResultDocumentation)

        Dim lbInclude() As Boolean

        Dim ldPointX() As Double
        Dim ldPointY() As Double
        Dim ldPointZ() As Double
        Dim ldPointV() As Double
        Dim llNumberOfPoints As Integer
		
        Dim llPrimaryVariableId As Integer
        Dim lbUncensor As Boolean
		
        Dim liNumberOfSadaSiteRecords As Integer

		Dim llPointCounter() As Integer

        Dim ldPrimaryPointX() As Double
        Dim ldPrimaryPointY() As Double
        Dim ldPrimaryPointZ() As Double
        Dim ldPrimaryPointV() As Double
        Dim ldPrimaryTransformedV() As Double

        Dim llNumberOfCalculationPoints As Integer

        Dim ldSecondaryPointX() As Double
        Dim ldSecondaryPointY() As Double
        Dim ldSecondaryPointZ() As Double
        Dim ldSecondaryPointV() As Double

        Dim lbSecondaryDataInclude() As Boolean
        Dim llNumberOfSecondaryData As Integer

        Dim ldSecondaryPointX2() As Double
        Dim ldSecondaryPointY2() As Double
        Dim ldSecondaryPointZ2() As Double
        Dim ldSecondaryPointV2() As Double
        Dim ldSecondaryTransformedV() As Double
        Dim llNumberOfSecondaryIncludedPoints2 As Integer

        Dim lclsSADAConstants As New clsSADAConstants
        Dim lclsTempInformationSet As New clsInformationSet
        Dim lClsDataSpatialExtent As clsDataSpatialExtent

        Dim lclsSecondaryInformationSet As New clsInformationSet
		
        On Error GoTo ErrorHandler

        Dim lsSaveCurrentErrorLocation As String
		
		' Build the new error location path.

        lsSaveCurrentErrorLocation = aclsErrorReport.ErrorLocation

        ' Appending the sub name lets nested calls report a full path; the saved value is put back
        ' only on the normal exit.
        aclsErrorReport.ErrorLocation = lsSaveCurrentErrorLocation & "\DevelopRoseDiagram"

		' Clear out the result documentation class.

		aclsResultDocumentation.Clear()
		
        ' Transfer the site information to the result documentation box.

        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, _
                                                                           aclsDataQueryTools.SADAFile)

        llPrimaryVariableId = 34

        ' When StoredResult is True, nothing is computed and no parameters are documented; the
        ' result documentation then holds only the site information added above.
        If Not aclsRoseParameters.StoredResult Then
            ' If neither axis is parameterized, no values are computed, but the variography and
            ' rose parameters are still documented below.
            If aclsVariographyCutoff.Major.Parameterized Or aclsVariographyCutoff.Minor.Parameterized Then

                llPrimaryVariableId = 34

                ' The already loaded information set is reused when its chemical matches the
                ' cutoff's primary variable; otherwise the primary data are loaded into a fresh
                ' set.
                If aclsVariographyCutoff.PrimaryVariableID = aclsCurrentChemicalIDInformationSet.ChemicalID Then
                    lclsTempInformationSet = aclsCurrentChemicalIDInformationSet
                Else
                    lclsTempInformationSet = New clsInformationSet
                    Call modDatabaseOperations.LoadANewContaminant(aclsDataQueryTools, aclsVariographyCutoff.PrimaryVariableID, lbUncensor, liNumberOfSadaSiteRecords, llPointCounter, lClsDataSpatialExtent, aclsStoredModelResults, lclsTempInformationSet)
                End If

                Call lclsTempInformationSet.ReturnValuesAsArray(ldPointV)
                Call lclsTempInformationSet.ReturnCoordinatesAsArrays(ldPointX, ldPointY, ldPointZ)

                ' The upper bound is used as the point count, matching the loops from index 1 used
                ' elsewhere in this module.
                llNumberOfPoints = UBound(ldPointX)

                ReDim lbInclude(llNumberOfPoints)
                ' The literal 2 is passed where the sample-design code passes
                ' aclsMediaData.MediaId.
                Call modGeneralModeling.DetermineDataInclusion(ldPointX, ldPointY, ldPointZ, lbInclude, acolLayers, 2, aclsErrorReport, False)

                If aclsErrorReport.ErrorID <> 0 Then Exit Sub

                ' The Major axis's UseOnlySelectedData flag controls filtering here, and the
                ' secondary filtering below uses the same Major flag.
                Call modGeneralModeling.ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(ldPointV, ldPointX, ldPointY, ldPointZ, lbInclude, ldPrimaryPointV, ldPrimaryPointX, ldPrimaryPointY, ldPrimaryPointZ, aclsVariographyCutoff.Major.UseOnlySelectedData, llNumberOfCalculationPoints, aclsErrorReport)

                If aclsErrorReport.ErrorID <> 0 Then Exit Sub

                ' No included primary points sets ErrorID to -1 and returns without restoring the
                ' error location.
                If llNumberOfCalculationPoints = 0 Then
                    aclsErrorReport.ErrorDescription = "No data are available for completing the map."
                    aclsErrorReport.ErrorID = -1
                    Exit Sub
                Else
                    ' The transform uses the module-level mclsSADAConstants, not the local
                    ' lclsSADAConstants that is passed to the covariance calculation.
                    Call modGeneralModeling.PerformAnyNecessaryTransformsOnTheData(alCutoffCounter, aclsVariographyCutoff.Cutoff, ldPrimaryPointV, ldPrimaryTransformedV, mclsSADAConstants, aclsErrorReport)

                    If aclsErrorReport.ThereAreErrors() Then
                        Exit Sub
                    End If

                    ' When the primary and secondary IDs match, the primary arrays are passed as
                    ' both point sets and the cross flag is False; otherwise the secondary
                    ' attribute is loaded and the flag is True.
                    If alPrimaryDataId = alSecondaryDataID Then
                        Call modRoseDiagram.CalculateRoseCovarianceValues(aclsVariographyCutoff, aclsRoseParameters, ldPrimaryPointX, ldPrimaryPointY, ldPrimaryPointZ, ldPrimaryTransformedV, ldPrimaryPointX, ldPrimaryPointY, ldPrimaryPointZ, ldPrimaryTransformedV, llNumberOfCalculationPoints, llNumberOfCalculationPoints, aclsErrorReport, adRoseValues, abOk, alCutoffCounter, False, lclsSADAConstants, afrmAdvancedProgress)
                    Else
                        Dim lilocaldatatype As Integer
                        Dim lildatasubtype As Integer

                        lildatasubtype = aclsDataQueryTools.DataSubTypes(aclsVariographyCutoff.SecondaryVariableID)

                        lilocaldatatype = aclsDataQueryTools.DataTypes(aclsVariographyCutoff.SecondaryVariableID)

                        lclsSecondaryInformationSet = New clsInformationSet

                        ' Secondary data are always loaded into a new information set, with no
                        ' reuse check like the one for the primary data.
                        Call modDatabaseOperations.LoadANewContaminant(aclsDataQueryTools, aclsVariographyCutoff.SecondaryVariableID, lbUncensor, liNumberOfSadaSiteRecords, llPointCounter, lClsDataSpatialExtent, aclsStoredModelResults, lclsSecondaryInformationSet)

                        Call afrmAdvancedProgress.SetThirdBarInformation(True, "Loading secondary attribute values (finished)", 0, 2, 2, False, False, False, False)

                        ' Allocate memory for the secondary data arrays.

                        Call lclsSecondaryInformationSet.ReturnValuesAsArray(ldSecondaryPointV)
                        Call lclsSecondaryInformationSet.ReturnCoordinatesAsArrays(ldSecondaryPointX, ldSecondaryPointY, ldSecondaryPointZ)

                        ' With data indexed from 1, an upper bound of 0 means nothing was loaded,
                        ' which is reported as an error below.
                        llNumberOfSecondaryData = ldSecondaryPointV.GetUpperBound(0)

                        ReDim lbSecondaryDataInclude(llNumberOfSecondaryData)

                        If llNumberOfSecondaryData = 0 Then
                            aclsErrorReport.ErrorDescription = "No secondary data are included for completing the map."
                            aclsErrorReport.ErrorID = -1
                            Exit Sub
                        Else
                            Call modGeneralModeling.DetermineDataInclusion(ldSecondaryPointX, ldSecondaryPointY, ldSecondaryPointZ, lbSecondaryDataInclude, acolLayers, 2, aclsErrorReport, False)

                            If aclsErrorReport.ErrorID <> 0 Then
                                Exit Sub
                            End If

                            ' Secondary points go through the same inclusion test and filtering as
                            ' the primary points, so both sets are limited to the same layers.
                            Call modGeneralModeling.ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(ldSecondaryPointV, ldSecondaryPointX, ldSecondaryPointY, ldSecondaryPointZ, lbSecondaryDataInclude, ldSecondaryPointV2, ldSecondaryPointX2, ldSecondaryPointY2, ldSecondaryPointZ2, aclsVariographyCutoff.Major.UseOnlySelectedData, llNumberOfSecondaryIncludedPoints2, aclsErrorReport)

                            If aclsErrorReport.ErrorID <> 0 Then
                                Exit Sub
                            End If

                            If llNumberOfSecondaryIncludedPoints2 = 0 Then
                                aclsErrorReport.ErrorDescription = "No secondary data are available for completing the map."
                                aclsErrorReport.ErrorID = -1
                                Exit Sub
                            Else
                                Call modGeneralModeling.PerformAnyNecessaryTransformsOnTheData(alCutoffCounter, aclsVariographyCutoff.Cutoff, ldSecondaryPointV2, ldSecondaryTransformedV, mclsSADAConstants, aclsErrorReport)

                                If (aclsErrorReport.ThereAreErrors()) Then
                                    Exit Sub
                                End If

                                ' The primary and secondary counts are passed separately because
                                ' the two filtered sets can differ in size.
                                Call modRoseDiagram.CalculateRoseCovarianceValues(aclsVariographyCutoff, aclsRoseParameters, ldPrimaryPointX, ldPrimaryPointY, ldPrimaryPointZ, ldPrimaryTransformedV, ldSecondaryPointX2, ldSecondaryPointY2, ldSecondaryPointZ2, ldSecondaryTransformedV, llNumberOfCalculationPoints, llNumberOfSecondaryIncludedPoints2, aclsErrorReport, adRoseValues, abOk, alCutoffCounter, True, lclsSADAConstants, afrmAdvancedProgress)

                                If aclsErrorReport.ErrorID <> 0 Then
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If

                    ' Checked once more so that an error left by the same-attribute covariance
                    ' call also returns before the parameters are documented.
                    If aclsErrorReport.ErrorID <> 0 Then Exit Sub
                End If

            End If

            ' Add the parameters to the results document.

            aclsResultDocumentation.AddVariographyParameters(aclsVariographyCutoff, True)
            ' The rose parameters are added after the variography parameters they extend.
            aclsResultDocumentation.AddRoseParametersToVariographyParameters(aclsRoseParameters)
        End If

        ' Reset the original error location path.

        aclsErrorReport.ErrorLocation = lsSaveCurrentErrorLocation
        ' This sub assigns abOk only in the handler; on the normal path, abOk is passed into the
        ' covariance calculation.
        lclsSADAConstants = Nothing
        Exit Sub

ErrorHandler:
        ' The handler records the runtime error and sets abOk False, but leaves ErrorLocation
        ' ending in \DevelopRoseDiagram.
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        lclsSADAConstants = Nothing
        abOk = False
    End Sub


    ''' <summary>
    ''' Prepares a grid map result from already sampled data. It documents the site and grid, lets
    ''' ConfigureSpatialInclusions set block and point inclusion flags, and then copies the sampled
    ''' values and point flags into aclsResultDocumentation.MapResult. abOk becomes True only when
    ''' all of this completes.
    ''' </summary>
    Public Sub DevelopGridMap(ByRef aclsDataQueryTools As clsDataQueryTools, _
                              ByRef aStatusBar As System.Windows.Forms.StatusBar, _
                              ByRef abThreeDimensional As Boolean, _
                              ByRef acolLayers As colLayer, _
                              ByRef aclsGeospatialParameters As clsGeospatialParameters, _
                              ByRef abOk As Boolean, _
                              ByRef aclsErrorReport As clsErrorReport, _
                              ByRef aclsInformationSet As clsInformationSet, _
                              ByRef aclsResultDocumentation As clsResultDocumentation)

        ' Calculate the results for points.  These point values will be used in the displays and for further calculation.

        Dim lclsSADAConstants As New clsSADAConstants
        Dim llPointCounter As Integer
        Dim llNumberOfPoints As Integer
        Dim lclsStandardSampledData As clsStandardSampleData
		
        ' Resume Next catches a missing StandardSampledData or an unallocated Easting array, which
        ' would make UBound fail.
        On Error Resume Next
        lclsStandardSampledData = aclsInformationSet.StandardSampledData

        llNumberOfPoints = UBound(lclsStandardSampledData.Easting)

        ' On that failure the point count falls back to 0 instead of aborting.
        If Err.Number > 0 Then
            llNumberOfPoints = 0
        End If

        On Error GoTo ErrorHandler

        Dim lsSaveCurrentErrorLocation As String

        ' Build the new error location path.

        lsSaveCurrentErrorLocation = aclsErrorReport.ErrorLocation

        aclsErrorReport.ErrorLocation = lsSaveCurrentErrorLocation & "\DevelopGridMap"

        ' Clear out the result documentation class.

        aclsResultDocumentation.Clear()

        ' Transfer the site information to the result documentation box.

        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)

        ' Add the grid parameters to the result documentation.

        aclsResultDocumentation.AddGridInformation(aclsGeospatialParameters.GridDefinition)

        llPointCounter = 7
        aStatusBar.Panels(0).Text = "Calculating . . ."

        ' Fills MapResult.IncludeBlock for the grid and the sampled data's Include flags for the
        ' points, using the media data for the inclusion rules.
        Call modGeneralModeling.ConfigureSpatialInclusions(llPointCounter, lclsStandardSampledData.Easting, lclsStandardSampledData.Northing, lclsStandardSampledData.Depth, acolLayers, aclsGeospatialParameters.GridDefinition, aclsResultDocumentation.MapResult.IncludeBlock, lclsStandardSampledData.Include, aclsErrorReport, aclsDataQueryTools.MediaData, 0)

        ' An error here returns with abOk unchanged and the error location still ending in
        ' \DevelopGridMap.
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        ' Make sure that all the points are dimensioned correctly.

        ReDim aclsResultDocumentation.MapResult.PointValues(llNumberOfPoints)

        ' Transfer the values in.

        aclsResultDocumentation.MapResult.PointValues = lclsStandardSampledData.SampledValue
        ' The point flags are those just set by ConfigureSpatialInclusions, so the map shows only
        ' points that passed the layer inclusion tests.
        aclsResultDocumentation.MapResult.IncludePoint = lclsStandardSampledData.Include

        abOk = True

        ' Reset the original error location path.

        aclsErrorReport.ErrorLocation = lsSaveCurrentErrorLocation
        lclsSADAConstants = Nothing
        Exit Sub

ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        lclsSADAConstants = Nothing
        abOk = False

        Exit Sub
    End Sub


    ''' <summary>
    ''' Generates one random sample location inside each included block of the current layer's grid,
    ''' within a window centred on the block. Each location is then passed to
    ''' SimulateASampleOffAGrid, and all returned points are appended to adNewX, adNewY and adNewZ.
    ''' Existing points are first copied into adThePointValues, with inclusion flags in
    ''' abIncludePoint. asngSeed of -999 means an unseeded run.
    ''' </summary>
    Public Sub CalculateStandardUnalignedGridSampleDesign(ByRef adX() As Double, _
                                                          ByRef adY() As Double, _
                                                          ByRef adZ() As Double, _
                                                          ByRef adData() As Double, _
                                                          ByRef acolLayers As colLayer, _
                                                          ByRef abCoreSample As Boolean, _
                                                          ByRef aclsNewSampleDesignParameters As clsSampleDesignParameters, _
                                                          ByRef adThePointValues() As Double, _
                                                          ByRef abIncludePoint() As Boolean, _
                                                          ByRef adNewX() As Double, _
                                                          ByRef adNewY() As Double, _
                                                          ByRef adNewZ() As Double, _
                                                          ByRef abOk As Boolean, _
                                                          ByRef asngSeed As Single, _
                                                          ByRef aclsErrorReport As clsErrorReport, _
                                                          ByRef aclsMediaData As clsMediaData)

        Dim llPoint As Integer

        Dim llCount As Integer
        Dim llIX As Integer
        Dim llIY As Integer
        Dim lbIntervalFound As Boolean

        Dim ldRandomNumberX As Double
        Dim ldRandomNumberY As Double

        Dim ldCenterX As Double
        Dim ldCenterY As Double

        Dim lbTestIncludePoint() As Boolean ' Storage variable for the ldPoint data inclusion test.
        Dim lbBlockInclude() As Boolean

        Dim ldTestingNewPointsX() As Double
        Dim ldTestingNewPointsY() As Double
        Dim ldTestingNewPointsZ() As Double

        Dim ldGridSampleX() As Double
        Dim ldGridSampleY() As Double
        Dim ldGridSampleZ() As Double

        Dim lclsGridDefinition As clsGridDefinition
        Dim ldUnAlignmentConstrain As Double

        Dim lldataindex As Integer

        Dim ldTempNewX() As Double
        Dim ldTempNewY() As Double
        Dim ldTempNewZ() As Double

        Dim loTempValues() As Object

        Dim lclsSADAConstants As New clsSADAConstants
        Dim lilayercounter As Integer
        Dim llTempNumberOfNewPoints As Integer
        Dim llTotalNumberOfNewPoints As Integer
        Dim lclsLayer As clsLayer
        Dim llNumberOfPoints As Integer

        Dim lxidentifier As Integer

        ' Error checks.

        On Error Resume Next

        ' UBound fails on an unallocated adX; the count then becomes 0, and the existing-point
        ' step below is skipped.
        llNumberOfPoints = UBound(adX)

        If Err.Number > 0 Then llNumberOfPoints = 0

        On Error GoTo ErrorHandler

        Dim lsSaveCurrentErrorLocation As String

        ' Build the new error location path.

        lsSaveCurrentErrorLocation = aclsErrorReport.ErrorLocation

        aclsErrorReport.ErrorLocation = lsSaveCurrentErrorLocation & "\CalculateStandardUnalignedGridSampleDesign"

        lclsLayer = acolLayers.CurrentLayer

        ' Stops with ErrorID -1 when the current layer is not set to interpolate, since samples
        ' are placed only in that layer.
        If lclsLayer.Interpolate = False Then
            Call MsgBox("Current layer not turned on.")
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If

        ' With several layers, the message tells the user which Z range the grid is built on.
        If acolLayers.NumberOfLayers > 1 Then
            Call MsgBox("Building standard grid based on layer [" & lclsLayer.ZMinimum & "," & lclsLayer.ZMaximum & "].")
        End If

        ' Reset the new points values to zero.

        Erase adThePointValues
        ' All output arrays are erased first, so a run with no existing points returns them
        ' unallocated.
        Erase abIncludePoint

        Erase adNewX
        Erase adNewY
        Erase adNewZ

        If llNumberOfPoints > 0 Then
            ' Store the point values in the final values array.

            ReDim adThePointValues(llNumberOfPoints)

            ReDim loTempValues(llNumberOfPoints)

            Call modGeneralModeling.DetermineDataInclusion(adX, _
                                                           adY, _
                                                           adZ, _
                                                           abIncludePoint, _
                                                           acolLayers, _
                                                           aclsMediaData.MediaId, _
                                                           aclsErrorReport, _
                                                           False)

            ReDim adThePointValues(llNumberOfPoints)

            ' Values are copied from index 1, matching the 1-based coordinate arrays.
            For llPoint = 1 To llNumberOfPoints
                adThePointValues(llPoint) = adData(llPoint)
            Next llPoint
        End If

        ' Set up the grid parameters.

        lclsGridDefinition = aclsNewSampleDesignParameters.ActiveGridDefinitionForSampleDesign

        ' One inclusion flag per grid cell per layer, laid out layer by layer.
        ReDim lbBlockInclude(lclsGridDefinition.NumberOfX * lclsGridDefinition.NumberOfY * acolLayers.NumberOfLayers)

        Call modGeneralModeling.DetermineBlockInclusion(lclsGridDefinition, lbBlockInclude, acolLayers, aclsErrorReport, False)

        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        ' Cycle through the blocks to determine how many samples should come off of
        ' each block.

        llTotalNumberOfNewPoints = 0
        ' Offset of the current layer's cells in lbBlockInclude. For example, ZOrder 2 on a 10 by
        ' 5 grid gives 50, so cells 51 to 100 are counted.
        lldataindex = (lclsLayer.ZOrder - 1) * lclsGridDefinition.NumberOfX * lclsGridDefinition.NumberOfY

        For llPoint = lldataindex + 1 To lldataindex + lclsGridDefinition.NumberOfX * lclsGridDefinition.NumberOfY
            If lbBlockInclude(llPoint) Then
                llTotalNumberOfNewPoints = llTotalNumberOfNewPoints + 1
            End If
        Next llPoint

        ' Provide an error just in case none of the samples are valid.

        If llTotalNumberOfNewPoints = 0 Then
            Call MsgBox("No valid samples can be generated.")
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If

        ' Build the location arrays.

        ReDim ldTestingNewPointsX(1)
        ReDim ldTestingNewPointsY(1)
        ReDim ldTestingNewPointsZ(1)
        ReDim lbTestIncludePoint(1)
        lilayercounter = 0

        ' A negative argument makes Rnd reseed from that value, so a given seed repeats the same
        ' sequence of sample locations.
        If asngSeed <> -999 Then ldRandomNumberX = Rnd(-Math.Abs(asngSeed))

        For llIY = 1 To lclsGridDefinition.NumberOfY
            For llIX = 1 To lclsGridDefinition.NumberOfX
                ' lldataindex continues from the layer offset, with X varying fastest, so it
                ' visits the same cells that were counted above.
                lldataindex = lldataindex + 1

                ' Ensure that the data contained within this block is going to be
                ' used for simulating the sites.

                If lbBlockInclude(lldataindex) Then
                    ' Provide a check on the inclusion of the test point.

                    lbIntervalFound = False

                    ' Draws are repeated until the candidate passes the inclusion test, so each
                    ' included block contributes exactly one accepted location.
                    Do While lbIntervalFound = False
                        ' Generate a new deviation from the cell center.

                        If asngSeed <> -999 Then
                            ' A positive argument makes Rnd return the next number in [0, 1) from
                            ' the seeded sequence; a zero argument would return the previous
                            ' number again.
                            ldRandomNumberX = Rnd(asngSeed)
                            ldRandomNumberY = Rnd(asngSeed)
                        Else
                            ldRandomNumberX = Rnd()
                            ldRandomNumberY = Rnd()
                        End If

                        ' Get the maximum possible offset by which a sample location can 
                        ' be from a grid block center.

                        ldUnAlignmentConstrain = aclsNewSampleDesignParameters.UnAlignmentConstraintPercentage / 100 * Math.Min(lclsGridDefinition.XSize, lclsGridDefinition.YSize)

                        ' This is the lower corner of the offset window, not the block centre. For
                        ' example, XSize 10, YSize 20 and a 50 percent constraint give a window of
                        ' 0.5 × 10 = 5; with Xbegin 0 and llIX 1, ldCenterX is 2.5, so X falls in
                        ' [2.5, 7.5).
                        ldCenterX = lclsGridDefinition.Xbegin + (llIX - 1) * lclsGridDefinition.XSize + (lclsGridDefinition.XSize - ldUnAlignmentConstrain) / 2
                        ldCenterY = lclsGridDefinition.Ybegin + (llIY - 1) * lclsGridDefinition.YSize + (lclsGridDefinition.YSize - ldUnAlignmentConstrain) / 2

                        ' Build the array for testing the potential new point for consideration.

                        ldTestingNewPointsX(1) = ldCenterX + ldRandomNumberX * ldUnAlignmentConstrain
                        ldTestingNewPointsY(1) = ldCenterY + ldRandomNumberY * ldUnAlignmentConstrain
                        ' All candidates use the layer's vertical interpolation point as their
                        ' depth.
                        ldTestingNewPointsZ(1) = lclsLayer.VerticalInterpolationPoint
                        Call modGeneralModeling.DetermineDataInclusion(ldTestingNewPointsX, ldTestingNewPointsY, ldTestingNewPointsZ, lbTestIncludePoint, acolLayers, aclsMediaData.MediaId, aclsErrorReport, False)

                        ' A rejected candidate leaves lbIntervalFound False, which makes the loop
                        ' draw again.
                        lbIntervalFound = lbTestIncludePoint(1)

                        If lbTestIncludePoint(1) Then
                            lilayercounter = lilayercounter + 1

                            ' The sample arrays grow by one per accepted location and are indexed
                            ' from 1.
                            ReDim Preserve ldGridSampleX(lilayercounter)
                            ReDim Preserve ldGridSampleY(lilayercounter)
                            ReDim Preserve ldGridSampleZ(lilayercounter)

                            ldGridSampleX(lilayercounter) = ldTestingNewPointsX(1)
                            ldGridSampleY(lilayercounter) = ldTestingNewPointsY(1)
                            ldGridSampleZ(lilayercounter) = ldTestingNewPointsZ(1)

                        End If
                    Loop
                End If
            Next llIX
        Next llIY

        ' The number of accepted locations replaces the block count used in the earlier check.
        llTotalNumberOfNewPoints = lilayercounter
        llCount = 0

        For llPoint = 1 To llTotalNumberOfNewPoints
            ' Returns its simulated points in ldTempNewX, ldTempNewY and ldTempNewZ, with their
            ' count in llTempNumberOfNewPoints.
            Call modGeneralModeling.SimulateASampleOffAGrid(acolLayers, _
                                                            ldGridSampleX(llPoint), _
                                                            ldGridSampleY(llPoint), _
                                                            ldGridSampleZ(llPoint), _
                                                            abCoreSample, _
                                                            llTempNumberOfNewPoints, _
                                                            adNewX, _
                                                            adNewY, _
                                                            adNewZ, _
                                                            ldTempNewX, _
                                                            ldTempNewY, _
                                                            ldTempNewZ, _
                                                            aclsErrorReport, _
                                                            lclsSADAConstants, _
                                                            Nothing)

            ' The outputs are grown to hold the new points, which are appended after the llCount
            ' points already stored.
            ReDim Preserve adNewX(llCount + llTempNumberOfNewPoints)
            ReDim Preserve adNewY(llCount + llTempNumberOfNewPoints)
            ReDim Preserve adNewZ(llCount + llTempNumberOfNewPoints)

            For lxidentifier = 1 To llTempNumberOfNewPoints
                adNewX(llCount + lxidentifier) = ldTempNewX(lxidentifier)
                adNewY(llCount + lxidentifier) = ldTempNewY(lxidentifier)
                adNewZ(llCount + lxidentifier) = ldTempNewZ(lxidentifier)

            Next lxidentifier

            llCount = llCount + llTempNumberOfNewPoints

        Next llPoint

        ' The message reports the number of grid locations, not llCount, the number of simulated
        ' points stored.
        Call MsgBox(llTotalNumberOfNewPoints & " new samples generated.")

        abOk = True

        ' Reset the original error location path.

        aclsErrorReport.ErrorLocation = lsSaveCurrentErrorLocation
        Exit Sub

ErrorHandler:
        ' The handler leaves ErrorLocation ending in \CalculateStandardUnalignedGridSampleDesign
        ' and sets abOk False.
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        abOk = False
        Exit Sub

    End Sub
	
	
End Module
