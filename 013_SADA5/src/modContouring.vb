Option Strict Off
Option Explicit On
Imports System.IO
Module modContouring

    'Commands providing a bridge to the FORTRAN executables
    Private Declare Sub nscoreread Lib "sgsimm.dll" Alias "_nscoreread@4" (ByRef ierror As Integer)

    Public Sub PerformANormalScoreTransformationOfTheData(ByRef adTmin As Double, ByRef adTmax As Double, ByRef adOriginalData() As Double, ByRef adTransformedData() As Double, ByRef abOk As Boolean)
        'This subroutine will perform a Normal Score transform of the data
        'given that adOriginalData() is a data set.  The only additional
        'parameters that it requires is adTmin and adTmax which are the
        'low and high critical values for the data set.


        Dim ia As Integer
        Dim iI As Integer

        Dim iP As Integer

        Dim iNDOrg As Integer
        Dim iNDTrn As Integer

        Dim ierror As Integer

        Dim istart As Integer
        Dim iremove As Boolean
        Dim iUnit As Integer

        abOk = False

        On Error GoTo cleanup


        'Go to the application directory
        Call GotoApplicationDirectory()

        'Construct the parameter file required by nscoreread
        iUnit = FreeFile()
        ' The file names in this parameter file must match the data file written next and the
        ' output file read back below.
        FileOpen(iUnit, "nscoreread.par", OpenMode.Output)
        PrintLine(iUnit, "dvalues.dat")
        ' Both limits are written on one line.
        PrintLine(iUnit, adTmin, adTmax)
        PrintLine(iUnit, "nscores.out")
        FileClose(iUnit)

        'Copy the values into the data file.
        iUnit = FreeFile()
        ' Arrays here are 1-based. Index 0 is unused and the upper bound equals the number of
        ' values, so an upper bound of 4 writes 4 lines.
        iNDOrg = adOriginalData.GetUpperBound(0)
        FileOpen(iUnit, "dvalues.dat", OpenMode.Output)
        For ia = 1 To iNDOrg
            PrintLine(iUnit, adOriginalData(ia))
        Next ia
        FileClose(iUnit)


        'Now preform the score transformation
        Call nscoreread(ierror)

        '5.0.0
        'Test for a bank failure of the software
        iremove = False
        Select Case ierror
            Case -1 '  no data found
                iremove = True
            Case 1  ' error opening files
                iremove = False
                GoTo cleanup
            Case 2  '  error writing output
                iremove = False
                GoTo cleanup
            Case 3  ' Some of the original data were missing
                iremove = True
            Case 4  ' All of the original data was missing
                iremove = True
            Case Else
                iremove = False
        End Select

        'Resize the adTransformedData() array to the amount of original data
        ReDim adTransformedData(iNDOrg)


        'Read the transformationed data
        iUnit = FreeFile()
        iNDTrn = iNDOrg
        FileOpen(iUnit, "nscores.out", OpenMode.Input)
        For iI = 1 To iNDTrn
            ' One line is read per original value. If nscores.out holds fewer lines, the read
            ' fails into cleanup with abOk False.
            adTransformedData(iI) = CDbl(LineInput(iUnit))
        Next iI
        FileClose(iUnit)

        'Set the proper boolean to true
        abOk = True

        Exit Sub
' Any failure while writing, transforming or reading back ends here with abOk False.
cleanup:


        'Set the return boolean to false
        abOk = False
        If iUnit <> 0 Then FileClose(iUnit)

        Exit Sub


    End Sub

    Public Sub SequentialGaussianSimulation(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef adConditioningDataValues() As Double, ByRef adConditioningDataEastings() As Double, ByRef adConditioningDataNorthings() As Double, ByRef adConditioningDataDepths() As Double, ByRef abSetupDataFile As Boolean, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef abIncludedBlocks() As Boolean, ByRef aclsOrdinaryVariographyCutoff As clsVariographyCutoff, ByRef abThreeDimensional As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef aclsSADAConstants As clsSADAConstants)
        'DESCRIPTION
        'This subroutine will use sgsim to perform a sequential Gaussian simulation of
        'the conditioning data.
        'ADDITIONAL COMMENTS
        ' 4.1.1 June 21, 1999
        ' 5.0.0 05-21-2001
        ' 5.0.6 11-28-2005


        'Dimension the map form variable
        Dim aclsSequentialGaussianManager As New frmSequentialGaussianManager

        'Dimension the random number generator
        Dim aclsRandomNumberGenerator As System.Random


        Dim alSimulationLoop As Integer
        Dim alBlockCounter As Integer

        Dim alUnitNumber As Integer

        Dim abManagerCanceled As Boolean

        Dim alBlockNumber As Integer

        Dim asMessage(4) As String

        Dim adMinimumSimulatedValue As Double
        Dim adMaximumSimulatedValue As Double
        Dim aiTEMP As Integer

        Dim abGoodGeostatisticalSimulation As Boolean

        Dim aiSATNUM As Integer
        ' This array starts with a single element. ReadResultsFromASimulationFile resizes it to
        ' the block count on every call.
        Dim adTransformSim(aiSATNUM) As Double

        Dim adMinimumConditioningValue As Double
        Dim adMaximumConditioningValue As Double

        Dim adMinimumSimulationValue As Double
        Dim adMaximumSimulationValue As Double

        Dim adLowerTailValue As Double
        Dim adUpperTailValue As Double

        Dim aclsStdGeospatialConstants As clsSADAConstants
        Dim adMean As Double
        Dim asTemporaryString As String
        Dim aiTotalNumberOfBlocks As Integer
        Dim alSimulationCounter As Integer


        'Setup the constants
        aclsStdGeospatialConstants = New clsSADAConstants

        With aclsErrorReport
            'update the error object
            asTemporaryString = .ErrorLocation
            ' Each nested call appends its own segment, so the location reads as a path of the
            ' calls made.
            .ErrorLocation = asTemporaryString & "\SequentialGaussianSimulation"

            'Get rid of the size file
            Err.Clear()
            On Error Resume Next
            ' id.out is removed under Resume Next, so a missing file is not an error. The error
            ' handler is restored right after.
            Kill("id.out")
            'Reset the Error Object
            If Err.Number > 0 Then
                Err.Clear()
            End If

            On Error GoTo ErrorHandler

            'Go to the application directory
            Call GotoApplicationDirectory()

            'Write the application settings into the result object
            aclsResultDocumentation.AddPrimarySearchNeighborHoodInformation(aclsGeospatialParameters)
            'Write the published semivariogram parameters object to the result documentation object
            aclsResultDocumentation.AddVariographyParameters(aclsOrdinaryVariographyCutoff, True)

            'Write the correlation modeling details to the result documentation object
            aclsResultDocumentation.AddCorrelationModelingParameters(aclsOrdinaryVariographyCutoff, True)

            'Setup the sgsim temporary data file if indicated
            If abSetupDataFile = True Then
                Call SetupTheTemporaryDataFile(adConditioningDataValues, adConditioningDataEastings, adConditioningDataNorthings, adConditioningDataDepths, False, abThreeDimensional, 7, aclsErrorReport, aclsSADAConstants)

                'Report an error if it occured
                If .ErrorID <> 0 Then
                    'UPGRADE_NOTE: Object aclsSequentialGaussianManager may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
                    aclsSequentialGaussianManager = Nothing
                    Exit Sub
                End If
            End If

            'Determine the data's mean
            adMean = Mean(adConditioningDataValues)

            'Find the total number of blocks.  This in turn will aid in determining the number of simulation files
            aiTotalNumberOfBlocks = aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count

            'Write the Sequential Gaussian Simulation Parameters file for sgsim
            Call DetermineMinimumAndMaximumArrayValues(adConditioningDataValues, adMinimumConditioningValue, adMaximumConditioningValue)
            Call WriteSequentialGaussianParametersToFile(abThreeDimensional, aclsGeospatialParameters, aclsOrdinaryVariographyCutoff, aclsErrorReport, adMinimumConditioningValue, adMaximumConditioningValue)

            'Get the parameters if necessary
            If .ErrorID > 0 Then
                Exit Sub
            End If

            'Load the Grid form
            With aclsSequentialGaussianManager
                ' abManagerCanceled is set by the form. sgsim.out is read only after the form
                ' returns without a cancel.
                .ShowTheForm(aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations, aiTotalNumberOfBlocks, abManagerCanceled)
            End With

            'Check to see if the user canceled the manager form
            If abManagerCanceled = True Then
                ' -1 marks a user cancel in the error report.
                .ErrorID = -1
                .ErrorDescription = "User canceled"
                'UPGRADE_NOTE: Object aclsSequentialGaussianManager may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
                aclsSequentialGaussianManager = Nothing
                Exit Sub
            End If

            'Find the minimum and maximum simulated values in the simulation file
            Call FindMinMaxValuesInASimulationFile("sgsim.out", aclsGeospatialParameters.GridDefinition.NumberOfGridNodes(aclsGeospatialParameters.Layers.Count), aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations, adMinimumSimulatedValue, adMaximumSimulatedValue, abGoodGeostatisticalSimulation)
            'Report an error if encountered
            If abGoodGeostatisticalSimulation = False Then
                Err.Number = vbObjectError + 513
                GoTo ModuleError
            End If

            'Open a file to readback the sgsim simulation values and products
            aclsGeospatialParameters.NumberOfSuccessfulGeostatisticalSimulations = 0

            ' Every requested realization is read even after a failure. A failed read only skips
            ' writing its own file.
            For alSimulationLoop = 1 To aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations

                'Read sgsim's output and write a temporary documentation file of the output
                Call ReadResultsFromASimulationFile("sgsim.out", alSimulationLoop, aiTotalNumberOfBlocks, adTransformSim, abGoodGeostatisticalSimulation)

                'Write the temporary data file
                If abGoodGeostatisticalSimulation = True Then

                    'Update the successful geostatistical realization counter
                    aclsGeospatialParameters.NumberOfSuccessfulGeostatisticalSimulations = aclsGeospatialParameters.NumberOfSuccessfulGeostatisticalSimulations + 1

                    'Open the temporary results file
                    alUnitNumber = FreeFile()
                    ' Files are numbered by the success count, not the loop index, so the names
                    ' stay contiguous. If realization 2 fails, realization 3 is written to
                    ' TemporarySimulation2.out.
                    FileOpen(alUnitNumber, "TemporarySimulation" & CStr(aclsGeospatialParameters.NumberOfSuccessfulGeostatisticalSimulations) & ".out", OpenMode.Output)

                    'Write the simulation results
                    For alBlockNumber = 1 To aiTotalNumberOfBlocks
                        PrintLine(alUnitNumber, adTransformSim(alBlockNumber))
                    Next alBlockNumber

                    'Close the temporary file
                    FileClose(alUnitNumber)

                End If

            Next alSimulationLoop

            'If all geostatistical realizations were successful, then, make sure
            '  that the value is true
            abGoodGeostatisticalSimulation = True

            'Let the user know if all of the  realizations were not successful
            If aclsGeospatialParameters.NumberOfSuccessfulGeostatisticalSimulations <> aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations Then
                MsgBox("Out of " & aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations & " requested simulations there were " & aclsGeospatialParameters.NumberOfSuccessfulGeostatisticalSimulations & " successful simulations.")
                'Reset the boolean if no successful simulations occured
                If aclsGeospatialParameters.NumberOfSuccessfulGeostatisticalSimulations = 0 Then
                    abGoodGeostatisticalSimulation = False
                End If
            End If

            'Update the Result Document if necessary
            If abGoodGeostatisticalSimulation = True Then
                ' The spatial model is documented only when at least one realization succeeded.
                Call aclsResultDocumentation.AddSpatialModelInformationForGaussianSimulation(aclsGeospatialParameters)
            End If

            'UPGRADE_NOTE: Object aclsSequentialGaussianManager may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            aclsSequentialGaussianManager = Nothing

            Exit Sub


        End With

ErrorHandler:


        'UPGRADE_NOTE: Object aclsSequentialGaussianManager may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        aclsSequentialGaussianManager = Nothing


        Dim ErrorValue As Double
        With aclsErrorReport
            ErrorValue = Err.Number
            'Check for an User Cancel (-32755 Execution Halted by User
            If Err.Number = -32755 Then
                Exit Sub
            End If
            'Update the Error Dialog
            .ErrorID = Err.Number
            .ErrorDescription = "An error (" & Err.Description & ") occured while setting up the model."
            Exit Sub
        End With

ModuleError:
        With aclsErrorReport

            'Update the Error Dialog
            .ErrorID = Err.Number
            .ErrorDescription = "An unexpected error (" & Err.Description & ") occured while processing results."
            Exit Sub

        End With

    End Sub

    Public Sub ReadResultsFromASimulationFile(ByRef asSimulationFileName As String, ByRef alSimulationNumber As Integer, ByRef alNumberOfBlocks As Integer, ByRef adSimulationResults() As Double, ByRef abOK As Boolean)

        Dim alIndex As Integer
        Dim alBlockIndex As Integer

        Dim asTemporary As String
        Dim alUnitNumber As Integer

        Dim asTemporaryString(4) As String


        'Setup a default return boolean value for abOK
        abOK = False

        On Error GoTo ErrorHandler

        'Redimension the simulation results array
        ReDim adSimulationResults(alNumberOfBlocks)

        'Open the file of results
        alUnitNumber = FreeFile()
        FileOpen(alUnitNumber, asSimulationFileName, OpenMode.Input)

        ' The three header lines of the simulation file are skipped here and in
        ' FindMinMaxValuesInASimulationFile. Both readers must change together if the header
        ' changes.
        asTemporary = LineInput(alUnitNumber)
        asTemporary = LineInput(alUnitNumber)
        asTemporary = LineInput(alUnitNumber)

        'Advance to approximately the correct position
        For alIndex = 1 To alSimulationNumber - 1
            For alBlockIndex = 1 To alNumberOfBlocks
                Input(alUnitNumber, asTemporary)
            Next alBlockIndex
        Next alIndex

        'Now collect the data
        For alIndex = 1 To alNumberOfBlocks
            Input(alUnitNumber, adSimulationResults(alIndex))
            ' A value of -99 is replaced by -1.0E+20. No other value is altered.
            If adSimulationResults(alIndex) = -99.0# Then adSimulationResults(alIndex) = -1.0E+20
        Next alIndex

        'Close the file
        FileClose(alUnitNumber)

        'Set the value
        abOK = True

        Exit Sub

ErrorHandler:

        'Destroy the form handle and display an error message
        asTemporaryString(0) = "An error ("
        asTemporaryString(1) = Err.Description
        asTemporaryString(2) = "/"
        asTemporaryString(3) = CStr(Err.Number)
        asTemporaryString(4) = ") occured while reading the simulation results file. Graphics picture will not be drawn."

        If alUnitNumber <> 0 Then FileClose(alUnitNumber)
        MsgBox(asTemporaryString(0) & asTemporaryString(1) & asTemporaryString(2) & asTemporaryString(3) & asTemporaryString(4))

        abOK = False


    End Sub

    Public Sub FindMinMaxValuesInASimulationFile(ByRef asSimulationFileName As String, ByRef alNumberOfBlocks As Integer, ByRef alNumberOfSimulations As Integer, ByRef adMinimum As Double, ByRef adMaximum As Double, ByRef abOK As Boolean)

        Dim alIndex As Integer
        Dim adValue As Double
        Dim asTemporary As String
        Dim alUnitNumber As Integer


        Dim aclsSadaConstants As New clsSADAConstants


        'Setup a default return boolean value for abOK
        abOK = False

        On Error GoTo ErrorHandler

        'Setup the maximum and minimum variables
        adMinimum = 1.0E+20
        adMaximum = -1.0E+20

        alUnitNumber = FreeFile()
        FileOpen(alUnitNumber, asSimulationFileName, OpenMode.Input)
        asTemporary = LineInput(alUnitNumber)
        asTemporary = LineInput(alUnitNumber)
        asTemporary = LineInput(alUnitNumber)

        For alIndex = 1 To alNumberOfBlocks * alNumberOfSimulations
            Input(alUnitNumber, adValue)
            ' Only values equal to the missing marker are left out. Every other value, including
            ' extremes, takes part in the bounds.
            If adValue <> aclsSadaConstants.MissingValueFromSGSIMM Then
                adMinimum = System.Math.Min(adMinimum, adValue)
                adMaximum = System.Math.Max(adMaximum, adValue)
            End If
        Next alIndex

        FileClose(alUnitNumber)

        'Set the value
        abOK = True

        Exit Sub

ErrorHandler:

        If alUnitNumber <> 0 Then FileClose(alUnitNumber)
        abOK = False

        Exit Sub


    End Sub

    Public Sub WriteSequentialGaussianParametersToFile(ByRef abThreeDimensional As Boolean, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsOrdinaryVariographyCutoff As clsVariographyCutoff, ByRef aclsErrorReport As clsErrorReport, ByRef adMinimumConditioningValue As Double, ByRef adMaximumConditioningValue As Double)
        'DESCRIPTION:
        'This subroutine will write the necessary parameters to the sgsim.par for the data

        'Dimension the random number generator
        Dim aclsRandomNumberGenerator As New System.Random

        'Set up constants about how data files are read
        Dim aclsGeospatialConstants As New clsGeospatialConstants
        Dim aclsSADAConstants As New clsSADAConstants

        '5.1.0
        'Withing the search ellipsoid and conditioning schemes, the TailiorData idea was introduced.
        'These values help to truncate the data set before jumping into sgsim's main programming.
        ' Note: Values beyond these values will have the values of these values.
        Dim adMinimumDataValue As Double
        Dim adMaximumDataValue As Double

        'File unit for sgsim.par
        Dim alUnitNumber As Integer

        'Lower and upper tail options - (flags to modify the simulated values in sgsim)
        Dim aiLUND As Double
        Dim aiUUPD As Double
        Dim aiLTAIL As Integer
        Dim aiUTAIL As Integer

        On Error GoTo ErrorHandler

        'Select Minimum, maximum, constraining, and decluster values
        With aclsGeospatialParameters
            With aclsErrorReport
                'Update the error object
                Dim asTemporaryString As String
                asTemporaryString = .ErrorLocation
                .ErrorLocation = asTemporaryString & "\WriteOrdinaryKrigingParametersToFile"

                'Go to the application directory
                Call GotoApplicationDirectory()

                'Setup minimum and maximum conditioning values
                If aclsGeospatialParameters.MinimumDataSimulationOption = 0 Then
                    adMinimumDataValue = adMinimumConditioningValue
                Else
                    adMinimumDataValue = aclsGeospatialParameters.MinimumDataSimulationValue
                End If

                If aclsGeospatialParameters.MaximumDataSimulationOption = 0 Then
                    adMaximumDataValue = adMaximumConditioningValue
                Else
                    adMaximumDataValue = aclsGeospatialParameters.MaximumDataSimulationValue
                End If

                ' Any lower tail option other than 1 falls back to ZEqZmin.
                Select Case aclsGeospatialParameters.LowerTailSimulationOption
                    Case 0
                        'Use all data
                        aiLUND = aclsGeospatialConstants.SimulationLowerTailDefinitions.ZEqZmin
                    Case 1
                        'Logarithmic
                        aiLUND = aclsGeospatialConstants.SimulationLowerTailDefinitions.ZEqZminExpZee
                    Case Else
                        'Use all data
                        aiLUND = aclsGeospatialConstants.SimulationLowerTailDefinitions.ZEqZmin
                End Select

                ' Upper tail options other than 1 and 3 fall back to ZEqZmax.
                Select Case aclsGeospatialParameters.UpperTailSimulationOption
                    Case 0
                        'Use all data
                        aiUUPD = aclsGeospatialConstants.SimulationUpperTailDefinitions.ZEqZmax
                    Case 1
                        'Logarithmic
                        aiUUPD = aclsGeospatialConstants.SimulationUpperTailDefinitions.ZEqZmaxExpZee
                    Case 3
                        'Custom
                        aiUUPD = aclsGeospatialConstants.SimulationUpperTailDefinitions.ZEqZmaxZLEEqZ1WithProbUser
                    Case Else
                        'Use all data
                        aiUUPD = aclsGeospatialConstants.SimulationUpperTailDefinitions.ZEqZmax
                End Select

                'Get the file handle
                alUnitNumber = FreeFile()
                ' The parameter file has no keys and is positional. Each PrintLine is one line, so
                ' lines must not be added, dropped or reordered.
                FileOpen(alUnitNumber, "sgsim.par", OpenMode.Output)

                PrintLine(alUnitNumber, "temp.dat")
                ' Columns 1 to 4 line up with the easting, northing, depth and value order that
                ' SetupTheTemporaryDataFile writes into temp.dat.
                PrintLine(alUnitNumber, 1, 2, 3, 4, 0)
                PrintLine(alUnitNumber, -1.0E+20, 1.0E+20)
                PrintLine(alUnitNumber, 0)
                PrintLine(alUnitNumber, "sgsim.trn")
                PrintLine(alUnitNumber, aclsGeospatialParameters.LowestPermittedSimulatedValue, aclsGeospatialParameters.HighestPermittedSimulatedValue)
                PrintLine(alUnitNumber, aiLUND, aclsGeospatialParameters.LowerTailSimulationParameter)
                PrintLine(alUnitNumber, aiUUPD, aclsGeospatialParameters.UpperTailSimulationParameter)
                PrintLine(alUnitNumber, "sgsim.out")
                PrintLine(alUnitNumber, 0)
                PrintLine(alUnitNumber, "sgsim.dbg")
                ' A new seed between 0 and 199999 is drawn on each call, so repeated runs give
                ' different realizations from the same data.
                PrintLine(alUnitNumber, aclsRandomNumberGenerator.Next(0, 200000))
                '03/04/2011
                PrintLine(alUnitNumber, 1)
                PrintLine(alUnitNumber, aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations)

                'Write the vertical discritization information
                With aclsGeospatialParameters.GridDefinition
                    ' The origin written is the center of the first cell. Xbegin 0 and XSize 10
                    ' give 5.
                    PrintLine(alUnitNumber, .NumberOfX, .Xbegin + aclsGeospatialParameters.GridDefinition.XSize / 2, aclsGeospatialParameters.GridDefinition.XSize)
                    PrintLine(alUnitNumber, .NumberOfY, .Ybegin + aclsGeospatialParameters.GridDefinition.YSize / 2, aclsGeospatialParameters.GridDefinition.YSize)
                    '5.0.6
                    'Do not write in the layer information if it is 2D data
                    If Math.Abs(aclsGeospatialParameters.Layers.VerticalMaximum - aclsGeospatialParameters.Layers.VerticalMinimum) <> 0 Then
                        PrintLine(alUnitNumber, aclsGeospatialParameters.Layers.Count, aclsGeospatialParameters.Layers(1).VerticalInterpolationPoint, aclsGeospatialParameters.Layers(1).ZThickness)
                    Else
                        PrintLine(alUnitNumber, 1, aclsGeospatialParameters.Layers.VerticalMinimum, 0.0001)
                    End If

                End With

                'Write the rest of the parameters
                PrintLine(alUnitNumber, 0)
                PrintLine(alUnitNumber, aclsGeospatialParameters.Octant)
                PrintLine(alUnitNumber, aclsGeospatialParameters.SearchRadiusAlongMajorAxis)
                PrintLine(alUnitNumber, aclsGeospatialParameters.MajorAxisHorizontalSearchAngle, aclsGeospatialParameters.MajorAxisVerticalSearchAngle, aclsGeospatialParameters.RotationAngleAboutMajorAxis, aclsGeospatialParameters.HorizontalSearchAnisotropy, aclsGeospatialParameters.VerticalSearchAnisotropy)
                PrintLine(alUnitNumber, aclsGeospatialParameters.MinimumData, aclsGeospatialParameters.MaximumData)
                PrintLine(alUnitNumber, aclsGeospatialParameters.NumberOfSimulatedNodesToUse)


                'Write the nugget
                PrintLine(alUnitNumber, 1, aclsOrdinaryVariographyCutoff.Nugget)
                ' The last value is the nugget plus the first structure's contribution. A nugget
                ' of 0.2 and a contribution of 0.8 write 1.0. Only this first structure is
                ' written.
                PrintLine(alUnitNumber, CInt(aclsOrdinaryVariographyCutoff.CorrelationFirst.StructureID), aclsOrdinaryVariographyCutoff.CorrelationFirst.MajorRange, aclsOrdinaryVariographyCutoff.CorrelationFirst.Contribution, 0, aclsOrdinaryVariographyCutoff.CorrelationFirst.Contribution + aclsOrdinaryVariographyCutoff.Nugget)

                'Write the variogram parameters for the first structure
                If abThreeDimensional = True Then
                    PrintLine(alUnitNumber, aclsOrdinaryVariographyCutoff.CorrelationFirst.HorizontalAngle, aclsOrdinaryVariographyCutoff.CorrelationFirst.VerticalAngle, aclsOrdinaryVariographyCutoff.CorrelationFirst.RotationAboutMajorAxis, aclsOrdinaryVariographyCutoff.CorrelationFirst.Anisotropy, aclsOrdinaryVariographyCutoff.CorrelationFirst.ZAnisotropy)
                End If
                If abThreeDimensional = False Then
                    ' In 2D the vertical angle and rotation are zeroed and the vertical anisotropy
                    ' is set to 1, so only the horizontal angle and ratio shape the model.
                    PrintLine(alUnitNumber, aclsOrdinaryVariographyCutoff.CorrelationFirst.HorizontalAngle, 0, 0, aclsOrdinaryVariographyCutoff.CorrelationFirst.Anisotropy, 1)
                End If

                'Close the file
                FileClose(alUnitNumber)

                'Restore the error location
                .ErrorLocation = asTemporaryString

                Exit Sub
            End With
        End With

ErrorHandler:
        If alUnitNumber <> 0 Then FileClose(alUnitNumber)
        'Update the error object
        With aclsErrorReport
            .ErrorDescription = Err.Description
            .ErrorID = Err.Number
        End With

        Exit Sub


    End Sub


    Public Sub TempProduceRawContourMap(ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef adDataValues() As Double, ByRef adDataEastings() As Double, ByRef adDataNorthings() As Double, ByRef adDataDepths() As Double, ByRef aclsVariographyCutoff As clsVariographyCutoff, ByRef alKrigingOption As Integer, ByRef adKrigingParameter As Double, ByRef abSetupDataFile As Boolean, ByRef adRawEstimate() As Double, ByRef abIncludeBlock() As Boolean, ByRef abReportUnestimatedValues As Boolean, ByRef aclsErrorReport As clsErrorReport, Optional ByRef alNumberOfUnestimatedValues As Integer = 0, Optional ByRef afrmProgressForm As frmProgress = Nothing)
        'DESCRIPTION
        'This subroutine will redefine the raw estimate array to the size of the grid
        'for the chosen interpolation scheme.
        '
        ' 10/14/2005
        '5.1.0

        'Set up constants about how data files are read
        Dim aclsSadaConstants As New clsSADAConstants
        Dim aclsGeospatialConstants As clsGeospatialConstants

        On Error GoTo ErrorHandler

        With aclsErrorReport

            'Update the error object
            Dim asTemporary As String
            asTemporary = .ErrorLocation
            .ErrorLocation = asTemporary & "\ProduceRawContourMap"

            'Redefine the node estimate array
            ReDim adRawEstimate(aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.NumberOfLayers)

            With aclsSadaConstants.GeospatialConstants
                Select Case aclsGeospatialParameters.ChosenInterpolationScheme
                    Case .GeospatialTypeDefinitions.SgsimmGaussianSimulation

                End Select
            End With

            'Report the error if necessary
            If .ErrorID <> 0 Then Exit Sub

            'Restore the error location
            .ErrorLocation = asTemporary
            Exit Sub
        End With

ErrorHandler:

        With aclsErrorReport
            'Update the error dialog
            .ErrorDescription = Err.Description
            .ErrorID = Err.Number
        End With

    End Sub

    Public Function TimeEstimator(ByRef adStartTime As Date, ByRef adNowTime As Date, ByRef alComponentsComplete As Integer, ByRef alTotalNumberOfComponents As Integer) As String
        'DESCRIPTION:
        'This function will use the total number of components, the number of completed
        'components, the initial start date, and the current date to decimate the
        'finishing time of a block of code.

        Dim asTemp As String
        Dim alTimeDifference As Integer
        Dim alTotalSecondsToCompletion As Integer
        Dim alTotalTimeToCompletion As Integer
        Dim Hours, Minutes, Seconds As Double


        'Nothing can be estimated until a component is complete
        If alComponentsComplete <= 0 Then
            TimeEstimator = "Calculating ..."
            Exit Function
        End If

        'Create the time string
        alTimeDifference = DateDiff(Microsoft.VisualBasic.DateInterval.Second, adStartTime, adNowTime)

        '' Collect the finish time and subtract the present time from the finish
        '    time to obtain the time until completion.  (May have to manipulate
        '    alTotalSecondsToCompletion and alTotalTimeToCompletion as variables to
        '    developed a more accurate result is required.  This is a simple iterative
        '    approach.)
        '
        alTotalSecondsToCompletion = CInt(alTotalNumberOfComponents * alTimeDifference / alComponentsComplete)
        ' The projected total scales the elapsed time by total over completed. With 25 of 100
        ' components done after 300 seconds, the total is 1200 seconds and 900 remain, which
        ' formats as "0:15:00".
        alTotalTimeToCompletion = alTotalSecondsToCompletion - alTimeDifference

        'Get the hours from the seconds
        Hours = alTotalTimeToCompletion / 3600
        'Get the minutes from the hours
        Minutes = Hours - Int(Hours)
        Minutes = Minutes * 60
        'Get the seconds from the minutes
        Seconds = Minutes - Int(Minutes)
        Seconds = Seconds * 60
        ' Only the seconds field is padded to two digits. Hours and minutes print without padding.
        If Seconds < 10 Then
            asTemp = Int(Hours) & ":" & Int(Minutes) & ":" & "0" & Int(Seconds)
            TimeEstimator = asTemp
        Else
            asTemp = Int(Hours) & ":" & Int(Minutes) & ":" & Int(Seconds)
            TimeEstimator = asTemp
        End If

    End Function

    Public Sub SetupTheTemporaryDataFile(ByRef adDataValues() As Double, ByRef adDataEastings() As Double, ByRef adDataNorthings() As Double, ByRef adDataDepths() As Double, ByRef abLogNormallyDistributed As Boolean, ByRef abThreeDimensional As Boolean, ByRef alChosenInterpolationScheme As Integer, ByRef aclsErrorReport As clsErrorReport, ByRef aclsSADAConstants As clsSADAConstants)
        'DESCRIPTION
        'This subrouting will write a temp.dat file to be used for kriging purposes
        'if necessary

        On Error GoTo ErrorHandler

        Dim alIndex As Integer
        Dim alFileNumber As Integer
        Dim alNumberOfSampleLocations As Integer

        With aclsErrorReport

            'Update the error object
            Dim asTemporary As String
            asTemporary = .ErrorLocation
            .ErrorLocation = asTemporary & "\SetupTheTemporaryDataFile"


            'Go to the application directory
            Call GotoApplicationDirectory()

            'Error handler to trap the temp.dat existant error
            Err.Clear()
            On Error Resume Next
            FileOpen(1, "temp.dat", OpenMode.Output)

            'If the error is that the file already exists ignore it
            If Err.Number > 0 And Err.Number <> 55 Then GoTo ErrorHandler
            FileClose(1)

            On Error GoTo ErrorHandler

            'Move the data to the temporary file
            alNumberOfSampleLocations = UBound(adDataValues)

            alFileNumber = FreeFile()
            FileOpen(alFileNumber, "temp.dat", OpenMode.Output)

            'Write the basic parameters.
            With aclsSADAConstants.GeospatialConstants
                Select Case alChosenInterpolationScheme
                    ' One row is written per sample location, starting at index 1. A scheme not
                    ' listed here leaves temp.dat created but empty.
                    Case .GeospatialTypeDefinitions.OrdinaryKriging, .GeospatialTypeDefinitions.CokrigingGeostatistics, .GeospatialTypeDefinitions.SgsimmGaussianSimulation
                        'Normal kriging
                        For alIndex = 1 To alNumberOfSampleLocations
                            PrintLine(alFileNumber, adDataEastings(alIndex), adDataNorthings(alIndex), adDataDepths(alIndex), adDataValues(alIndex))
                        Next alIndex
                    Case .GeospatialTypeDefinitions.LognormalKriging
                        For alIndex = 1 To alNumberOfSampleLocations
                            If abLogNormallyDistributed = True Then
                                ' Math.Log gives -Infinity for 0 and NaN for negative values.
                                ' These are written as they are, without raising an error.
                                PrintLine(alFileNumber, adDataEastings(alIndex), adDataNorthings(alIndex), adDataDepths(alIndex), System.Math.Log(adDataValues(alIndex)))
                            Else
                                'Write the unmodified values to the file
                                PrintLine(alFileNumber, adDataEastings(alIndex), adDataNorthings(alIndex), adDataDepths(alIndex), adDataValues(alIndex))
                            End If
                        Next alIndex
                    Case .GeospatialTypeDefinitions.SADAIDWMI_DEFAULT
                        'IDBM
                        For alIndex = 1 To alNumberOfSampleLocations
                            ' This layout has three columns and no depth column.
                            PrintLine(alFileNumber, adDataEastings(alIndex), adDataNorthings(alIndex), adDataValues(alIndex))
                        Next alIndex
                End Select
            End With

            'Close the file
            FileClose(alFileNumber)

            'Reset the error location
            .ErrorLocation = asTemporary

        End With
        Exit Sub

ErrorHandler:

        'An error occured while prepairing the data file.
        With aclsErrorReport
            'Update the error object
            .ErrorDescription = Err.Description
            .ErrorID = Err.Number
        End With

    End Sub
    Public Function Mean(ByRef adData() As Double) As Double
        'DESCRIPTION
        'This function will calculate the Mean of a data set and return
        'a Double value.

        'ADDITIONAL COMMENTS
        ' 4.0.0 11-21-2002

        Dim alIndex As Integer
        Dim alNumberOfPoints As Double
        Dim adValue As Double = 0

        On Error GoTo ErrorHandler

        'Find the Number of points
        alNumberOfPoints = UBound(adData)

        'Collect the Mean
        For alIndex = 1 To alNumberOfPoints
            adValue = adValue + adData(alIndex)
        Next alIndex
        Mean = adValue / alNumberOfPoints

        'Exit out of the function
        Exit Function

ErrorHandler:
        'An Error occured, return an error result
        Mean = 0


    End Function

End Module
