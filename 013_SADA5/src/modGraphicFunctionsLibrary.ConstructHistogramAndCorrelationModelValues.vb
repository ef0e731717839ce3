' Answers yes/no questions the drawing code asks: whether a picture type shows data values,
' whether a map has data plotted on it, and whether an interview needs an interpolation. It also
' builds the numbers behind histograms and correlation model curves. Other routines fit a
' world-coordinate scale to a picture box, expand pipe-delimited title templates, and copy one
' layer of grid results into a map structure's block arrays. None of the routines calls another.
' The histogram builder leaves its bin width in HistogramIncrement, which is declared outside
' these routines, and the arrays are filled and read from index 1.
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports VB = Microsoft.VisualBasic


Partial Module modGraphicFunctionsLibrary
    ''' <summary>
    ''' Returns True for the listed picture types and this program's data view maps. For variograms
    ''' the result depends on the sampling design and on hard data being present.
    ''' </summary>
    Public Function ContainsDataValues(ByRef alPictureContent As Integer, ByRef abSADAFileHasHardData As Boolean, ByRef alSamplingChoice As Integer, ByRef alChemicalId As Integer) As Boolean

        'for a super admin report, the plots will show data if hard data is present.
        Dim lclsSADAConstants As New clsSADAConstants
        Dim lclsPictureTypes As clsPictureTypes
        Dim lclsSamplingDesigns As clsSampleDesigns

        ' Starts False, so SimpleDesign and any variogram design not named below leave the answer
        ' False.
        ContainsDataValues = False

        lclsPictureTypes = lclsSADAConstants.PictureTypes

        ' Picture types are compared against members of a fresh constants object, so
        ' alPictureContent must carry one of those codes. Every named type except Variogram
        ' returns True whatever the other arguments are.
        Select Case alPictureContent
            Case lclsPictureTypes.BtoR_Variable_Map_1_WithData, lclsPictureTypes.AverageConcentration_eg_TCE__Map_4_WithData, lclsPictureTypes.BorederGUMBOModel, lclsPictureTypes.BorederGUMBOModel_3_X_3_ByAverages, lclsPictureTypes.BorederGUMBOModel_3_X_3_Diff, lclsPictureTypes.ProbabilisticCIMSmap, lclsPictureTypes.AllDataSet, lclsPictureTypes.Utility_IK, lclsPictureTypes.GetConfidenceInterval

                ContainsDataValues = True
            Case lclsPictureTypes.ProbabilityofExceeding, lclsPictureTypes.EstimatedContamination, lclsPictureTypes.ConfidenceOfDecision, lclsPictureTypes.RiskOfWrongDecision, lclsPictureTypes.AllDataSetDecisions, lclsPictureTypes.BayesianMapShowingClosestPoint
                ContainsDataValues = True
            Case lclsPictureTypes.TriangularDistributionFrameworkFromMedia
                ContainsDataValues = True
            Case lclsPictureTypes.Variogram
                lclsSamplingDesigns = lclsSADAConstants.SamplingDesigns
                'may want to add the user change model variogram
                Select Case alSamplingChoice
                    Case lclsSamplingDesigns.DraftVariographyDesign, lclsSamplingDesigns.DraftSamplingDesign, lclsSamplingDesigns.DraftMixOfVariographyAndAspatialDesign, lclsSamplingDesigns.DraftAspatialDesign
                        ' For these designs a variogram counts as showing data only when hard data
                        ' exist and a chemical is selected (id above 0). With an id of 0 or less
                        ' it stays False even when hard data exist.
                        ContainsDataValues = abSADAFileHasHardData And alChemicalId > 0 'may want to add data validation
                    Case lclsSamplingDesigns.FinalVariographyDesign
                        'show variogram for selected contaminant
                        ContainsDataValues = abSADAFileHasHardData And alChemicalId > 0
                    Case lclsSamplingDesigns.FinalSamplingDesign, lclsSamplingDesigns.DraftIncrementalSamplingDesign
                        ContainsDataValues = abSADAFileHasHardData And alChemicalId > 0
                    Case lclsSamplingDesigns.FinalIncrementalSamplingDesign, lclsSamplingDesigns.DraftMediaSamplingDesign
                        ContainsDataValues = abSADAFileHasHardData And alChemicalId > 0
                    Case lclsSamplingDesigns.Sampling
                        ' Sampling needs hard data only, with no chemical check; the ICMIST and
                        ' Variography designs below follow the same rule.
                        ContainsDataValues = abSADAFileHasHardData
                    Case lclsSamplingDesigns.SimpleDesign
                        'skip
                    Case lclsSamplingDesigns.DraftICMIST, lclsSamplingDesigns.Variography, lclsSamplingDesigns.FinalICMIST
                        ContainsDataValues = abSADAFileHasHardData
                End Select
                lclsSamplingDesigns = Nothing
            Case lclsPictureTypes.KrigingVariance
                ContainsDataValues = True
            Case lclsPictureTypes.Histogram, lclsPictureTypes.AddedArrowHistogram
                ContainsDataValues = True
            Case lclsPictureTypes.VariogramContour, lclsPictureTypes.VariogramBarChart
                ContainsDataValues = True
            Case lclsPictureTypes.VarioFirstRun, lclsPictureTypes.VarioCutoffRun
                ContainsDataValues = True
            Case Else
                ' This program's own pictures drawn from the data points (its data view maps, the
                ' empty site map aside) hold point values; the names above are none of them.
                ContainsDataValues = alPictureContent <> clsPictureTypes.EmptyPlotMap And IsaDataViewMap(alPictureContent, alSamplingChoice)
        End Select


        ' Only local references are dropped here; none of the ByRef arguments is written back.
        lclsPictureTypes = Nothing
        lclsSADAConstants = Nothing


    End Function
    Public Function MapHasDataPlottedInIt(ByRef alPictureContent As Integer, ByRef alSampleDesign As Integer, ByRef abSADAFileHasHardData As Boolean, ByRef alChemicalid As Integer, ByRef aclsInformationSet As clsInformationSet) As Boolean


        Dim lclsPictureTypes As clsPictureTypes
        Dim lclsSamplingDesigns As clsSampleDesigns
        Dim lclsSADAConstants As New clsSADAConstants

        ' Starts False, so unnamed picture types and SimpleDesign variograms report no data
        ' plotted. The hard-data flag matters only for a variogram whose information set has a
        ' layer subtype not listed further down.
        MapHasDataPlottedInIt = False

        lclsPictureTypes = lclsSADAConstants.PictureTypes

        Select Case alPictureContent
            Case lclsPictureTypes.AllDataSet

                MapHasDataPlottedInIt = True 'data set should always be available

            Case lclsPictureTypes.BtoR_Variable_Map_1_WithData, lclsPictureTypes.VariographyInputPoints, lclsPictureTypes.ProbabilityofExceeding, lclsPictureTypes.EstimatedContamination, lclsPictureTypes.ConfidenceOfDecision, lclsPictureTypes.RiskOfWrongDecision, lclsPictureTypes.TriangularDistributionFrameworkFromMedia

                MapHasDataPlottedInIt = True

            Case lclsPictureTypes.AllDataSetDecisions, lclsPictureTypes.BorederGUMBOModel, lclsPictureTypes.BorederGUMBOModel_3_X_3_ByAverages, lclsPictureTypes.BorederGUMBOModel_3_X_3_Diff

                MapHasDataPlottedInIt = True

            Case lclsPictureTypes.Minimize_The_Probability_of_Exceeding_Acceptable_Concentration_Given_Specified_Number_Of_Samples, lclsPictureTypes.UniformConditioningForAPointAndSupport, lclsPictureTypes.UniformConditioningForABlockAndSupport

                MapHasDataPlottedInIt = True

            Case lclsPictureTypes.PointConditionalMean_2001, lclsPictureTypes.BayesianMapShowingClosestPoint, lclsPictureTypes.UtilityTheory

                MapHasDataPlottedInIt = True

            Case lclsPictureTypes.ProbabilisticCIMSmap 'this is symbin

                MapHasDataPlottedInIt = True

            Case lclsPictureTypes.UserDefined
                ' For user-defined pictures the answer comes from the model object, so
                ' aclsInformationSet and its UserDefinedModel must be set before this case is
                ' reached.
                MapHasDataPlottedInIt = aclsInformationSet.UserDefinedModel.ModelWillHaveDataPlottedWithIt

            Case lclsPictureTypes.Variogram  'this has to consider whether the map is from draft or from final variogram; because the map from draft variogram should not have data or blocks...
                lclsSamplingDesigns = lclsSADAConstants.SamplingDesigns
                ' The designs in the long list below are decided by the information set's layer
                ' subtype. The other named designs return True without looking at it.
                Select Case alSampleDesign
                    Case lclsSamplingDesigns.SimpleDesign
                        'skip
                    Case lclsSamplingDesigns.Variography, lclsSamplingDesigns.Sampling
                        MapHasDataPlottedInIt = True

                    Case lclsSamplingDesigns.DraftAspatialDesign, lclsSamplingDesigns.FinalAspatialDesign, lclsSamplingDesigns.DraftBinnedVariographyDesign, lclsSamplingDesigns.FinalBinnedVariographyDesign
                        MapHasDataPlottedInIt = True  'values and blocks show at first screen in variogram map

                    Case lclsSamplingDesigns.DraftICMIST, lclsSamplingDesigns.FinalICMIST
                        MapHasDataPlottedInIt = True

                    Case lclsSamplingDesigns.DraftVariographyDesign, lclsSamplingDesigns.DraftSamplingDesign, lclsSamplingDesigns.DraftMixOfVariographyAndAspatialDesign, lclsSamplingDesigns.FinalVariographyDesign, lclsSamplingDesigns.FinalSamplingDesign, lclsSamplingDesigns.FinalMixOfVariographyAndAspatialDesign, lclsSamplingDesigns.DraftIncrementalSamplingDesign, lclsSamplingDesigns.FinalIncrementalSamplingDesign, lclsSamplingDesigns.DraftMediaSamplingDesign, lclsSamplingDesigns.FinalMediaSamplingDesign, lclsSamplingDesigns.DraftResidualVariographic, lclsSamplingDesigns.FinalResidualVariographic, lclsSamplingDesigns.ExpertSamplingResolution
                        ' SingleLayer, REG_MULTI and Inc_SINGLE defer to the user-defined model
                        ' flag, and MCS_MULTI never shows data. Any other subtype falls back to
                        ' whether the file has hard data.
                        Select Case aclsInformationSet.DataSubtype
                            Case clsInformationSet.eLayerDataType.SingleLayer, clsInformationSet.eLayerDataType.REG_MULTI, clsInformationSet.eLayerDataType.Inc_SINGLE
                                'can graph the variogram if data satisfy conditions
                                MapHasDataPlottedInIt = aclsInformationSet.UserDefinedModel.ModelWillHaveDataPlottedWithIt
                            Case clsInformationSet.eLayerDataType.MCS_MULTI
                                MapHasDataPlottedInIt = False
                            Case Else
                                MapHasDataPlottedInIt = abSADAFileHasHardData
                        End Select
                End Select

                lclsSamplingDesigns = Nothing

        End Select

        lclsPictureTypes = Nothing
        lclsSADAConstants = Nothing

    End Function
    Public Function InterviewRequiresAnInterpolation(ByRef alInterviewID As Integer, ByRef alSamplingChoice As Integer) As Boolean
        'SADA canned reports typically screen increments. Canned report interviews can be those with or without a layer specified (i.e. tell what layer)

        Dim lclsSADAConstants As New clsSADAConstants
        Dim lclsInterviewTypes As clsInterviewTypes


        ' Defaults to False, so any interview not named below needs no interpolation. So does a
        ' Multi_Layer_Sample_Design with any other sampling choice.
        InterviewRequiresAnInterpolation = False



        lclsInterviewTypes = lclsSADAConstants.InterviewTypes
        With lclsInterviewTypes

            Select Case alInterviewID
                Case .HighAndLow, .Data_95_UCL, .Full_Data_Review, .Power_Curve
                    InterviewRequiresAnInterpolation = True
                Case .Estimate_Local, .LocalMean_with_UCLStdDev, .Estimation_Spatial_Distribution, .Estimation_Confidence_Interval
                    InterviewRequiresAnInterpolation = True
                Case .Estimate_Local_Probabilistic, .Estimation_Spatial_Uncertainty, .Spatial_Average_w_Uncertainty
                    InterviewRequiresAnInterpolation = True
                Case .Multi_Layer_Sample_Design
                    ' Inside the With block these design codes are read from the interview-types
                    ' object, so alSamplingChoice is compared against that object's members.
                    Select Case alSamplingChoice
                        Case .FinalIncrementalSamplingDesign
                            InterviewRequiresAnInterpolation = True
                        Case .FinalMediaSamplingDesign, .FinalMixOfVariographyAndAspatialDesign
                            InterviewRequiresAnInterpolation = True
                    End Select
            End Select


        End With

        lclsInterviewTypes = Nothing
        lclsSADAConstants = New clsSADAConstants

    End Function
    Public Sub RemoveReadyPicture(ByRef afrmMap As frmMap)


    End Sub

    ''' <summary>
    ''' Writes the picture box image to a temporary file and runs an external converter from the
    ''' program directory to produce the target file, then deletes the temporary file. Success or
    ''' failure comes back through strErrorMessage_BlankIfNoErrors rather than as a raised
    ''' exception.
    ''' </summary>
    Public Sub SavePictureBoxImagetoJPEG_YouNeedConversionProgramInAppPath(ByRef pbx As PictureBox, ByRef strFileName_WithExtension As String, ByRef strErrorMessage_BlankIfNoErrors As String)

        ' Any runtime error, including a picture box whose Image is Nothing, jumps to ErrHandler,
        ' which fills in the error text.
        On Error GoTo ErrHandler

        Dim strTempBitMapPicture As String
        Dim strShellingCommand_1 As String
        Dim strShellingCommand As String


        ' The temporary name is the target name with _tempBitMap appended, so map.jpg is first
        ' saved as map.jpg_tempBitMap beside the target.
        strTempBitMapPicture = strFileName_WithExtension & "_tempBitMap"
        pbx.Image.Save(strTempBitMapPicture)

        ' Chr(34) wraps the executable and both paths in double quotes, so paths with spaces reach
        ' the converter as single arguments. The converter gets the temporary file first and the
        ' target file second.
        strShellingCommand_1 = Chr(34) & SADADirectoryLocation() & "\ConvertBMPtoJPG.exe" & Chr(34)
        strShellingCommand = strShellingCommand_1 & " " & Chr(34) & strTempBitMapPicture & Chr(34) & " " & Chr(34) & strFileName_WithExtension & Chr(34)

        ' The temporary file is deleted only after ShellAndWait returns. A failure in Kill also
        ' lands in ErrHandler and reports an error, even if the target file was already written.
        ShellAndWait(strShellingCommand, 6S, -1S)
        Kill(strTempBitMapPicture)
        strErrorMessage_BlankIfNoErrors = ""
        Exit Sub

ErrHandler:
        strErrorMessage_BlankIfNoErrors = "Error " & Err.Number & ": " & Err.Description
        ' Resume Next inside the handler lets the cleanup Kill fail quietly, for example when
        ' Image.Save failed before the temporary file existed.
        On Error Resume Next
        Kill(strTempBitMapPicture)

    End Sub
    Public Sub ConstructHistogramValues(ByRef adDataValues() As Double, ByRef abIncludeDataID_UsedOnlyIfUseAllDataIsFalse() As Boolean, ByRef abUseAllData As Boolean, ByRef adTheBins() As Double, ByRef alTheFrequencies() As Integer, ByRef alNumberOfIncrements As Integer)

        'Uses data array adDataValues with true/false include array abIncludeDataID

        Dim liIndex As Integer 'counters
        Dim liBinIndex As Integer
        Dim liFrequencyIndex As Integer
        Dim ldMin, ldMax, ld1, ldDistance As Double
        Dim ldDataArray() As Double
        Dim livDataNumber As Integer
        Dim liUpperBound As Integer
        Dim liHighestFrequency, liLowestFrequency, liTotalFrequency As Integer
        Dim ldGreaterthanXArray(alNumberOfIncrements + 1) As Integer
        Dim ldTableRatio As Double
        ' Entries equal to NODATA are left out of the minimum, maximum and counts. They are still
        ' counted in livDataNumber, which later scales the frequencies.
        Const NODATA As Double = -1.0E+20

        'Argument verification

        'make sure have data
        On Error Resume Next
        ' UBound raises an error when adDataValues was never dimensioned, and the routine then
        ' returns with every output untouched. Because Resume Next stays on to the end, any later
        ' runtime error skips its statement instead of stopping the routine.
        liUpperBound = UBound(adDataValues)
        If Err.Number > 0 Then Exit Sub
        livDataNumber = 0
        'Get the data that are needed for histogram
        If abUseAllData Then
            'Determined by the user
            ReDim ldDataArray(liUpperBound)
            ' Data start at index 1, so the upper bound is also the value count and element 0 is
            ' never copied.
            livDataNumber = liUpperBound
            For liIndex = 1 To liUpperBound
                ldDataArray(liIndex) = adDataValues(liIndex)
            Next liIndex
        Else
            ' Include flags are matched to data by index, so the flag array needs at least the
            ' same upper bound. Selected values are packed from index 1 by growing ldDataArray one
            ' slot per hit.
            For liIndex = 1 To liUpperBound
                If abIncludeDataID_UsedOnlyIfUseAllDataIsFalse(liIndex) Then
                    livDataNumber = livDataNumber + 1 'number of data used in the calculation

                    ReDim Preserve ldDataArray(livDataNumber)
                    ldDataArray(livDataNumber) = adDataValues(liIndex)
                End If
            Next liIndex
        End If


        ' With no selected values nothing below runs, so adTheBins, alTheFrequencies and
        ' HistogramIncrement keep whatever they held before the call.
        If livDataNumber > 0 Then
            'Determine minimum and maximum
            ldMin = 10 ^ 20
            ' Starting at plus and minus 1E20 and skipping NODATA, the first valid value sets both
            ' limits, and NODATA can never set the histogram range.
            ldMax = -10 ^ 20
            For liIndex = 1 To livDataNumber
                If ldDataArray(liIndex) <> NODATA Then

                    ldMin = Min(ldDataArray(liIndex), ldMin)
                    ldMax = Max(ldDataArray(liIndex), ldMax)
                End If
            Next liIndex
            'Calculate range
            ldDistance = System.Math.Abs(ldMax - ldMin)
            'Increment
            HistogramIncrement = ldDistance / (alNumberOfIncrements - 1)

            'Determine frequencies
            ReDim Preserve adTheBins(alNumberOfIncrements)
            ' Dividing the range by alNumberOfIncrements - 1 puts the first bin start on the
            ' minimum and the last on the maximum. Both output arrays are resized to
            ' alNumberOfIncrements; Preserve keeps old entries, but entries 1 to
            ' alNumberOfIncrements are overwritten below.
            ReDim Preserve alTheFrequencies(alNumberOfIncrements)

            ' Bin i starts at min + (i - 1) × width. Example: data ranging from 2 to 8 with 4
            ' increments give a width of 2 and starts 2, 4, 6, 8.
            For liBinIndex = 1 To alNumberOfIncrements
                adTheBins(liBinIndex) = ldMin + (liBinIndex - 1) * HistogramIncrement
                alTheFrequencies(liBinIndex) = 0
            Next liBinIndex

            ' Each entry counts the valid values strictly below that bin's start, so these are
            ' cumulative counts; bin 1 starts at the minimum, so its count is always 0. The top bin
            ' starts at the maximum, so its entry counts every valid value, each one at the maximum
            ' included.
            For liBinIndex = 1 To alNumberOfIncrements
                ldGreaterthanXArray(liBinIndex) = 0
                For liIndex = 1 To livDataNumber
                    If ldDataArray(liIndex) <> NODATA Then
                        If ldDataArray(liIndex) < adTheBins(liBinIndex) Or liBinIndex = alNumberOfIncrements Then
                            ldGreaterthanXArray(liBinIndex) = ldGreaterthanXArray(liBinIndex) + 1
                        End If
                    End If
                Next liIndex
            Next liBinIndex
            ' Frequency of bin i is the number of values from its own start up to the next bin
            ' start, so the top bin, which starts at the maximum, stays 0. Example: data 1,2,3,4
            ' with 4 increments gives bins 1,2,3,4, cumulative counts 0,1,2,4 and frequencies
            ' 1,1,2,0.
            For liBinIndex = 2 To alNumberOfIncrements
                alTheFrequencies(liBinIndex - 1) = ldGreaterthanXArray(liBinIndex) - ldGreaterthanXArray(liBinIndex - 1)
            Next liBinIndex

            ' The sums below run over all bins, the always-zero top bin included, so the lowest
            ' frequency is always 0. The total equals the number of valid values, because the
            ' differences add up to the top bin's cumulative count.
            liTotalFrequency = 0
            liLowestFrequency = alTheFrequencies(1)
            liHighestFrequency = alTheFrequencies(1)

            For liIndex = 1 To alNumberOfIncrements
                If liHighestFrequency < alTheFrequencies(liIndex) Then
                    liHighestFrequency = alTheFrequencies(liIndex)
                End If

                If liLowestFrequency > alTheFrequencies(liIndex) Then
                    liLowestFrequency = alTheFrequencies(liIndex)
                End If
                liTotalFrequency = liTotalFrequency + alTheFrequencies(liIndex)
            Next liIndex
            ' A zero total occurs when no selected value is valid or there is only one increment.
            ' It is raised to 1 so the ratio never divides by zero.
            If liTotalFrequency = 0 Then
                liTotalFrequency = 1
            End If
            ' The ratio rescales the counts so they add up to livDataNumber, which includes NODATA
            ' entries. For example, 5 selected values with one NODATA give a total of 4 and a
            ' ratio of 1.25; with no NODATA the ratio is 1 and the counts are unchanged.
            ldTableRatio = livDataNumber / liTotalFrequency

            For liIndex = 1 To alNumberOfIncrements
                ' With Option Strict Off the scaled Double is converted back to Integer on
                ' assignment, rounding to the nearest whole number with ties to even. For example,
                ' 2 × 1.25 = 2.5 becomes 2.
                alTheFrequencies(liIndex) = ldTableRatio * alTheFrequencies(liIndex)
            Next liIndex
            liLowestFrequency = CInt(ldTableRatio * liLowestFrequency)
            liHighestFrequency = CInt(ldTableRatio * liHighestFrequency)
        End If
    End Sub


    Public Sub ConstructCorrelationModelValues(ByRef aclsVariographyCutoff As clsVariographyCutoff, ByRef adMaximumDistance As Double, ByRef alDiscretizationLevel As Integer, ByRef adEstimate(,) As Double, ByRef adDistance() As Double, ByRef alNumberOfModelLines As Integer, ByRef abOnlyFirstModelIsUsed As Boolean)
        'abOnlyFirstModelIsUsed will be returned if the user specified only one model; in this case there should be only one line displayed in the graphics

        Dim liLineCounter As Integer
        Dim liCounterDiscretizationLevel As Integer
        Dim ldSpherical, ldExponential, ldGaussian, ld1 As Double

        Dim liModel As Integer
        Dim lIndex As Integer
        Dim ldLag As Double
        Dim ldContribution, ldEffectiveRange(3) As Double

        ' Starts False. It ends True only when the first structure is present and the second is
        ' absent, since StructureID -999 marks an absent structure. It stays False when neither
        ' structure is present.
        abOnlyFirstModelIsUsed = False

        'Construct model array
        For liCounterDiscretizationLevel = 1 To alDiscretizationLevel
            ' Lags are spaced evenly from 0 to adMaximumDistance over alDiscretizationLevel
            ' points, so the level count must be at least 2. Example: 11 levels and a maximum of
            ' 100 give lags 0, 10, 20 and so on up to 100.
            ldLag = (liCounterDiscretizationLevel - 1) * 1 / (alDiscretizationLevel - 1) * adMaximumDistance
            For liLineCounter = 1 To alNumberOfModelLines
                ' Each cell is rebuilt from zero as the sum of the first structure, the second
                ' structure and the nugget.
                adEstimate(liCounterDiscretizationLevel, liLineCounter) = 0

                'BuildFirstModel
                If aclsVariographyCutoff.CorrelationFirst.StructureID <> -999 Then
                    abOnlyFirstModelIsUsed = True 'cool this only returns the first model; so when not first model returns false
                    liModel = aclsVariographyCutoff.CorrelationFirst.StructureID
                    ldEffectiveRange(1) = aclsVariographyCutoff.CorrelationFirst.MajorRange
                    ldEffectiveRange(2) = aclsVariographyCutoff.CorrelationFirst.MinorRange
                    ldContribution = aclsVariographyCutoff.CorrelationFirst.Contribution

                    'Spherical
                    If liModel = 1 Then
                        ' Structure ids 1, 2 and 3 select spherical, exponential and Gaussian; any
                        ' other id adds nothing, though the nugget is still added. Spherical
                        ' example: contribution 1, range 100 and lag 50 give 1.5 × 0.5 - 0.5 ×
                        ' 0.125 = 0.6875, and from the range onward the value stays at the full
                        ' contribution.
                        If ldLag < ldEffectiveRange(liLineCounter) Then
                            ld1 = ldContribution * (1.5 * (ldLag / ldEffectiveRange(liLineCounter)) - 0.5 * (ldLag / ldEffectiveRange(liLineCounter)) ^ 3)
                        Else
                            ld1 = ldContribution
                        End If
                        adEstimate(liCounterDiscretizationLevel, liLineCounter) = adEstimate(liCounterDiscretizationLevel, liLineCounter) + ld1
                    End If

                    'Exponential
                    If liModel = 2 Then
                        ' The exponential form only approaches the contribution. At a lag equal to
                        ' the range it gives 1 - e^-1, about 0.632 of it.
                        ldExponential = ldContribution * (1 - System.Math.Exp(-(ldLag / ldEffectiveRange(liLineCounter))))
                        adEstimate(liCounterDiscretizationLevel, liLineCounter) = adEstimate(liCounterDiscretizationLevel, liLineCounter) + ldExponential
                    End If

                    'Gaussian
                    If liModel = 3 Then
                        ' The Gaussian form also reaches about 0.632 of the contribution at a lag
                        ' equal to the range, but it rises more slowly near zero. For example, lag
                        ' 50 and range 100 give 1 - e^-0.25, about 0.221.
                        ldGaussian = ldContribution * (1 - System.Math.Exp(-(ldLag ^ 2 / ldEffectiveRange(liLineCounter) ^ 2)))
                        adEstimate(liCounterDiscretizationLevel, liLineCounter) = adEstimate(liCounterDiscretizationLevel, liLineCounter) + ldGaussian
                    End If

                End If

                'BuildSecondModel
                If aclsVariographyCutoff.CorrelationSecond.StructureID <> -999 Then
                    ' The second structure reuses the same three formulas and adds to the first.
                    ' It overwrites the ranges and contribution read for the first, which is fine
                    ' because the first's share is already in the cell.
                    abOnlyFirstModelIsUsed = False 'cool this only returns the first model; so when not first model returns false
                    liModel = aclsVariographyCutoff.CorrelationSecond.StructureID
                    ldEffectiveRange(1) = aclsVariographyCutoff.CorrelationSecond.MajorRange
                    ldEffectiveRange(2) = aclsVariographyCutoff.CorrelationSecond.MinorRange
                    ldContribution = aclsVariographyCutoff.CorrelationSecond.Contribution

                    'Spherical
                    If liModel = 1 Then
                        If ldLag < ldEffectiveRange(liLineCounter) Then
                            ld1 = ldContribution * (1.5 * (ldLag / ldEffectiveRange(liLineCounter)) - 0.5 * (ldLag / ldEffectiveRange(liLineCounter)) ^ 3)
                        Else
                            ld1 = ldContribution
                        End If
                        adEstimate(liCounterDiscretizationLevel, liLineCounter) = adEstimate(liCounterDiscretizationLevel, liLineCounter) + ld1
                    End If

                    'Exponential
                    If liModel = 2 Then
                        ldExponential = ldContribution * (1 - System.Math.Exp(-(ldLag / ldEffectiveRange(liLineCounter))))
                        adEstimate(liCounterDiscretizationLevel, liLineCounter) = adEstimate(liCounterDiscretizationLevel, liLineCounter) + ldExponential
                    End If

                    'Gaussian
                    If liModel = 3 Then
                        ldGaussian = ldContribution * (1 - System.Math.Exp(-(ldLag ^ 2 / ldEffectiveRange(liLineCounter) ^ 2)))
                        adEstimate(liCounterDiscretizationLevel, liLineCounter) = adEstimate(liCounterDiscretizationLevel, liLineCounter) + ldGaussian
                    End If
                End If

                'Add the nugget
                adEstimate(liCounterDiscretizationLevel, liLineCounter) = adEstimate(liCounterDiscretizationLevel, liLineCounter) + aclsVariographyCutoff.Nugget
                ' The distance is written once per model line with the same lag, so adDistance(k)
                ' always ends up holding the lag of level k.
                adDistance(liCounterDiscretizationLevel) = ldLag
            Next liLineCounter
        Next liCounterDiscretizationLevel
    End Sub
    Public Sub DetermineGISPictureScaling(ByRef apbxGraphicsPictureBox As PictureBox, ByRef advarObjectsHorizontalMinimum As Double, ByRef advarObjectsHorizontalMaximum As Double, ByRef advarObjectsVerticalMinimum As Double, ByRef advarObjectsVerticalMaximum As Double, ByRef advarScaleTop As Double, ByRef advarScaleHeight As Double, ByRef advarScaleWidth As Double, ByRef advarScaleLeft As Double)

        Dim ldDataHeight, ldDataWidth, ldPictureHeight, ldPictureWidth, ldPictureAspectRatio, ldDataAspectRatio As Double
        Dim ldMaxDataHorizontal, ldMinDataHorizontal, ldMaxDataVertical, ldMinDataVertical As Double 'data limits after extending boundary limits
        Dim liIndex As Integer

        ' Only the picture box's width-to-height ratio reaches the results. The returned scale is
        ' in data coordinates.
        ldPictureHeight = System.Math.Abs(apbxGraphicsPictureBox.Height)
        ldPictureWidth = apbxGraphicsPictureBox.Width
        'Calculate picture aspect ratio
        ldPictureAspectRatio = ldPictureWidth / ldPictureHeight

        'add 2.5% to the right, 2.5% to the left, 2.5% below and 2.5% above the data points
        ldDataHeight = advarObjectsVerticalMaximum - advarObjectsVerticalMinimum
        ldDataWidth = advarObjectsHorizontalMaximum - advarObjectsHorizontalMinimum

        ' Padding is 2.5% of the data extent on each side, so x from 0 to 100 becomes -2.5 to
        ' 102.5, and y from 0 to 50 becomes -1.25 to 51.25.
        ldMinDataHorizontal = advarObjectsHorizontalMinimum - 2.5 / 100 * ldDataWidth
        ldMaxDataHorizontal = advarObjectsHorizontalMaximum + 2.5 / 100 * ldDataWidth

        ldMinDataVertical = advarObjectsVerticalMinimum - 2.5 / 100 * ldDataHeight
        ldMaxDataVertical = advarObjectsVerticalMaximum + 2.5 / 100 * ldDataHeight

        'Recalculate data height and width
        ldDataHeight = ldMaxDataVertical - ldMinDataVertical

        ldDataWidth = ldMaxDataHorizontal - ldMinDataHorizontal

        'Calculate aspect ratio.  Want it to maintain at least 5% more on the minimum and maximum x and y.
        'The other dimension can be larger than 5% on each side
        ldDataAspectRatio = ldDataWidth / ldDataHeight

        ' The dimension that limits the fit keeps the padded data extent, and the other is
        ' enlarged to match the picture ratio. Example: padded data 105 wide and 52.5 high (ratio
        ' 2) in a 400 by 100 picture (ratio 4) keep height 52.5 and get width 210.
        If ldDataAspectRatio >= ldPictureAspectRatio Then
            advarScaleWidth = ldDataWidth
            advarScaleHeight = advarScaleWidth * (1 / ldPictureAspectRatio)
        Else
            advarScaleHeight = ldDataHeight
            advarScaleWidth = advarScaleHeight * ldPictureAspectRatio
        End If

        'correct the left and top so that the extra width and height is put on all sides
        advarScaleLeft = ldMinDataHorizontal - (advarScaleWidth - ldDataWidth) / 2
        ' The extra extent is split evenly on both sides; continuing the example, left = -2.5 -
        ' (210 - 105) / 2 = -55 and top = 51.25. Top is the upper vertical edge, and the height is
        ' returned negative, so moving from the top by the height goes down through smaller
        ' vertical values.
        advarScaleTop = ldMaxDataVertical + (advarScaleHeight - ldDataHeight) / 2

        advarScaleHeight = -advarScaleHeight

        On Error Resume Next
    End Sub
    Public Function ResultingTitle(ByRef asTitleString As String, ByRef alTitleID As Integer, ByRef alPictureContent As Integer, ByRef abPartiallyResolveForResultsGallery As Boolean, Optional ByRef asContaminantName As String = "", Optional ByRef asCasNumber As String = "", Optional ByRef aclsMediaData As clsMediaData = Nothing, Optional ByRef acolCurrentLayers As colLayer = Nothing, Optional ByRef aclsGeospatialParameters As clsGeospatialParameters = Nothing, Optional ByRef asPrimaryEastingColumnName As String = "", Optional ByRef asPrimaryNorthingColumnName As String = "", Optional ByRef asPrimaryVerticalColumnName As String = "", Optional ByRef alNewSamplingChoice As Integer = 0, Optional ByRef aclsAnalysisTypes As clsAnalysisTypes = Nothing, Optional ByRef alDecisionFrameworkScale As Integer = 0, Optional ByRef aclsRiskParameters As clsRiskParameters = Nothing, Optional ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters = Nothing, Optional ByRef adIKCutoffValue As Double = 0.0#, Optional ByRef asSelectedCriteriaFieldName As String = "", Optional ByRef adSelectedCriteriaValue As Double = 0.0#, Optional ByRef asCoAnalyteName As String = "") As String

        ' Copies the template one character at a time. Text between a pair of pipes is a key,
        ' replaced by TitleFunction's text for that key, with every optional context argument
        ' passed on. Example: "Map of |X|" becomes "Map of " followed by whatever TitleFunction
        ' returns for X.
        Dim liPreviousCharacter, liIndex, liLength As Integer
        Dim lsReturnedTitle As String

        lsReturnedTitle = ""
        liLength = Len(asTitleString)

        For liIndex = 1 To liLength

            If Mid(asTitleString, liIndex, 1) = "|" Then
                ' The For variable is moved by hand past the opening pipe and then on to the
                ' closing pipe. Next then steps past the closing pipe, so neither pipe is copied
                ' into the result.
                liIndex = liIndex + 1
                liPreviousCharacter = liIndex
                Do Until Mid(asTitleString, liIndex, 1) = "|"
                    liIndex = liIndex + 1
                    ' An opening pipe with no closing pipe abandons the whole title and returns
                    ' the error text instead.
                    If liIndex > liLength Then
                        ResultingTitle = "Error in Title Function"
                        Exit Function
                    End If
                Loop
                Dim liEndingCharacter As Integer = liIndex - 1
                Dim lsTitleKey As String = Mid(asTitleString, liPreviousCharacter, liEndingCharacter - liPreviousCharacter + 1)


                ' For the results gallery the Layer Value key is written back as " |Layer Value|",
                ' leading space included, so it can be resolved later. Every other key is resolved
                ' now.
                If lsTitleKey = "Layer Value" And abPartiallyResolveForResultsGallery Then
                    lsReturnedTitle = lsReturnedTitle & " |Layer Value|"
                Else
                    lsReturnedTitle = lsReturnedTitle & _
                                      TitleFunction(lsTitleKey, alTitleID, alPictureContent, aclsRiskParameters, alNewSamplingChoice, aclsEcologicalRiskParameters, asPrimaryEastingColumnName, asPrimaryNorthingColumnName, asPrimaryVerticalColumnName, adIKCutoffValue, alDecisionFrameworkScale, aclsAnalysisTypes, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, asSelectedCriteriaFieldName, adSelectedCriteriaValue, asCoAnalyteName)
                    'pars this and only writes it to the return string if necessary
                End If
            Else
                lsReturnedTitle = lsReturnedTitle & Mid(asTitleString, liIndex, 1)
            End If
        Next liIndex

        Return lsReturnedTitle
    End Function
    Public Sub SetTheBlockStructureForModeledResults(ByRef aTheMap As clsMapStructure, ByRef aclsGridDefinition As clsGridDefinition, ByRef acolLayers As colLayer, ByRef aclsPictureProperties As clsPictureProperties, ByRef alZLevel As Integer, ByRef abIncludeBlock() As Boolean, ByRef adTheEstimatedValues() As Double)

        'it occurs to me that the results array array may not be properly initailized.  But then being given a value that would effect the plot
        'not that there is a problem

        Dim liRow, liColumn, liArrayCounter As Integer
        Dim liNumberOfColumns As Integer = aclsGridDefinition.NumberOfX
        Dim liNumberOfRows As Integer = aclsGridDefinition.NumberOfY
        Dim liNumberOfLayers As Integer = acolLayers.NumberOfLayers
        Dim liBlockCounter As Integer

        'Reset the block counter
        liBlockCounter = 0

        ' Copies one horizontal layer of a flat grid result into the map, together with the grid's
        ' block counts, block sizes and origin. The caption shows columns x rows x layers and
        ' their product, for example "Blocks: 10 x 5 x 3=150".
        aTheMap.BlockResolutionCaption = "Blocks: " & liNumberOfColumns & " x " & liNumberOfRows & " x " & liNumberOfLayers & "=" & liNumberOfColumns * liNumberOfRows * liNumberOfLayers

        aTheMap.NumberOfHorizontalBlocks = liNumberOfColumns
        aTheMap.NumberOfVerticalBlocks = liNumberOfRows
        aTheMap.HorizontalBlockSize = aclsGridDefinition.XSize
        aTheMap.VerticalBlockSize = aclsGridDefinition.YSize
        aTheMap.HorizontalBlockStart = aclsGridDefinition.Xbegin
        aTheMap.VerticalBlockStart = aclsGridDefinition.Ybegin

        'Fill the array
        For liRow = 1 To liNumberOfRows
            For liColumn = 1 To liNumberOfColumns
                ' The flat arrays hold layer after layer, each stored row by row. Example: with 10
                ' columns and 5 rows, layer 2, row 3, column 4 gives 50 + 20 + 4 = 74, so both
                ' input arrays must reach index alZLevel × columns × rows.
                liArrayCounter = (alZLevel - 1) * liNumberOfColumns * liNumberOfRows + (liRow - 1) * liNumberOfColumns + liColumn
                ' The block counter runs from 1 to columns × rows in row order whatever the layer,
                ' so the map's arrays hold only the chosen layer.
                liBlockCounter = liBlockCounter + 1

                aTheMap.IncludeTheBlock(liBlockCounter) = abIncludeBlock(liArrayCounter)

                aTheMap.BlockValue(liBlockCounter) = adTheEstimatedValues(liArrayCounter)


            Next liColumn
        Next liRow
    End Sub
    Public Sub SetTheBlockStructureForUserDefinedResults(ByRef aTheMap As clsMapStructure, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsPictureProperties As clsPictureProperties, ByRef alZLevel As Integer, ByRef alUserDefinedValues(,,) As Integer)

        Dim liRow, liColumn, liArrayCounter As Integer
        Dim liNumberOfColumns As Integer = aclsGeospatialParameters.GridDefinition.NumberOfX
        Dim liNumberOfRows As Integer = aclsGeospatialParameters.GridDefinition.NumberOfY
        Dim liNumberOfLayers As Integer = aclsGeospatialParameters.Layers.Count
        Dim liBlockCounter As Integer

        'Reset the block counter
        liBlockCounter = 0

        ' Unlike the other block routines, the caption lists rows, columns and layers separately
        ' with no product. The layer count comes from the Layers collection.
        aTheMap.BlockResolutionCaption = "Rows: " & liNumberOfRows & " Columns:  " & liNumberOfColumns & " Layers: " & liNumberOfLayers
        aTheMap.NumberOfHorizontalBlocks = liNumberOfColumns
        aTheMap.NumberOfVerticalBlocks = liNumberOfRows
        aTheMap.HorizontalBlockSize = aclsGeospatialParameters.GridDefinition.XSize
        aTheMap.VerticalBlockSize = aclsGeospatialParameters.GridDefinition.YSize
        aTheMap.HorizontalBlockStart = aclsGeospatialParameters.GridDefinition.Xbegin
        aTheMap.VerticalBlockStart = aclsGeospatialParameters.GridDefinition.Ybegin

        For liRow = 1 To liNumberOfRows
            For liColumn = 1 To liNumberOfColumns
                liBlockCounter = liBlockCounter + 1

                ' Every block is included. Values are read from the three-dimensional array by
                ' layer, row and column, so no flat index is needed.
                aTheMap.IncludeTheBlock(liBlockCounter) = True
                aTheMap.BlockValue(liBlockCounter) = alUserDefinedValues(alZLevel, liRow, liColumn)

            Next liColumn

        Next liRow
    End Sub
    Public Sub SetTheBlockStructureForGridView(ByRef aTheMap As clsMapStructure, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsPictureProperties As clsPictureProperties, ByRef alZLevel As Integer, ByRef abIncludeBlock() As Boolean)

        Dim liRow, liColumn, liArrayCounter As Integer
        Dim liNumberOfColumns As Integer = aclsGeospatialParameters.GridDefinition.NumberOfX
        Dim liNumberOfRows As Integer = aclsGeospatialParameters.GridDefinition.NumberOfY
        Dim liNumberOfLayers As Integer = aclsGeospatialParameters.Layers.Count
        Dim liBlockCounter As Integer

        'Reset the block counter
        liBlockCounter = 0

        aTheMap.BlockResolutionCaption = "Blocks: " & liNumberOfColumns & " x " & liNumberOfRows & " x " & liNumberOfLayers & "=" & liNumberOfColumns * liNumberOfRows * liNumberOfLayers

        aTheMap.NumberOfHorizontalBlocks = liNumberOfColumns
        aTheMap.NumberOfVerticalBlocks = liNumberOfRows
        aTheMap.HorizontalBlockSize = aclsGeospatialParameters.GridDefinition.XSize
        aTheMap.VerticalBlockSize = aclsGeospatialParameters.GridDefinition.YSize
        aTheMap.HorizontalBlockStart = aclsGeospatialParameters.GridDefinition.Xbegin
        aTheMap.VerticalBlockStart = aclsGeospatialParameters.GridDefinition.Ybegin

        For liRow = 1 To liNumberOfRows
            For liColumn = 1 To liNumberOfColumns
                ' Uses the same flat layer-then-row indexing as the modeled-results routine. Only
                ' inclusion flags are copied; BlockValue is not set here.
                liArrayCounter = (alZLevel - 1) * liNumberOfColumns * liNumberOfRows + (liRow - 1) * liNumberOfColumns + liColumn
                liBlockCounter = liBlockCounter + 1

                aTheMap.IncludeTheBlock(liBlockCounter) = abIncludeBlock(liArrayCounter)

            Next liColumn
        Next liRow

    End Sub


End Module
