Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module modGeneralModeling
    ''' <summary>
    ''' Greedy space-filling design. Each pass picks the qualifying, included grid node whose
    ''' nearest existing data point or earlier new sample is farthest away. It stores that node as
    ''' one point or as a vertical core, then disqualifies nodes around it. Results go into
    ''' adNewSampleX/Y/Z, indexed from 1. alNumberOfNewSamplesCalculated is added to, never reset,
    ''' so the caller sets its start value. ErrorID -1 means the user cancelled; points placed
    ''' before the cancel stay in the output arrays.
    ''' </summary>
    Public Sub CalculateAdaptiveFillSampleLocations(ByRef alNumberofNewSamples As Integer, _
                                                    ByRef abThreeDimensional As Boolean, _
                                                    ByRef aclsGeospatialParameters As clsGeospatialParameters, _
                                                    ByRef alNumberOfDataPoints As Integer, _
                                                    ByRef adX() As Double, _
                                                    ByRef adY() As Double, _
                                                    ByRef adZ() As Double, _
                                                    ByRef abUseOnlySelectedData As Boolean, _
                                                    ByRef abUseMinimumSeparationCriteria As Boolean, _
                                                    ByRef adMinimumSeparationDistance As Double, _
                                                    ByRef acolLayers As colLayer, _
                                                    ByRef abCoreSample As Boolean, _
                                                    ByRef alNumberOfNewSamplesCalculated As Integer, _
                                                    ByRef adNewSampleX() As Double, _
                                                    ByRef adNewSampleY() As Double, _
                                                    ByRef adNewSampleZ() As Double, _
                                                    ByRef abIncludePoint() As Boolean, _
                                                    ByRef aclsSampleDesignParameters As clsSampleDesignParameters, _
                                                    ByRef aclsErrorReport As clsErrorReport, _
                                                    ByRef aclsMediaData As clsMediaData)

        On Error GoTo ErrorHandler

        Const sPROCEDURE_NAME$ = "CalculateAdaptiveFillSampleLocations"

        Dim sOriginalErrorLocation As String
        Dim NNodes As Integer
        Dim NMaxNodes As Integer
        Dim i As Integer
        Dim nQ As Integer
        Dim nSelectedNode As Integer
        Dim dh As Double
        Dim DH2 As Double
        Dim adXx As Double
        Dim adYy As Double
        Dim bAreaIsIncluded() As Boolean
        Dim bPossibleNewSample() As Boolean
        Dim bOKToAddPoint As Boolean
        Dim anNodes() As Integer
        Dim iX As Integer
        Dim iY As Integer
        Dim iLayerIndex As Integer
        Dim anA() As Double
        Dim anB() As Double
        Dim anC() As Double
        Dim ANew() As Double
        Dim aAnew1() As Double
        Dim aAnew2() As Double
        Dim nCoreCount As Integer
        Dim nSampleCounter As Integer
        Dim dVerticalInterpolationPoint As Double
        Dim dblXCoordOfSamplePoint As Double
        Dim dblYCoordOfSamplePoint As Double
        Dim dblZCoordOfSamplePoint As Double
        Dim nXCoordOfSamplePoint As Integer
        Dim nYCoordOfSamplePoint As Integer
        Dim nLayerCoordOfSamplePoint As Integer
        Dim pconstants As New clsSADAConstants
        Dim nNumberofSampleLocationsAddedToAnArrayForCore As Integer
        Dim nNumberOfColumns As Integer
        Dim dblXBegin As Double
        Dim dblXStepSize As Double
        Dim nRowIndex As Integer
        Dim nNumberOfRows As Integer
        Dim dblYBegin As Double
        Dim dblYStepSize As Double
        Dim frmProgress1 As frmProgress
        Dim nNumberOfLayers As Integer
        Dim nLayerIndex As Integer
        Dim adCenterOfLayers() As Double

        sOriginalErrorLocation = aclsErrorReport.ErrorLocation
        ' The procedure name is appended to the caller's error path and restored just before the
        ' normal exit.
        aclsErrorReport.ErrorLocation = sOriginalErrorLocation & "\" & sPROCEDURE_NAME

        frmProgress1 = New frmProgress

        nNumberOfColumns = aclsGeospatialParameters.GridDefinition.NumberOfX
        nNumberOfRows = aclsGeospatialParameters.GridDefinition.NumberOfY
        dblXBegin = aclsGeospatialParameters.GridDefinition.Xbegin
        dblYBegin = aclsGeospatialParameters.GridDefinition.Ybegin
        dblXStepSize = aclsGeospatialParameters.GridDefinition.XSize
        dblYStepSize = aclsGeospatialParameters.GridDefinition.YSize

        nNumberOfLayers = aclsGeospatialParameters.Layers.Count
        Dim Stat As FSERAv5.Statistics
        Stat = New FSERAv5.StatisticsClass
        ' Index 0 is unused. Layers are keyed by the text of their 1-based position.
        ReDim adCenterOfLayers(nNumberOfLayers)

        For nLayerIndex = 1 To nNumberOfLayers
            adCenterOfLayers(nLayerIndex) = aclsGeospatialParameters.Layers(CStr(nLayerIndex)).VerticalInterpolationPoint
        Next nLayerIndex


        ' The output arrays start empty so appended points line up with nCoreCount from index 1.
        Erase adNewSampleX
        Erase adNewSampleY
        Erase adNewSampleZ

        nRowIndex = 13

        With frmProgress1
            .Text = "Adaptive Fill Design"
            .ShowTheForm(False, _
                        "", _
                        0, 1, _
                        "Preparing to calculate sample locations...", 0, _
                        alNumberofNewSamples, _
                        "Please wait ...", _
                        0, _
                        aclsGeospatialParameters.Layers.Count, _
                        "Adaptive fill")
        End With

        'Create Include Array
        ConfigureSpatialInclusions(nRowIndex, adX, adY, adZ, acolLayers, aclsGeospatialParameters.GridDefinition, bAreaIsIncluded, abIncludePoint, aclsErrorReport, aclsMediaData, 5)

        If aclsErrorReport.ErrorID > 0 Then
            If Not frmProgress1 Is Nothing Then frmProgress1.UnloadTheForm()
            Exit Sub
        End If

        IdentifyQualifyingSampleNodes(aclsGeospatialParameters, bAreaIsIncluded, NMaxNodes, bPossibleNewSample, _
                                      abUseMinimumSeparationCriteria, alNumberOfDataPoints, abUseOnlySelectedData, adX, adY, _
                                      adZ, abIncludePoint, True, adMinimumSeparationDistance, aclsErrorReport)

        If aclsErrorReport.ErrorID <> 0 Then
            If Not frmProgress1 Is Nothing Then frmProgress1.UnloadTheForm()
            Exit Sub
        End If

        If NMaxNodes > 0 Then
            ' Lets the progress form process a Cancel click before the search starts.
            System.Windows.Forms.Application.DoEvents()
            If frmProgress1.ProcessWasCanceled = True Then
                frmProgress1.UnloadTheForm()
                ' -1 separates a user cancel from run-time error numbers written by the handler.
                aclsErrorReport.ErrorID = -1
                Exit Sub
            End If

            nCoreCount = 0

            'Get the new potential sample locations one by one.
            For nSampleCounter = 1 To alNumberofNewSamples

                'Identify the qualifying, unselected grid node that is farthest (in 3D space) away from existing samples.
                ' Starts below any real distance so the first included candidate node always
                ' becomes the current best.
                DH2 = -1.0E+20

                'Loop through the list of qualifying grid nodes. For each, identify the DH to the closest neighbor and select
                'The node which is farthest away from its neighbor. In triplicate check to make sure that node is NOT alread
                'used. A look at the possible new sample array should also suffice since we are looping through the data and
                'grid every time, the search would go very very quickly and not require any excessive time
                For iLayerIndex = 1 To aclsGeospatialParameters.Layers.Count

                    frmProgress1.UpdateTheForm( _
                        "", _
                        0, _
                        "Sample " & CStr(nSampleCounter) & " of " & alNumberofNewSamples, _
                        nSampleCounter - 1, _
                        "Searching layer " & iLayerIndex & " of " & aclsGeospatialParameters.Layers.Count, _
                        iLayerIndex, _
                        "Adaptive fill")

                    ' Layers with Interpolate False are skipped whole, so none of their nodes can
                    ' be chosen.
                    If aclsGeospatialParameters.Layers(CStr(iLayerIndex)).Interpolate = True Then

                        dVerticalInterpolationPoint = aclsGeospatialParameters.Layers(CStr(iLayerIndex)).VerticalInterpolationPoint

                        For iY = 1 To nNumberOfRows
                            System.Windows.Forms.Application.DoEvents()
                            If frmProgress1.ProcessWasCanceled = True Then
                                frmProgress1.UnloadTheForm()
                                aclsErrorReport.ErrorID = -1
                                Exit Sub
                            End If

                            For iX = 1 To nNumberOfColumns

                                ' Flat node index over every layer, counting layer, then row,
                                ' then column. For example, with 10 columns and 5 rows, layer
                                ' 2, row 3, column 4 gives 1*50 + 2*10 + 4 = 74. It indexes
                                ' bPossibleNewSample and bAreaIsIncluded alike.
                                nQ = (iLayerIndex - 1) * nNumberOfColumns * nNumberOfRows + (iY - 1) * nNumberOfColumns + iX

                                If bPossibleNewSample(nQ) Then
                                    If bAreaIsIncluded(nQ) Then
                                        'adXx stores the all of the locations of the grid nodes so effectively here
                                        'we are building an array of points where at each point, qs is the qualifying distance
                                        'to the nearest data point.  At the end, we are left with the grid node which is closest (qualifier
                                        'distance is greater) to all data points and a qualifier distance.  All we are left with is
                                        'the nodes x,y,z and qualifier distance ... after comparing it with qualified new sample locations
                                        'we have a new sample location.


                                        adXx = dblXBegin + (iX - 1) * dblXStepSize + dblXStepSize / 2.0#
                                        ' This is the node-centre Y coordinate, compared against
                                        ' adY below. For example, Ybegin 100, YSize 10 and iY 3
                                        ' give 100 + 20 + 5 = 125.
                                        adYy = dblYBegin + (iY - 1) * dblYStepSize + dblYStepSize / 2.0#

                                        ' With no usable data points and no new samples yet, dh
                                        ' stays at 10^20 for every node, so all candidates tie.
                                        dh = 10 ^ 20

                                        For i = 1 To alNumberOfDataPoints

                                            'Trust the order of the data inputs = or error is thrown already
                                            'Only do this if using only use selected data is on
                                            bOKToAddPoint = True
                                            ' When only selected data is used, abIncludePoint must
                                            ' cover indexes 1..alNumberOfDataPoints in the same
                                            ' order as adX, adY and adZ.
                                            If abUseOnlySelectedData Then
                                                bOKToAddPoint = abIncludePoint(i)
                                            End If

                                            If bOKToAddPoint Then
                                                ' 3D Euclidean distance, using the layer's vertical
                                                ' interpolation point as the node's elevation.
                                                If ((adXx - adX(i)) ^ 2 + (adYy - adY(i)) ^ 2 + (dVerticalInterpolationPoint - adZ(i)) ^ 2) ^ 0.5 < dh Then
                                                    dh = ((adXx - adX(i)) ^ 2 + (adYy - adY(i)) ^ 2 + (dVerticalInterpolationPoint - adZ(i)) ^ 2) ^ 0.5
                                                End If
                                            End If
                                        Next i

                                        ' Points already placed in this run count as neighbours
                                        ' too, so each pick moves away from earlier picks. A core
                                        ' adds several points here, not one.
                                        For i = 1 To nCoreCount
                                            If ((adXx - adNewSampleX(i)) ^ 2 + (adYy - adNewSampleY(i)) ^ 2 + (dVerticalInterpolationPoint - adNewSampleZ(i)) ^ 2) ^ 0.5 < dh Then
                                                dh = ((adXx - adNewSampleX(i)) ^ 2 + (adYy - adNewSampleY(i)) ^ 2 + (dVerticalInterpolationPoint - adNewSampleZ(i)) ^ 2) ^ 0.5
                                            End If
                                        Next i

                                        ' A strictly larger nearest-neighbour distance restarts
                                        ' the candidate list. Equal distances are compared as
                                        ' exact doubles, so near-equal values are not treated as
                                        ' ties.
                                        If (DH2 < dh) Then
                                            DH2 = dh
                                            NNodes = 1 : ReDim anNodes(NNodes)
                                            anNodes(1) = nQ
                                        ElseIf DH2 = dh Then
                                            NNodes = NNodes + 1
                                            ReDim Preserve anNodes(NNodes)
                                            anNodes(NNodes) = nQ

                                        End If

                                    End If

                                End If

                            Next iX

                        Next iY

                    End If

                Next iLayerIndex

                System.Windows.Forms.Application.DoEvents()
                If frmProgress1.ProcessWasCanceled = True Then
                    frmProgress1.UnloadTheForm()
                    aclsErrorReport.ErrorID = -1
                    Exit Sub
                End If


                'NNodes should equal one except in the case of a tie.  If there is a tie then found a winner else take the
                'best
                'In all other cases the time to include this is fully justified
                If NNodes > 1 And (aclsSampleDesignParameters.TieBreaker <> 4) Then
                    Stat.SampleDesignFindAWinner3D(aclsSampleDesignParameters.TieBreaker, anNodes, bAreaIsIncluded, _
                                                aclsGeospatialParameters.GridDefinition.NumberOfX, _
                                                aclsGeospatialParameters.GridDefinition.NumberOfY, _
                                                adCenterOfLayers, _
                        aclsGeospatialParameters.GridDefinition.XSize, _
                        aclsGeospatialParameters.GridDefinition.YSize, _
                        aclsGeospatialParameters.GridDefinition.Xbegin, _
                        aclsGeospatialParameters.GridDefinition.Ybegin, _
                        anA, anB, anC, _
                        aclsSampleDesignParameters.TieBreakerSeed + nSampleCounter, _
                        nSelectedNode)
                Else
                    nSelectedNode = anNodes(1)
                End If

                'To get to a specific element in a 3D array, the analyst must know how many rows there are.
                'If an element is added we must update all of the other elements
                'Up to this point we have been using Q which is a collapsed 3D array.
                'The sample point coordinates now represent the column, row and layer of the node of interest.
                'Note that we are breaking out the horizontal aspect of the sample location first whether it is a core
                'one grid point or ten.  We will deal with the third (vertical dimension) later.
                CalculateRowColumnAndLayerGivenArrayIndex(nSelectedNode, nNumberOfColumns, nNumberOfRows, nXCoordOfSamplePoint, nYCoordOfSamplePoint, nLayerCoordOfSamplePoint)

                System.Windows.Forms.Application.DoEvents()
                If frmProgress1.ProcessWasCanceled = True Then
                    frmProgress1.UnloadTheForm()
                    aclsErrorReport.ErrorID = -1
                    Exit Sub
                End If

                If abCoreSample = True Then
                    frmProgress1.UpdateTheForm( _
                        "", _
                        0, _
                        "Sample " & CStr(nSampleCounter) & " of " & alNumberofNewSamples, _
                        nSampleCounter - 1, _
                        "Sample found, developing core ... ", _
                        0, _
                        "Adaptive fill")

                    'Using the horizontal coordinates of the node of interest (already determined),
                    'determine the vertical coordinates of the core (the set of sample points forming 
                    'the core
                    dblXCoordOfSamplePoint = dblXBegin + (nXCoordOfSamplePoint - 1) * dblXStepSize + dblXStepSize / 2.0#
                    dblYCoordOfSamplePoint = dblYBegin + (nYCoordOfSamplePoint - 1) * dblYStepSize + dblYStepSize / 2.0#
                    CalculateVerticalCoreLocationsGivenHorizontalCoordinatesForASingleCore(dblXCoordOfSamplePoint, dblYCoordOfSamplePoint, acolLayers, ANew, aAnew1, aAnew2, nNumberofSampleLocationsAddedToAnArrayForCore)
                    'Both the new core as well as the samples have been identified.  We need to increment the number of cores we
                    'found.  We need to add this core to our array of incremental samples.  We also need to remove all possible
                    'sample locations within the exclusion zone from our list of viable sample locations and finally we need to see
                    'if there is still an available sample location so that we know to look for more sampling locations or not ...
                    nCoreCount = nCoreCount + nNumberofSampleLocationsAddedToAnArrayForCore
                Else
                    'Using the horizontal coordinates of the node of interest (already determined),
                    'determine the vertical coordinate for the single sample point
                    dblXCoordOfSamplePoint = dblXBegin + (nXCoordOfSamplePoint - 1) * dblXStepSize + dblXStepSize / 2.0#
                    dblYCoordOfSamplePoint = dblYBegin + (nYCoordOfSamplePoint - 1) * dblYStepSize + dblYStepSize / 2.0#
                    ' A single point sits at the chosen layer's vertical interpolation point.
                    dblZCoordOfSamplePoint = aclsGeospatialParameters.Layers(CStr(nLayerCoordOfSamplePoint)).VerticalInterpolationPoint
                    'Add the single sample point to the array that forms the "core". The core will contain the number of
                    'sample locations associated with this node
                    ConvertSinglePointSampleLocationToAnArray(dblXCoordOfSamplePoint, dblYCoordOfSamplePoint, dblZCoordOfSamplePoint, ANew, aAnew1, aAnew2)
                    'Increment the number of cores (samples points) identified as possible new sample locations.
                    nCoreCount = nCoreCount + 1
                End If

                frmProgress1.UpdateTheForm( _
                    "", _
                    0, _
                    "Sample " & CStr(nSampleCounter) & " of " & alNumberofNewSamples, _
                    nSampleCounter - 1, _
                    "Updating list of new samples ... ", _
                    0, _
                    "Adaptive fill")


                'Add the new samples locations to the list of new sample points
                'Easier to just add it now than to wait and look at how many samples have been added then calculate the difference
                'calculate the difference then copy the difference
                AddNewCoreToNewSampleLocations(ANew, aAnew1, aAnew2, adNewSampleX, adNewSampleY, adNewSampleZ)

                'keep track of the number of samples calculated
                alNumberOfNewSamplesCalculated = alNumberOfNewSamplesCalculated + 1

                System.Windows.Forms.Application.DoEvents()
                If frmProgress1.ProcessWasCanceled = True Then
                    frmProgress1.UnloadTheForm()
                    aclsErrorReport.ErrorID = -1
                    Exit Sub
                End If

                'Identify the newly disqualified grid points.  If abUseMinimumSeperationCriteria = TRUE then we are
                'disqualifying all grid nodes within a specified radius of the new core location just developed.  If False
                'then we are just disqualifying the nearest grid node to the new core. NMaxNodes -- the count of
                'grid nodes that still qualify -- is updated in this process so we don't need to worry about that.
                'bPossibleNewSample -- an array of boolean values -- is updated for each disqualified grid node.
                Call IdentifyNewlyDisqualifiedNodes(aclsGeospatialParameters, _
                                              bPossibleNewSample, _
                                              ANew, aAnew1, aAnew2, abUseMinimumSeparationCriteria, _
                                              adMinimumSeparationDistance, NMaxNodes, aclsErrorReport)

                If aclsErrorReport.ErrorID <> 0 Then
                    If Not frmProgress1 Is Nothing Then frmProgress1.UnloadTheForm()
                    Exit Sub
                End If

                ' Stops early only when nodes run out before the requested count is reached.
                ' Running out on the last sample needs no message.
                If NMaxNodes = 0 And nSampleCounter <> alNumberofNewSamples Then
                    MsgBox("Given the conditions of the new sampling scheme, there are no more qualifying grid points available to use as new sample locations. There have been " & alNumberOfNewSamplesCalculated & " sample location(s) identified.")
                    If Not frmProgress1 Is Nothing Then frmProgress1.UnloadTheForm()
                    Exit Sub
                End If

            Next nSampleCounter

        Else 'Nmax must be 0

            ' No node qualified at all, so nothing is placed and the output arrays stay empty.
            MsgBox("Given the conditions of the new sampling scheme, there are no more qualifying grid points available to use as new sample locations. There have been " & alNumberOfNewSamplesCalculated & " sample location(s) identified.")
            If Not frmProgress1 Is Nothing Then frmProgress1.UnloadTheForm()
            Exit Sub

        End If

        frmProgress1.UnloadTheForm()
        frmProgress1 = Nothing

        aclsErrorReport.ErrorLocation = sOriginalErrorLocation

        pconstants = Nothing

        Exit Sub

' Records the run-time error for the caller. ErrorLocation keeps the extended path.
ErrorHandler:
        If Not (frmProgress1 Is Nothing) Then frmProgress1.UnloadTheForm()
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number

    End Sub

    ''' <summary>
    ''' Keeps contaminants of the current media that are both included and registered, then filters
    ''' them by toxicity flags. alRadId 1 keeps only those with abRadio set. alRadId 2 keeps those
    ''' without abRadio that have abInhalation set when alCarcId is 2, or abCarc set when alCarcId
    ''' is 1. alRadId 3 keeps those with abCarc set, whatever abRadio is. Any other alRadId keeps
    ''' nothing.
    ''' </summary>
    Public Sub BuildThePooledDataChemicalIDArrayForRisk(ByRef adaoSADAFile As DAO.Database, _
                                                ByRef alRadId As Integer, _
                                                ByRef alCarcId As Integer, _
                                                ByRef alNumberOfMediaContaminants As Integer, _
                                                ByRef alMediaTypeContaminantArray As Integer(,), _
                                                ByRef aclsMediaData As clsMediaData, _
                                                ByRef abContaminantIsIncluded() As Boolean, _
                                                ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
                                                ByRef alAnalysisIndexes() As Integer, _
                                                ByRef alNumberUsedInEstimation As Integer, _
                                               ByRef alChemicalIDsToUse() As Integer)

        'Called by clsExposureUnit.Calculate Average
        'Identifies the chemicals that will be used in the analysis and returns an array of the chemical ids
        '(Parameter number)
        Const sPROCEDURE_NAME As String = "BuildThePooledDataChemicalIDArrayForRisk"

        Dim iContaminantIndex As Integer
        Dim iMediaContaminantID As Integer
        Dim aiRegisteredIndexes() As Integer
        Dim iRegisteredCounter As Integer
        Dim abRadio() As Boolean
        Dim abCarc() As Boolean
        Dim abInhalation() As Boolean
        Dim abOralInhalation() As Boolean
        Dim abTotalExposure() As Boolean
        Dim alTempContaminantIDarray() As Integer
        Dim iCounter As Integer
        Dim bOK As Boolean
        Dim pconstants As New clsSADAConstants

        ' alChemicalIDsToUse is not cleared here, so callers should read only the first
        ' alNumberUsedInEstimation entries.
        alNumberUsedInEstimation = 0

        For iContaminantIndex = 1 To alNumberOfMediaContaminants

            ' Contaminant IDs index the Boolean and analysis-index arrays directly, so those
            ' arrays must be sized to the largest ID for the media.
            iMediaContaminantID = alMediaTypeContaminantArray(aclsMediaData.MediaId, iContaminantIndex)

            If abContaminantIsIncluded(iMediaContaminantID) = True Then

                If abContaminantIsRegisteredForCurrentAnalysis(iMediaContaminantID) = True Then

                    iRegisteredCounter = iRegisteredCounter + 1
                    ReDim Preserve aiRegisteredIndexes(iRegisteredCounter)
                    ReDim Preserve alTempContaminantIDarray(iRegisteredCounter)

                    ' aiRegisteredIndexes and alTempContaminantIDarray run in parallel from index
                    ' 1. The flag arrays returned below are read with the same counter, so their
                    ' order must match.
                    aiRegisteredIndexes(iRegisteredCounter) = alAnalysisIndexes(iMediaContaminantID)
                    alTempContaminantIDarray(iRegisteredCounter) = iMediaContaminantID

                End If

            End If

        Next iContaminantIndex

        'Map toxicity type to actual analysis index value in the SADA file
        Call RetrieveHumanHealthToxicologicalCharacteristicsFromRecordSet(aiRegisteredIndexes, _
                                                                          adaoSADAFile, _
                                                                          abRadio, _
                                                                          abCarc, _
                                                                          abInhalation, _
                                                                          abOralInhalation, _
                                                                          abTotalExposure)

        ' iRegisteredCounter is 0 when nothing qualified, so this loop does not run and the count
        ' stays 0.
        For iCounter = 1 To iRegisteredCounter

            bOK = False

            'Does not include chemicals that are not applicable
            'to the exposures of interest.
            If alRadId = 1 And abRadio(iCounter) = True Then
                bOK = True
            End If

            If alRadId = 2 And abRadio(iCounter) = False Then

                If abInhalation(iCounter) = True And alCarcId = 2 Then
                    bOK = True
                End If

                If abCarc(iCounter) = True And alCarcId = 1 Then
                    bOK = True
                End If

            End If

            If alRadId = 3 And abCarc(iCounter) = True Then
                bOK = True
            End If

            If bOK = True Then
                'System identified that the chemical is applicable
                'Add it to the incremental total number used in the estimate
                alNumberUsedInEstimation = alNumberUsedInEstimation + 1
                'account for it in the array dimension
                ReDim Preserve alChemicalIDsToUse(alNumberUsedInEstimation)
                alChemicalIDsToUse(alNumberUsedInEstimation) = alTempContaminantIDarray(iCounter)
            End If

        Next iCounter


        pconstants = Nothing

    End Sub

    ''' <summary>
    ''' Same inclusion and registration filter as the risk version, without the toxicity filter.
    ''' </summary>
    Public Sub BuildThePooledDataChemicalIDArrayForCurrentAnalysis(ByRef adaoSADAFile As DAO.Database, _
                                                ByRef alNumberOfMediaContaminants As Integer, _
                                                ByRef alMediaTypeContaminantArray As Integer(,), _
                                                ByRef aclsMediaData As clsMediaData, _
                                                ByRef abContaminantIsIncluded() As Boolean, _
                                                ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
                                                ByRef alAnalysisIndexes() As Integer, _
                                                ByRef alNumberUsedInEstimation As Integer, _
                                               ByRef alChemicalIDsToUse() As Integer)

        'Called by clsExposureUnit.Calculate Average
        'Identifies the chemicals that will be used in the analysis and returns an array of the chemical ids
        '(Parameter number)

        Dim iContaminantIndex As Integer
        Dim iMediaContaminantID As Integer

        alNumberUsedInEstimation = 0
        ' Cleared first, so an empty result leaves no array and a count of 0.
        Erase alChemicalIDsToUse

        For iContaminantIndex = 1 To alNumberOfMediaContaminants

            iMediaContaminantID = alMediaTypeContaminantArray(aclsMediaData.MediaId, iContaminantIndex)

            If abContaminantIsIncluded(iMediaContaminantID) = True Then

                If abContaminantIsRegisteredForCurrentAnalysis(iMediaContaminantID) = True Then


                    'System identified that the chemical is applicable
                    'Add it to the incremental total number used in the estimate
                    alNumberUsedInEstimation = alNumberUsedInEstimation + 1
                    'account for it in the array dimension
                    ReDim Preserve alChemicalIDsToUse(alNumberUsedInEstimation)
                    alChemicalIDsToUse(alNumberUsedInEstimation) = iMediaContaminantID

                End If

            End If

        Next iContaminantIndex

    End Sub

    ''' <summary>
    ''' Sizes the grid so its cells cover the data extent from minimum to maximum in X and Y.
    ''' abGoAhead is True only when the calculation finishes without a run-time error.
    ''' </summary>
    Public Sub CalculateGridParameters(ByRef adXMinimum As Double, _
                                           ByRef adXMaximum As Double, _
                                           ByRef adYMinimum As Double, _
                                           ByRef adYMaximum As Double, _
                                           ByRef aclsGeospatialParameters As clsGeospatialParameters, _
                                           ByRef abGoAhead As Boolean)

        Dim dXBegin As Double
        Dim dYBegin As Double
        Dim iNumberOfX As Double
        Dim iNumberOfY As Double
        Dim sngGrid As Double
        Dim dXGridEnd As Double
        Dim dYGridEnd As Double
        Dim dX As Double
        Dim dY As Double

        Err.Clear()
        abGoAhead = False

        On Error GoTo ErrorHandler

        dX = aclsGeospatialParameters.GridDefinition.XSize
        dY = aclsGeospatialParameters.GridDefinition.YSize

        If dX > 0 And dY > 0 Then

            ' Fractional part of the extent divided by the cell size. For example, an extent from
            ' 0 to 95 with XSize 10 gives 9.5 - 9 = 0.5.
            sngGrid = (adXMaximum - adXMinimum) / dX - Int((adXMaximum - adXMinimum) / dX)
            ' A cell size tiny compared with the extent can overflow CInt, which sends control to
            ' the handler.
            iNumberOfX = CInt(Int((adXMaximum - adXMinimum) / dX))

            If sngGrid > 0 Then
                iNumberOfX = iNumberOfX + 1
                ' A partial cell adds one cell and shifts the start back half a cell. In the
                ' example that gives 10 cells starting at -5 and ending at 95.
                dXBegin = adXMinimum - dX / 2
            Else
                ' An exact fit starts at the minimum. For example, 0 to 100 with size 10 gives 10
                ' cells ending at 100.
                dXBegin = adXMinimum
            End If

            dXGridEnd = dXBegin + iNumberOfX * dX

            ' Adds one more cell when the half-cell shift still ends short of the maximum. For
            ' example, 0 to 99 with size 10 gives 10 cells from -5 ending at 95, which is below
            ' 99, so the grid grows to 11 cells ending at 105.
            If dXGridEnd < adXMaximum Then
                iNumberOfX = iNumberOfX + 1
            End If

            dXGridEnd = dXBegin + iNumberOfX * dX


            sngGrid = (adYMaximum - adYMinimum) / dY - Int((adYMaximum - adYMinimum) / dY)

            iNumberOfY = CInt(Int((adYMaximum - adYMinimum) / dY))

            If sngGrid > 0 Then
                iNumberOfY = iNumberOfY + 1
                dYBegin = adYMinimum - dY / 2
            Else
                dYBegin = adYMinimum
            End If

            dYGridEnd = dYBegin + iNumberOfY * dY

            If dYGridEnd < adYMaximum Then
                iNumberOfY = iNumberOfY + 1

            End If

            dYGridEnd = dYBegin + iNumberOfY * dY

        End If

        aclsGeospatialParameters.GridDefinition.Xbegin = dXBegin
        aclsGeospatialParameters.GridDefinition.Ybegin = dYBegin
        aclsGeospatialParameters.GridDefinition.NumberOfX = iNumberOfX
        aclsGeospatialParameters.GridDefinition.NumberOfY = iNumberOfY
        abGoAhead = True

        Exit Sub

ErrorHandler:

        MsgBox("An error occured while calculating the grid specifications.  This may have occured due to a block size that was too large or too small.  Adjust the block size and try again.")
        abGoAhead = False

        ' Zero counts mark a failed grid for later readers, alongside abGoAhead False.
        aclsGeospatialParameters.GridDefinition.NumberOfX = 0
        aclsGeospatialParameters.GridDefinition.NumberOfY = 0


    End Sub

End Module
