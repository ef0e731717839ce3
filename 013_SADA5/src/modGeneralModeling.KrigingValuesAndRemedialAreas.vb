' Runs the grid estimation steps of the modeling workflow and turns their results into remedial
' categories. Each kriging routine writes a parameter file, calls a native routine in GIS.dll and
' then reads or copies that routine's output file. Estimates for one super block are gathered
' from, or scattered back into, full-grid arrays with the same block index formula, which stacks
' layers, then rows, then columns, all 1-based. Most procedures add their name to
' aclsErrorReport.ErrorLocation on entry and put it back on a normal exit. Failures are recorded
' in ErrorID and ErrorDescription instead of being raised, so callers must check ErrorID after
' each call.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports FSERAv5
Partial Module modGeneralModeling


    ''' <summary>
    ''' The native routines take no arguments. Callers write the parameter file before each call and
    ''' read or copy the output file afterwards.
    ''' </summary>
    Private Declare Sub DoIK Lib "GIS.dll" ()
    Private Declare Sub DoKrig Lib "GIS.dll" ()
    Private Declare Sub DoPostIK Lib "GIS.dll" ()
    Public Sub CalculateLISAProductValues(ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef adData() As Double, ByRef alNumX As Integer, ByRef alNumY As Integer, ByRef adXBegin As Double, ByRef adYBegin As Double, ByRef adXSize As Double, ByRef adYSize As Double, ByRef alLISAModelChoice As Integer, ByRef adLISASearchRadius As Double, ByRef acolLayer As colLayer, ByRef alYSuperBlockID As Integer, ByRef alXSuperBlockID As Integer, ByRef alNumberOfBlocksInASuperBlockInOneDirection As Integer, ByRef alTotalNumberOfXBlocks As Integer, ByRef alTotalNumberOfYBlocks As Integer, ByRef abFullSetOfIncludeBlocks() As Boolean, ByRef adFullSetOfEstimatedValues() As Double, ByRef adFullSetOfProductValues() As Double, ByRef aclsErrorReport As clsErrorReport, ByRef abOk As Boolean)
        '
        ' Procedure takes data X,Y,Z,Data (array of Estimates) and calculates the LISA Product Value
        '
        Dim aclsSADAConstants As New clsSADAConstants
        Dim liSuperBlockI As Integer
        Dim liSuperBlockJ As Integer
        Dim i As Integer
        Dim j As Integer
        Dim n As Integer
        Dim liCurrentLayerBlock As Integer
        Dim liCounter As Integer
        Dim ladIncludeBlock2() As Boolean
        Dim ladBlock2() As Double
        Dim larResult() As Double
        Dim larRawEstimatedValues() As Double
        Dim lsPreviousErrorLocation As String
        Dim lclsLISAProduct As New FSERAv5.Statistics
        On Error GoTo ErrorHandler
        lsPreviousErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsPreviousErrorLocation & "\CalculateLISAProductValues"
        ' A super block ID of 0 is treated as 1, so the super block offset terms in the index
        ' formula become zero and the grid starts at its first block.
        If alYSuperBlockID = 0 Then
            liSuperBlockJ = 1
        Else
            liSuperBlockJ = alYSuperBlockID
        End If
        If alXSuperBlockID = 0 Then
            liSuperBlockI = 1
        Else
            liSuperBlockI = alXSuperBlockID
        End If
        ' Index 1 holds the single z level passed to the 3D LISA routine: the vertical
        ' interpolation point of the layer being interpolated.
        ReDim ladBlock2(1)
        ladBlock2(1) = acolLayer.LayerBeingInterpolated.VerticalInterpolationPoint
        ' The local arrays get n+1 elements because filling starts at index 1; element 0 stays
        ' unused.
        n = alNumX * alNumY
        ReDim larResult(n)
        ReDim ladIncludeBlock2(n)
        ReDim larRawEstimatedValues(n)
        liCounter = 0
        For j = 1 To alNumY
        For i = 1 To alNumX
            ' Worked example with 10 x 8 blocks per layer, layer ID 2, super blocks of 5, super
            ' block J=2, I=2, row j=1 and column i=3: 1*80 + 1*(5*10) + 0*10 + 1*5 + 3 = 138.
            liCurrentLayerBlock = (acolLayer.LayerBeingInterpolatedID - 1) * alTotalNumberOfXBlocks * alTotalNumberOfYBlocks + (liSuperBlockJ - 1) * (alNumberOfBlocksInASuperBlockInOneDirection * alTotalNumberOfXBlocks) + (j - 1) * alTotalNumberOfXBlocks + (liSuperBlockI - 1) * alNumberOfBlocksInASuperBlockInOneDirection + i
            ' The local counter runs row by row, with x fastest, and the write-back loop below
            ' must use the same order so that larResult(k) returns to the block it came from.
            liCounter = liCounter + 1
            ladIncludeBlock2(liCounter) = abFullSetOfIncludeBlocks(liCurrentLayerBlock)
            larRawEstimatedValues(liCounter) = adFullSetOfEstimatedValues(liCurrentLayerBlock)
        Next i
        Next j
        ' abOk is set only by the Statistics routine that runs.
        Select Case alLISAModelChoice
        Case clsGeospatialConstants.UseMoransIProduct
            lclsLISAProduct.ReturnLISAMoransIProduct3D(adX, adY, adZ, adData, alNumX, alNumY, larRawEstimatedValues, ladBlock2, adXSize, adYSize, adXBegin, adYBegin, ladIncludeBlock2, adLISASearchRadius, larResult, abOk)
        Case clsGeospatialConstants.UseGearysCProduct
            lclsLISAProduct.ReturnLISAGearysCProduct3D(adX, adY, adZ, adData, alNumX, alNumY, larRawEstimatedValues, ladBlock2, adXSize, adYSize, adXBegin, adYBegin, ladIncludeBlock2, adLISASearchRadius, larResult, abOk)
        End Select 'alLISAModelChoice
        liCounter = 0
        For j = 1 To alNumY
        For i = 1 To alNumX
            liCurrentLayerBlock = (acolLayer.LayerBeingInterpolatedID - 1) * alTotalNumberOfXBlocks * alTotalNumberOfYBlocks + (liSuperBlockJ - 1) * (alNumberOfBlocksInASuperBlockInOneDirection * alTotalNumberOfXBlocks) + (j - 1) * alTotalNumberOfXBlocks + (liSuperBlockI - 1) * alNumberOfBlocksInASuperBlockInOneDirection + i
            liCounter = liCounter + 1
            adFullSetOfProductValues(liCurrentLayerBlock) = larResult(liCounter)
        Next i
        Next j
        ' ErrorLocation is restored only on this success path. After an error it keeps this
        ' procedure's name appended, so the report shows where the error happened.
        lclsLISAProduct = Nothing
        aclsErrorReport.ErrorLocation = lsPreviousErrorLocation
        aclsSADAConstants = Nothing
        Exit Sub
' The handler records the error but does not change abOk.
ErrorHandler:
        aclsSADAConstants = Nothing
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
    End Sub


    ''' <summary>
    ''' Writes the ordinary kriging parameters and runs DoKrig. It then reads kt3d.out from the SADA
    ''' directory, one five-number record per block: block number, x, y, estimate and variance. Each
    ''' estimate and variance is stored at its full-grid index for the current super block.
    ''' Missing-value markers are converted, and values are back-transformed when the data are
    ''' log-normally distributed.
    ''' </summary>
    Public Sub CalculateOrdinaryKrigingValues(ByRef abThreeDimensional As Boolean, ByRef alNumX As Integer, ByRef alNumY As Integer, ByRef adXBegin As Double, ByRef adYBegin As Double, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsOrdinaryVariographyCutoff As clsVariographyCutoff, ByRef alYSuperBlockID As Integer, ByRef alXSuperBlockID As Integer, ByRef alNumberOfBlocksInASuperBlockInOneDirection As Integer, ByRef alNumberOfPartialXBlocks As Integer, ByRef alTotalNumberOfXBlocks As Integer, ByRef alTotalNumberOfYBlocks As Integer, ByRef abLogNormallyDistributed As Boolean, ByRef adMeanValue As Double, ByRef adOrdinaryKrigingResults() As Double, ByRef adOrdinaryKrigingVariances() As Double, ByRef aclsErrorReport As clsErrorReport)
        '
        ' Procedure performs the actual ordinary kriging calculations
        '
        Dim ladTemporaryValue1 As Double
        Dim ladTemporaryValue2 As Double
        Dim lidY As Integer
        Dim lidX As Integer
        Dim ladNumber As Double
        Dim ladX As Double
        Dim ladY As Double
        Dim liSuperBlockI As Integer
        Dim liSuperBlockJ As Integer
        Dim liCurrentLayerBlock As Integer
        On Error GoTo ErrorHandler
        Dim lsPreviousErrorLocation As String
        lsPreviousErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsPreviousErrorLocation & "\CalculateOrdinaryKrigingValues"

        ' The writer reports failure through ErrorID, which is checked before the native routine
        ' runs. That early exit leaves ErrorLocation with this procedure's name appended.
        Call WriteOrdinaryKrigingParametersToFile(abThreeDimensional, aclsGeospatialParameters, aclsOrdinaryVariographyCutoff, alNumX, alNumY, adXBegin, adYBegin, adMeanValue, aclsErrorReport)
        '
        If aclsErrorReport.ErrorID <> 0 Then
            Exit Sub
        End If
        '
        If alYSuperBlockID = 0 Then
            liSuperBlockJ = 1
        Else
            liSuperBlockJ = alYSuperBlockID
        End If
        If alXSuperBlockID = 0 Then
            liSuperBlockI = 1
        Else
            liSuperBlockI = alXSuperBlockID
        End If

        DoKrig()

        ' File number 1 is fixed here, and the handler below closes the same number if reading
        ' fails part way.
        FileOpen(1, SADADirectoryLocation() & "\kt3d.out", OpenMode.Input)

        ' The loop order, rows outer and x fastest, must match the record order in kt3d.out,
        ' because records are read strictly in sequence.
        For lidY = 1 To alNumY
            For lidX = 1 To alNumX
                liCurrentLayerBlock = (aclsGeospatialParameters.Layers.LayerBeingInterpolatedID - 1) * alTotalNumberOfXBlocks * alTotalNumberOfYBlocks + (liSuperBlockJ - 1) * (alNumberOfBlocksInASuperBlockInOneDirection * alTotalNumberOfXBlocks) + (lidY - 1) * alTotalNumberOfXBlocks + (liSuperBlockI - 1) * alNumberOfBlocksInASuperBlockInOneDirection + lidX
                '
                Input(1, ladNumber) 'block number
                Input(1, ladX)
                Input(1, ladY)
                Input(1, adOrdinaryKrigingResults(liCurrentLayerBlock))
                Input(1, adOrdinaryKrigingVariances(liCurrentLayerBlock))
                ' The output marks a block with no estimate as -999. Here that marker is replaced
                ' with -1.0E+20, the missing value the rest of the code tests for.
                If adOrdinaryKrigingResults(liCurrentLayerBlock) = -999 Then   'estimate value
                    adOrdinaryKrigingResults(liCurrentLayerBlock) = -1.0E+20
                End If
                If adOrdinaryKrigingVariances(liCurrentLayerBlock) = -999 Then 'estimate variance
                    adOrdinaryKrigingVariances(liCurrentLayerBlock) = -1.0E+20
                End If
                ' For log-normal data the values are back-transformed. A positive variance goes
                ' through NormalDistributionToLogDistributionTransformation. A zero variance gives
                ' exp(estimate) with variance 0, so an estimate of 1 becomes about 2.718. A
                ' negative variance, including the -1.0E+20 marker, leaves both values unchanged.
                If abLogNormallyDistributed Then
                    If adOrdinaryKrigingResults(liCurrentLayerBlock) <> -1.0E+20 Then
                        If adOrdinaryKrigingVariances(liCurrentLayerBlock) >= 0 And adOrdinaryKrigingResults(liCurrentLayerBlock) <> -1.0E+20 Then
                            If adOrdinaryKrigingVariances(liCurrentLayerBlock) > 0 Then
                                Call NormalDistributionToLogDistributionTransformation(ladTemporaryValue1, ladTemporaryValue2, adOrdinaryKrigingResults(liCurrentLayerBlock), adOrdinaryKrigingVariances(liCurrentLayerBlock))
                            Else
                                ladTemporaryValue1 = Math.Exp(adOrdinaryKrigingResults(liCurrentLayerBlock))
                                ladTemporaryValue2 = 0
                            End If
                            adOrdinaryKrigingResults(liCurrentLayerBlock) = ladTemporaryValue1
                            adOrdinaryKrigingVariances(liCurrentLayerBlock) = ladTemporaryValue2
                        End If
                    End If
                End If
            Next lidX
        Next lidY
        ' The input file is closed before ErrorLocation is restored; the error path closes it too.
        FileClose(1)
        aclsErrorReport.ErrorLocation = lsPreviousErrorLocation
        Exit Sub
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        FileClose(1)
    End Sub


    ''' <summary>
    ''' Writes the indicator kriging parameter file, runs DoIK and copies ik3d.out from the current
    ''' directory to asOutputFile. It does not parse the results; later steps such as postik read
    ''' the copied file.
    ''' </summary>
    Public Sub CalculateIndicatorKrigingValues(ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsVariographySet As clsVariographySet, ByRef abThreeDimensional As Boolean, ByRef adCDF() As Double, ByRef alNumX As Integer, ByRef alNumY As Integer, ByRef adXBegin As Double, ByRef adYBegin As Double, ByRef alYSuperBlockID As Integer, ByRef alXSuperBlockID As Integer, ByRef alNumberOfBlocksInASuperBlockInOneDirection As Integer, ByRef alNumberOfPartialXBlocks As Integer, ByRef alTotalNumberOfXBlocks As Integer, ByRef alTotalNumberOfYBlocks As Integer, ByRef asOutputFile As String, ByRef aclsErrorReport As clsErrorReport)
        '
        ' Procedure performs the actual indicator kriging calculations
        '
        Dim liSuperBlockI As Integer
        Dim liSuperBlockJ As Integer
        '
        On Error GoTo ErrorHandler
        Dim lsPreviousErrorLocation As String
        lsPreviousErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsPreviousErrorLocation & "\CalculateIndicatorKrigingValues"

        ' The writer reports failure through ErrorID, checked before DoIK runs.
        Call WriteIndicatorKrigingParametersToFile(abThreeDimensional, aclsGeospatialParameters, aclsVariographySet, adCDF, alNumX, alNumY, adXBegin, adYBegin, asOutputFile, aclsErrorReport)
        '
        If aclsErrorReport.ErrorID <> 0 Then
            Exit Sub
        End If
        '
        If alYSuperBlockID = 0 Then
            liSuperBlockJ = 1
        Else
            liSuperBlockJ = alYSuperBlockID
        End If
        If alXSuperBlockID = 0 Then
            liSuperBlockI = 1
        Else
            liSuperBlockI = alXSuperBlockID
        End If

        DoIK()

        ' The source name has no path, so it resolves against the current working directory.
        FileCopy("ik3d.out", asOutputFile)

        aclsErrorReport.ErrorLocation = lsPreviousErrorLocation

        Exit Sub
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
    End Sub


    ''' <summary>
    ''' Produces one indicator simulation file, TemporarySimulation&lt;n&gt;.out, for the whole
    ''' grid. It writes a random visiting path to patharray.out and fills the simulation file with
    ''' one -999 line per block. The work is then split into groups of at most 2500: each group
    ''' writes its parameters and calls sisimmmodified, while the third progress bar is updated and
    ''' the user may cancel.
    ''' </summary>
    Public Sub CalculateASingleIndicatorKrigingSimulation(ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsVariographySet As clsVariographySet, ByRef abThreeDimensional As Boolean, ByRef adCDF() As Double, ByRef adMinimumConditioningValue As Double, ByRef adMaximumConditioningValue As Double, ByRef alSimulationNumber As Integer, ByRef afrmAdvancedProgress As frmAdvancedProgress, ByRef aclsErrorReport As clsErrorReport)
        '
        ' Procedure calculates a single simulation using indicator kriging
        '
        Dim aclsSADAConstants As New clsSADAConstants
        '
        On Error GoTo ErrorHandler
        '
        Dim lsPreviousErrorLocation As String

        lsPreviousErrorLocation = aclsErrorReport.ErrorLocation

        Dim lsSimulationFile As String = "TemporarySimulation" & CStr(alSimulationNumber) & ".out"
        aclsErrorReport.ErrorLocation = lsPreviousErrorLocation & "\CalculateIndicatorKrigingValues"
        '
        Dim liMaximumNumberOfBlocksToEvaluateAtOnce As Integer = aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.NumberOfLayers
        Dim liMaximumNumberOfSimulationsToCalculateAtOnce As Integer = 2500
        Dim liFullNumberOfSimulations As Integer
        Dim liPartialNumberOfSimulations As Integer
        Dim liLoopCount As Integer
        Dim liArrayNumber As Integer
        Dim liTempTempTempFile As Integer
        Dim liSimulationGroupCount As Integer
        Dim lsProg As String
        Dim lalRandomizedPathArray() As Integer
        '
        ReDim lalRandomizedPathArray(liMaximumNumberOfBlocksToEvaluateAtOnce)
        ' The path array is 1-based, and one entry per block is written to the path file, one per
        ' line.
        Call GenerateRandomPath(liMaximumNumberOfBlocksToEvaluateAtOnce, lalRandomizedPathArray)
        '
        Call GotoApplicationDirectory()
        '
        ' The intermediate file 'patharray.out' must be in the executable directory because the .f90 files specify a specific file name
        ' 
        FileOpen(1, "patharray.out", OpenMode.Output)
        '
        For liLoopCount = 1 To liMaximumNumberOfBlocksToEvaluateAtOnce
            PrintLine(1, lalRandomizedPathArray(liLoopCount))
        Next liLoopCount
        '
        FileClose(1)
        '
        On Error Resume Next 'Certain error are expected here and should not cause the program to stop
        ' Any leftover file from an earlier run is deleted; Resume Next lets this continue when
        ' the file does not exist.
        Call GotoApplicationDirectory()
        Kill(lsSimulationFile)
        On Error GoTo ErrorHandler
        '
        FileOpen(1, lsSimulationFile, OpenMode.Output)
        ' One -999 placeholder line is written per block, so the simulation file has a fixed
        ' length before sisimmmodified runs.
        For liLoopCount = 1 To liMaximumNumberOfBlocksToEvaluateAtOnce
            PrintLine(1, -999)
        Next liLoopCount
        FileClose(1)
        '
        Call CalculateSimulationSuperBlocks(liMaximumNumberOfBlocksToEvaluateAtOnce, liMaximumNumberOfSimulationsToCalculateAtOnce, liFullNumberOfSimulations, liPartialNumberOfSimulations, aclsErrorReport)
        '
        If aclsErrorReport.ErrorID <> 0 Then
            Exit Sub
        End If
        '
        If liPartialNumberOfSimulations > 0 Then
            ' The progress bar counts the partial group as one extra step; for example 2 full
            ' groups and a partial group give a maximum of 3.
            liSimulationGroupCount = liFullNumberOfSimulations + 1
        Else
            liSimulationGroupCount = liFullNumberOfSimulations
        End If

        With afrmAdvancedProgress
            .SetThirdBarInformation(True, "Current Simulation (0% Complete)", 0, liSimulationGroupCount, 0, False, False, False, False)
        End With
        ' DoEvents lets the form handle a Cancel click before UserCanceled is tested.
        System.Windows.Forms.Application.DoEvents()
        '
        If afrmAdvancedProgress.UserCanceled Then
            GoTo ErrorHandlerWithUserCancel
        End If

        ' liArrayNumber is the first entry of the next group, passed to the parameter writer and
        ' advanced by 2500 after each full group: 1, 2501, 5001 and so on. The partial group
        ' starts where the last full group ended.
        liArrayNumber = 1
        For liLoopCount = 1 To liFullNumberOfSimulations

            Call WriteIndicatorSimulationParametersToFile(abThreeDimensional, aclsGeospatialParameters, aclsVariographySet, adCDF, adMinimumConditioningValue, adMaximumConditioningValue, liArrayNumber, liMaximumNumberOfSimulationsToCalculateAtOnce, alSimulationNumber, aclsErrorReport)
            '
            If aclsErrorReport.ErrorID <> 0 Then
                Exit Sub
            End If
            '
            Call sisimmmodified()

            ' The percentage counts full groups only; the loop starts at 1, so the value is never
            ' zero here.
            afrmAdvancedProgress.SetThirdBarInformation(True, "Current Simulation (" & Format((liLoopCount / liFullNumberOfSimulations) * 100, "###") & "% complete.)", 0, liSimulationGroupCount, liLoopCount, False, False, False, False)
            '
            liArrayNumber = liArrayNumber + liMaximumNumberOfSimulationsToCalculateAtOnce
            '
            System.Windows.Forms.Application.DoEvents()
            '
            If afrmAdvancedProgress.UserCanceled Then
                GoTo ErrorHandlerWithUserCancel
            End If
        Next liLoopCount
        '
        If liPartialNumberOfSimulations > 0 Then
            '
            Call WriteIndicatorSimulationParametersToFile(abThreeDimensional, aclsGeospatialParameters, aclsVariographySet, adCDF, adMinimumConditioningValue, adMaximumConditioningValue, liArrayNumber, liPartialNumberOfSimulations, alSimulationNumber, aclsErrorReport)
            '
            If aclsErrorReport.ErrorID <> 0 Then
                Exit Sub
            End If
            '
            Call sisimmmodified()

            ' After the partial group, the simulation file is read back once per block. A short or
            ' unreadable file shows up as a nonzero Err.Number and is reported with ErrorID -1
            ' rather than raised.
            On Error Resume Next
            liTempTempTempFile = FreeFile()
            FileOpen(liTempTempTempFile, "TemporarySimulation" & CStr(alSimulationNumber) & ".out", OpenMode.Input)
            For liLoopCount = 1 To liMaximumNumberOfBlocksToEvaluateAtOnce
                Input(liTempTempTempFile, lsProg)
            Next liLoopCount
            FileClose(liTempTempTempFile)
            If Err.Number > 0 Then
                aclsErrorReport.ErrorID = -1
                aclsErrorReport.ErrorDescription = "Error reading simulation file."
            End If
            On Error GoTo ErrorHandler
            '
        End If

        With afrmAdvancedProgress
            ' The bar is set to its maximum and cancellation is checked one last time.
            .SetThirdBarInformation(True, "Current Simulation complete", 0, liSimulationGroupCount, liSimulationGroupCount, False, False, False, False)
            System.Windows.Forms.Application.DoEvents()
            If afrmAdvancedProgress.UserCanceled Then
                GoTo ErrorHandlerWithUserCancel
            End If
        End With
        Exit Sub
' Runtime errors keep their own number and description.
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        Exit Sub
' A cancel is reported as ErrorID -1 with a fixed description, the same ID used for a failed
' read-back.
ErrorHandlerWithUserCancel: aclsErrorReport.ErrorDescription = "User canceled"
        aclsErrorReport.ErrorID = -1
    End Sub


    ''' <summary>
    ''' Deletes any old postik.out and writes postik.par in the SADA directory, one parameter line
    ''' at a time in the order DoPostIK reads them. It then runs DoPostIK on the indicator kriging
    ''' output named by asIKOutputFile.
    ''' </summary>
    Public Sub CalculatePostIKValues(ByRef alNumberOfCutoffs As Integer, ByRef adICutoffs() As Double, ByRef adDataMin As Double, ByRef adDataMax As Double, ByRef alNumX As Integer, ByRef alNumY As Integer, ByRef alNumZ As Integer, ByRef abThreeDimensional As Boolean, ByRef alIKOption As Integer, ByRef adIkParameter As Double, ByRef asIKOutputFile As String, ByRef aclsErrorReport As clsErrorReport)
        '
        ' Procedure performs the postik calcualtions
        '
        Dim liCutoffNumber As Integer
        Dim liNumberOfBlocks As Integer
        '
        On Error GoTo ErrorHandler
        Dim lsPreviousErrorLocation As String
        lsPreviousErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsPreviousErrorLocation & "\CalculatePostIKValues"

        ' Resume Next lets a missing postik.out pass, and Err is cleared so the stale error is not
        ' seen later.
        On Error Resume Next 'This error is expected... if the file isn't in the directory

        Kill("postik.out")
        If Err.Number > 0 Then
            Err.Clear()
        End If


        On Error GoTo ErrorHandler
        Call GotoApplicationDirectory()
        FileOpen(1, SADADirectoryLocation() & "\postik.par", OpenMode.Output)

        ' The file name is written exactly as passed, with no added quotes, unlike the quoted
        ' literal names on the following lines.
        PrintLine(1, asIKOutputFile)        'Input file name ('ik3d.out' presumably could also be 'ik3d.dat')
        PrintLine(1, "'postik.out'")                                   'Output file name
        PrintLine(1, alIKOption, adIkParameter)      'Types of IK to perform and given probability value, if needed
        PrintLine(1, alNumberOfCutoffs)                       'Number categories or thresholds
        ' The cutoffs array is read from index 1 to alNumberOfCutoffs, one value per line.
        For liCutoffNumber = 1 To alNumberOfCutoffs
            PrintLine(1, adICutoffs(liCutoffNumber))            'Write the cutoff value
        Next liCutoffNumber

        PrintLine(1, 0, 1, 0) 'Match up IK cutoffs with data cutoffs:  1=automatic, 0=ask this is presumedly, is because we recieve a bad value searching.
        PrintLine(1, "'temp.dat'")  'File with matched up thresholds
        ' The data minimum and maximum are written twice: once on the temp.dat code line and again
        ' on their own line.
        PrintLine(1, 4, 0, adDataMin, adDataMax) 'Write temp.dat: icode,icateg,cmin,cmax
        PrintLine(1, adDataMin, adDataMax)       'First cutoff (min. data) and last cutoff (max. data)
        PrintLine(1, 1, 1)      'Bin type value (1 or 0), bin probability type (1 or 0)
        PrintLine(1, 1, 1)      'Direction vector for Cbin
        PrintLine(1, 1, 1)  'Direction vector for Cbput, we wouldn't use this, do to the fact we would already have to know the category.
        PrintLine(1, 100)        'Number of kriging-type estimations
        PrintLine(1, 0)        'Lower tail option, used only with Median IK, presumably normally kriging IK.
        PrintLine(1, alNumX, 1)   'NX, N increment grid x
        PrintLine(1, alNumY, 1)  'NY, N increment grid y
        liNumberOfBlocks = alNumX * alNumY * alNumZ
        ' Exactly one NZ line is written: 1 for a two-dimensional grid, alNumZ for a
        ' three-dimensional one.
        If Not abThreeDimensional Then
            PrintLine(1, 1, 1)      'NZ, N increment grid z
        End If
        If abThreeDimensional Then
            PrintLine(1, alNumZ, 1)      'NZ, N increment grid z
        End If

        FileClose(1)

        DoPostIK()

        aclsErrorReport.ErrorLocation = lsPreviousErrorLocation

        Exit Sub
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
    End Sub

    ''' <summary>
    ''' Builds FinalMapValues, one remedial category per block, from the raw estimates. Decision
    ''' scale 1 uses block-scale cleanup zones. Scale 2 first corrects the estimate and percentile
    ''' arrays, then uses site-scale zones. The categories are turned into colours in
    ''' AlternateFinalMapValues, and excluded blocks get colour 0.
    ''' </summary>
    Public Sub CalculateRemedialAreas(ByRef alChemicalID As Integer, ByRef alNumberOfContaminants As Integer, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef adPostRemediationBlockValues() As Double, ByRef abReportLayerMixing As Boolean, ByRef abLayerMixingWasReported As Boolean, ByRef abOk As Boolean, ByRef aclsMapResults As clsMapResult, ByRef acolLayers As colLayer, ByRef aclsColorPreferencesForVariousItems As clsColorPreferencesForVariousItems)

        Dim aclsSADAConstants As New clsSADAConstants
        Dim aiNumberOfMapValues As Integer        ' Number of elements in the estimate array
        Dim iLoop As Integer

        Err.Clear()
        ' FinalMapValues is cleared and abOk set before any work, so an early return leaves
        ' FinalMapValues as Nothing and abOk True.
        aclsMapResults.FinalMapValues = Nothing
        abOk = True

        ' Resume Next is never turned off in this procedure, so a runtime error in any later call
        ' is skipped. abOk then changes only if a callee sets it.
        On Error Resume Next

        ' UBound raises an error when RawEstimatedValues is Nothing; under Resume Next this shows
        ' as a nonzero Err.Number.
        aiNumberOfMapValues = UBound(aclsMapResults.RawEstimatedValues)
        '
        'Bug when aclsMapResults.RawEstimatedValues is Nothing 03/13/08
        '
        If Err.Number > 0 Then
            aiNumberOfMapValues = 0
            Exit Sub
        End If

        ' FinalMapValues gets the same upper bound as the raw estimates, so block indexes match
        ' between the two arrays.
        ReDim aclsMapResults.FinalMapValues(aiNumberOfMapValues)

        ' A scale other than 1 or 2 runs neither branch, and FinalMapValues keeps the zeros left
        ' by ReDim.
        If aclsRemedialDesign.DecisionFrameworkScale = 1 Then
            ' Overwrite the RiskMapBlock array so that every block in those layers with at least one block > ALtoA
            Call DetermineBlockScaleCleanupZones(alChemicalID, aclsGeospatialParameters.GridDefinition, aclsGeospatialParameters.Layers, aclsMapResults.IncludeBlock, aclsMapResults.RawEstimatedValues, aclsRemedialDesign, aclsMapResults.FinalMapValues, aclsMapResults.UpperPercentileValue, aclsMapResults.LowerPercentileValue, True, abReportLayerMixing, abLayerMixingWasReported)
        End If   ' DecisionFrameworkScale  = 1

        ' The correction step returns reversed percentile arrays and a lower estimate array, which
        ' the site-scale step uses in place of the raw arrays. abOk is checked after each step.
        If aclsRemedialDesign.DecisionFrameworkScale = 2 Then
            Dim larReverseUpperPercentileValue() As Double
            Dim larReverseLowerPercentileValue() As Double
            Dim larLowerEstimate() As Double
            With aclsGeospatialParameters
                Call CorrectEstimationArraysInPreparationForSiteScaleRemediation(.GridDefinition, acolLayers, aclsMapResults.RawEstimatedValues, aclsMapResults.LowerPercentileValue, aclsMapResults.UpperPercentileValue, aclsSADAConstants, aclsRemedialDesign, abOk, larReverseUpperPercentileValue, larReverseLowerPercentileValue, larLowerEstimate)
            End With

            '       If error encountered, exit with error constructed in above module
            If Not abOk Then Exit Sub

            With aclsGeospatialParameters
                Call DetermineSiteScaleCleanupZones(.Layers, aiNumberOfMapValues, aclsMapResults.IncludeBlock, larReverseUpperPercentileValue, larReverseLowerPercentileValue, larLowerEstimate, aclsMapResults.FinalMapValues, aclsRemedialDesign, aclsGeospatialParameters, adPostRemediationBlockValues, abReportLayerMixing, abLayerMixingWasReported, abOk, alChemicalID, True, True)
            End With
            If Not abOk Then Exit Sub
        End If

        ' The converter reads the categories in FinalMapValues and writes colours into
        ' AlternateFinalMapValues.
        Call modGraphicFunctionsLibrary.ConvertBlockRemedialCategoriesToColor(aclsMapResults.FinalMapValues, aclsMapResults.AlternateFinalMapValues, aclsSADAConstants, aclsColorPreferencesForVariousItems)

        ' Starting at 1 leaves element 0 untouched. IncludeBlock must have at least as many
        ' elements as FinalMapValues.
        For iLoop = 1 To aclsMapResults.FinalMapValues.GetUpperBound(0)
            If Not aclsMapResults.IncludeBlock(iLoop) Then
                aclsMapResults.AlternateFinalMapValues(iLoop) = 0
            End If
        Next iLoop

    End Sub
    ''' <summary>
    ''' Reads each estimate from index 1 upward and matches it against the values 3, 2 and 1. The
    ''' error label is also reached by falling through after the loop.
    ''' </summary>
    Public Sub DetermineOverBurdenAndContaminantedVolumes(ByRef aclsRemedialDesign As clsRemedialDesign, ByRef adEstimates() As Double, ByRef abIncludeBlock() As Boolean, ByRef aclsSADAContants As clsSADAConstants)

        On Error GoTo ErrorHandler
        Dim lclsGeospatialConstants As clsGeospatialConstants
        Dim iLoop As Integer
        Dim dVal As Double
        lclsGeospatialConstants = aclsSADAContants.GeospatialConstants

        For iLoop = 1 To adEstimates.GetUpperBound(0)
            dVal = adEstimates(iLoop)
            Select Case dVal
                Case 3
                Case 2
                Case 1
            End Select
        Next iLoop

        lclsGeospatialConstants = Nothing

ErrorHandler:
    End Sub

    ''' <summary>
    ''' Returns the earlier of the two dates; when they are equal, the first one is returned.
    ''' </summary>
    Public Function MinimumDate(ByRef asFirstDate As Date, ByRef asSecondDate As Date) As Date
        If asFirstDate > asSecondDate Then
            MinimumDate = asSecondDate
        Else
            MinimumDate = asFirstDate
        End If
    End Function
    ''' <summary>
    ''' Returns the later of the two dates; when they are equal, the first one is returned.
    ''' </summary>
    Public Function MaximumDate(ByRef asFirstDate As Date, ByRef asSecondDate As Date) As Date
        If asFirstDate < asSecondDate Then
            MaximumDate = asSecondDate
        Else
            MaximumDate = asFirstDate
        End If
    End Function
End Module
