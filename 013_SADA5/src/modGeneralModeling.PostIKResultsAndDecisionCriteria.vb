' Loads post-kriging block results from a text file into a flat results array, and picks the
' decision goal for the selected analysis type. It also builds centre-point coordinate arrays for
' the blocks flagged for kriging and resets an ellipgrid settings object to default values.
' ReadPostIKResults places each value read at a global index built from layer, super-block and
' in-block position. RetrieveDecisionCriteria writes its result into the remedial design object
' and records it in the result documentation. On failure it instead sets an error ID on the shared
' error report and returns early, so callers must check that report after the call.
' ReturnBlockSystemAsPointArraysForThreeDimensionalEllipgrid makes two passes over the same layer,
' row and column order: one to count the active blocks and one to fill the arrays.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Math
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Office.Core
Imports System.Security.AccessControl

Partial Module modGeneralModeling

	''' <summary>
	''' Reads alNumY rows of alNumX values, with X varying fastest, from postik.out for one
	''' super-block of one layer. Each value is written into adPostIKResults at its position in the
	''' whole multi-layer grid. alNumX and alNumY can be smaller than the super-block size, so
	''' partial super-blocks at the grid edge are handled. Values must appear in the file in exactly
	''' this row-by-row order.
	''' </summary>
	Public Sub ReadPostIKResults(ByRef alNumX As Integer, ByRef alNumY As Integer, ByRef alNumZ As Integer, ByRef alTotalNumberOfXBlocks As Integer, ByRef alTotalNumberOfYBlocks As Integer, ByRef llXSuperBlockId As Integer, ByRef llYSuperBlockId As Integer, ByRef alNumberOfBlocksInASuperBlockInOneDirection As Integer, ByRef alIKOption As Integer, ByRef alLayerID As Integer, ByRef adPostIKResults() As Double, ByRef aclsErrorReport As clsErrorReport)

        On Error GoTo ErrorHandler

        Dim lYIndex As Integer
        Dim llXIndex As Integer
        Dim llMemoryIndex As Integer
        Dim ldPostIKResultsTemp As Double
        ' The caller's error location is saved so it can be extended with this sub's name and
        ' restored on success.
        Dim lsErrorLocation As String = aclsErrorReport.ErrorLocation

        aclsErrorReport.ErrorLocation = lsErrorLocation & "\" & "ReadPostIKResults"

        ' Uses the fixed file number 1, so no other file may be open on that number while this
        ' runs.
        FileOpen(1, SADADirectoryLocation() & "\" & "postik.out", OpenMode.Input)

        For lYIndex = 1 To alNumY
            For llXIndex = 1 To alNumX

                ' The index sums several offsets: the layer offset, the super-block row offset,
                ' the row within the super-block, the super-block column offset and the column.
                ' Example with 10 by 8 total blocks, super-block size 5, layer 2, X super-block 2,
                ' Y super-block 1, lY=3 and lX=4: 80 + 0 + 20 + 5 + 4 = 109. That is global column
                ' 9, row 3 of layer 2, matching 80 + (3-1)*10 + 9.
                llMemoryIndex = (alLayerID - 1) * alTotalNumberOfXBlocks * alTotalNumberOfYBlocks + (llYSuperBlockId - 1) * (alNumberOfBlocksInASuperBlockInOneDirection * alTotalNumberOfXBlocks) + (lYIndex - 1) * alTotalNumberOfXBlocks + (llXSuperBlockId - 1) * alNumberOfBlocksInASuperBlockInOneDirection + llXIndex


                ' Input reads the next delimited number, so a short or non-numeric file raises an
                ' error and jumps to the handler.
                Input(1, ldPostIKResultsTemp)

                ' Only under IK option 2 are values capped at 1; other options keep values above 1
                ' as read.
                If alIKOption = 2 Then ' postprocessing disabled

                    If ldPostIKResultsTemp > 1 Then ' again because you read it literally above the cut off is one.

                        ldPostIKResultsTemp = 1

                    End If

                End If


                ' The value -999 read from the file is replaced by -10^20 (exponent binds before
                ' the minus sign). This leaves it far below any ordinary value. The cap above
                ' never touches it because it is not greater than 1.
                If ldPostIKResultsTemp = -999 Then
                    ldPostIKResultsTemp = -10 ^ 20
                End If

                adPostIKResults(llMemoryIndex) = ldPostIKResultsTemp

            Next llXIndex
        Next lYIndex

        FileClose(1)

        aclsErrorReport.ErrorLocation = lsErrorLocation

        Exit Sub

' On any error, the message is shown and copied into the error report, and the file is closed.
' ErrorLocation still carries this sub's name on this path.
ErrorHandler:

        'Error in sub readpostikresults

        MsgBox(Err.Description)

        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number

        FileClose(1)

    End Sub
    ''' <summary>
    ''' Chooses the decision goal according to aclsAnalysisTypes. MARSSIM uses DCGLs from the
    ''' database, ecological risk uses a stored ecological value, and LBGR uses depth-variable
    ''' thresholds or a typed value. A user-defined threshold comes from a form, PRESCO uses a
    ''' human-health PRG or a target risk or index, and custom analyses use a custom criteria field.
    ''' Each successful branch sets TheSingleDecisionGoal and DecisionGoalDescription and adds them
    ''' to the result documentation. Failures set ErrorID (-1 or UserCanceled) and exit, possibly
    ''' leaving earlier fields already changed.
    ''' </summary>
    Public Sub RetrieveDecisionCriteria(ByRef adbSADAFile As DAO.Database, ByRef aclsRiskParameters As clsRiskParameters, ByRef alChemicalID As Integer, ByRef alNumberOfMediaContaminants As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef aclsMediaData As clsMediaData, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef alNumberOfContaminants As Integer, ByRef abContaminantIsIncluded() As Boolean, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef alAnalysisIndexes() As Integer, ByRef asContaminantNames() As String, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef aclsErrorReport As clsErrorReport, ByRef aclsMARSSIMClass As clsMARSSIMSampleDesign, ByRef abReportGoalInMessageBox As Boolean, ByRef acolLayers As colLayer, ByRef aclsResultDocumentation As clsResultDocumentation)

        Dim ldDCGLemc As Double
        Dim ldDCGLw As Double
        Dim ldABCMed As Double
        Dim ldMARSSIMABCMed As Double
        Dim ldDetectionLimit As Double
        Dim lsDescription As String
        Dim lsSelectedCriteriaFieldName As String
        Dim lbExists As Boolean
        Dim lbCanceled As Boolean
        Dim lbReportGoal As Boolean

        Dim clsSADAConstants As New clsSADAConstants 'default constant values class

        ' Cleared first so that only the LBGR depth-variable path leaves this flag True.
        aclsRemedialDesign.UseDepthVariableThresholds = False

        If aclsAnalysisTypes.SelectedAnalysis = SADAEnums.Analysis.R_MARSSIM Then 'get the DCGLs (emc is most stringent and w might be equal to emc)

            'MARSSIM associates decision 1 and 2 with DCGLEMC
            'MARSSIM associates decision 3 with DCGLW

            Dim ldDetectLimitOne As Double = 0.0
            Dim ldDetectLimitTwo As Double = 0.0

            Dim lMARSSIM As FSERAv5.MARSSIM
            lMARSSIM = New FSERAv5.MARSSIMClass


            With lMARSSIM
                aclsRemedialDesign.UseDepthVariableThresholds = False

                ' Fills both DCGLs and the other limits by reference for the named contaminant;
                ' lbExists reports whether a record was found.
                .GetMARSSIMParameters(adbSADAFile, asContaminantNames(alChemicalID), ldDCGLw, ldDCGLemc, ldMARSSIMABCMed, ldDetectionLimit, ldDetectLimitOne, ldDetectLimitTwo, lbExists)

            End With

            If lbExists Then 'If DCGLs exist continue

                ' Class 1 media take DCGLemc as the goal.
                If aclsMARSSIMClass.Classification = SADAEnums.MARSSIM_ClassificationOptions.MediaIsClass1 Then 'With Class I media the goal is compared to the w surveyed area

                    aclsRemedialDesign.TheSingleDecisionGoal = ldDCGLemc
                    aclsRemedialDesign.DecisionGoalDescription = "Your DCGLemc is currently " & aclsRemedialDesign.TheSingleDecisionGoal

                End If

                ' Class 2 and Class 3 media take DCGLw. For any other classification the goal and
                ' description keep their previous values, yet are still documented below.
                If aclsMARSSIMClass.Classification = SADAEnums.MARSSIM_ClassificationOptions.MediaIsClass2 Or aclsMARSSIMClass.Classification = SADAEnums.MARSSIM_ClassificationOptions.MediaIsClass3 Then

                    aclsRemedialDesign.TheSingleDecisionGoal = ldDCGLw
                    aclsRemedialDesign.DecisionGoalDescription = "Your DCGLw is currently " & aclsRemedialDesign.TheSingleDecisionGoal

                End If

                aclsResultDocumentation.AddScreeningAndProbabilityInformation(acolLayers, aclsRemedialDesign, True)

                If abReportGoalInMessageBox Then MsgBox(aclsRemedialDesign.DecisionGoalDescription)

            Else
                ' Missing DCGLs are reported only through ErrorID -1, with no message box and no
                ' description.
                aclsErrorReport.ErrorID = -1

                Exit Sub

            End If

            lMARSSIM = Nothing

        End If

        If aclsAnalysisTypes.SelectedAnalysis = SADAEnums.Analysis.R_RISKII Then 'ecological risk assessment

            ' Returns the goal value in ldABCMed, its label in lsDescription, and lbExists False
            ' when the value is unavailable or the user cancels.
            RetrieveEcologicalDecisionGoal(adbSADAFile, aclsMediaData, asContaminantNames(alChemicalID), aclsEcologicalRiskParameters, lsDescription, ldABCMed, lbExists, clsSADAConstants)


            If Not lbExists Then

                MsgBox("Ecological value not available or canceled.")

                aclsErrorReport.ErrorDescription = "Unavailable ecological value."
                aclsErrorReport.ErrorID = -1

                Exit Sub

            End If


            aclsRemedialDesign.TheSingleDecisionGoal = ldABCMed

            ' For example, a label "L" and value 0.5 give the description "L=0.5".
            aclsRemedialDesign.DecisionGoalDescription = lsDescription & "=" & ldABCMed

            aclsResultDocumentation.AddScreeningAndProbabilityInformation(acolLayers, aclsRemedialDesign, True)

            aclsRemedialDesign.UseDepthVariableThresholds = False

            If abReportGoalInMessageBox Then MsgBox(aclsRemedialDesign.DecisionGoalDescription)

        End If

        If aclsAnalysisTypes.SelectedAnalysis = SADAEnums.Analysis.R_LBGR Then

            ' LBGR either takes one threshold per layer from a form or a single user-typed goal,
            ' depending on this setting.
            If aclsRemedialDesign.MakeDecisionsByDepthIfAppropriate Then

                Dim frmDepthVariableDecisionCriteria As New frmDepthVariableDecisionCriteria

                frmDepthVariableDecisionCriteria.ShowTheForm(acolLayers, lbCanceled)

                If lbCanceled Then

                    ' A cancel here uses the report's UserCanceled constant, unlike the -1 used by
                    ' the other cancel paths.
                    aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.UserCanceled
                    aclsErrorReport.ErrorDescription = "User canceled."
                    Exit Sub

                End If

                ' Copies each layer's threshold into the design's array; the flag set next marks
                ' these thresholds as the active criterion instead of the single goal.
                acolLayers.ReturnDepthVariableThresholdsAsArray(aclsRemedialDesign.DepthVariableThresholds)

                aclsRemedialDesign.UseDepthVariableThresholds = True

                aclsResultDocumentation.AddScreeningAndProbabilityInformation(acolLayers, aclsRemedialDesign, True)

            Else

                Dim frmUserDefinedDecisionCriteria As New frmUserDefinedDecisionCriteria

                ' The form returns the typed goal in ldABCMed and sets lbExists False if the user
                ' cancels.
                frmUserDefinedDecisionCriteria.ShowTheForm("User defined decision goal", ldABCMed, lbExists)

                ' The prefix is set before the cancel check, so a cancel leaves the description as
                ' just this prefix.
                aclsRemedialDesign.DecisionGoalDescription = "User Defined = "

                frmUserDefinedDecisionCriteria.UnloadTheForm()

                If lbExists = False Then

                    aclsErrorReport.ErrorDescription = "User canceled."
                    aclsErrorReport.ErrorID = -1

                    Exit Sub

                End If

                aclsRemedialDesign.TheSingleDecisionGoal = ldABCMed

                ' Appends the number to the prefix, e.g. a goal of 12.5 gives "User Defined =
                ' 12.5".
                aclsRemedialDesign.DecisionGoalDescription = aclsRemedialDesign.DecisionGoalDescription & ldABCMed

                aclsResultDocumentation.AddScreeningAndProbabilityInformation(acolLayers, aclsRemedialDesign, True)

                aclsRemedialDesign.UseDepthVariableThresholds = False

                frmUserDefinedDecisionCriteria = Nothing

            End If

        End If

        ' Same steps as the single-goal LBGR path above, reached directly from the analysis type.
        If aclsAnalysisTypes.SelectedAnalysis = SADAEnums.Analysis.User_Defined_Decision_Threshold Then

            Dim frmUserDefinedDecisionCriteria As New frmUserDefinedDecisionCriteria

            frmUserDefinedDecisionCriteria.ShowTheForm("User defined decision goal", ldABCMed, lbExists)

            aclsRemedialDesign.DecisionGoalDescription = "User Defined = "

            frmUserDefinedDecisionCriteria.UnloadTheForm()

            If lbExists = False Then

                aclsErrorReport.ErrorDescription = "User canceled."
                aclsErrorReport.ErrorID = -1

                Exit Sub

            End If

            aclsRemedialDesign.TheSingleDecisionGoal = ldABCMed

            aclsRemedialDesign.DecisionGoalDescription = aclsRemedialDesign.DecisionGoalDescription & ldABCMed

            aclsResultDocumentation.AddScreeningAndProbabilityInformation(acolLayers, aclsRemedialDesign, True)

            aclsRemedialDesign.UseDepthVariableThresholds = False

            frmUserDefinedDecisionCriteria = Nothing

        End If

        If aclsAnalysisTypes.SelectedAnalysis = SADAEnums.Analysis.R_PRESCO Then

            Dim llHumanHealthScenario As Integer

            Dim lbError As Boolean
            Dim llScratch As Integer
            Dim llReturnValue As Integer
            Dim lleditmade As Integer
            Dim llAnalysesKey() As Integer

            aclsRemedialDesign.UseDepthVariableThresholds = False

            Dim clsHumanHealthScenarios As FSERAv5.HumanHealthScenarioChoices
            clsHumanHealthScenarios = New FSERAv5.HumanHealthScenarioChoicesClass


            ' Chemical IDs up to the contaminant count get a per-chemical PRG; larger IDs fall
            ' back to the target risk or target index from the risk parameters.
            If alChemicalID <= alNumberOfContaminants Then

                AccessToHumanHealthScenarios(clsHumanHealthScenarios, aclsRiskParameters, adbSADAFile, alChemicalID, aclsMediaData.MediaId, alNumberOfContaminants, alNumberOfMediaContaminants, alMediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abContaminantIsIncluded, aclsErrorReport, aclsResultDocumentation)

                ' With Option Strict Off a nonzero ErrorID converts to True, so any error set by
                ' the scenario setup stops here.
                If aclsErrorReport.ErrorID Then

                    MsgBox("Risk component could not be calculated or was equal to zero. Check toxicological and scenario parameters.")

                    aclsErrorReport.ErrorLocation = "(NA)"
                    aclsErrorReport.ErrorDescription = "Risk component could not be calculated or was equal to zero"
                    aclsErrorReport.ErrorID = -1

                    Exit Sub

                End If

                Dim lHumanHealthModel As FSERAv5.HumanHealthModel
                lHumanHealthModel = New FSERAv5.HumanHealthModelClass

                ' A PRG of exactly zero is treated as a failure below, with the same message as a
                ' setup error.
                aclsRemedialDesign.TheSingleDecisionGoal = SinglePRG(lHumanHealthModel, adbSADAFile, alChemicalID, alNumberOfContaminants, aclsMediaData, alNumberOfMediaContaminants, alMediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abContaminantIsIncluded, aclsRiskParameters)

                If aclsRemedialDesign.TheSingleDecisionGoal = 0 Then

                    MsgBox("Risk component could not be calculated or was equal to zero. Check toxicological and scenario parameters.")

                    aclsErrorReport.ErrorLocation = "(NA)"
                    aclsErrorReport.ErrorDescription = "Risk component could not be calculated or was equal to zero"
                    aclsErrorReport.ErrorID = -1

                    Exit Sub

                End If

                aclsRemedialDesign.DecisionGoalDescription = "HH PRG = " & aclsRemedialDesign.TheSingleDecisionGoal

                ' ReDim(1) gives elements 0 and 1; only index 1 is filled, holding this chemical's
                ' analysis index. On the other path the array is never dimensioned and is passed
                ' on as Nothing.
                ReDim llAnalysesKey(1)

                llAnalysesKey(1) = alAnalysisIndexes(alChemicalID)


            Else

                ' The carcinogen option selects a risk target; any other option uses the hazard
                ' index target.
                If aclsRiskParameters.CarcId = FSERAv5.CarcinogenOptions.AssessCarcinogenici_e_rd_R_AsTheRespons Then

                    aclsRemedialDesign.TheSingleDecisionGoal = aclsRiskParameters.TargetRisk

                    aclsRemedialDesign.DecisionGoalDescription = "Risk Goal = " & aclsRemedialDesign.TheSingleDecisionGoal

                Else

                    aclsRemedialDesign.TheSingleDecisionGoal = aclsRiskParameters.TargetIndex

                    aclsRemedialDesign.DecisionGoalDescription = "Health Index Goal = " & aclsRemedialDesign.TheSingleDecisionGoal

                End If

            End If

            If abReportGoalInMessageBox Then MsgBox(aclsRemedialDesign.DecisionGoalDescription)

            ' Documentation is added in a set order: the screening goal, then the risk parameters,
            ' then the external human-health documentation keyed by the analyses array.
            aclsResultDocumentation.AddScreeningAndProbabilityInformation(acolLayers, aclsRemedialDesign, True)

            aclsResultDocumentation.AddRiskParameters(aclsRiskParameters)

            aclsResultDocumentation.AcquireExternalDocumentationOfHumanHealthRisk(aclsRiskParameters, aclsMediaData, llAnalysesKey)


        End If

        If aclsAnalysisTypes.CurrentAnalysisIsCustom Then

            Dim llCustomCriteriaAnalysisType As Integer

            aclsRemedialDesign.UseDepthVariableThresholds = False

            ' For a chemical ID beyond the contaminant count the lookup is skipped. The goal and
            ' field name then keep their current values (initially zero and empty).
            If alChemicalID <= alNumberOfContaminants Then

                AccessCustomCriteriaGoal(adbSADAFile, alAnalysisIndexes(alChemicalID), aclsAnalysisTypes, llCustomCriteriaAnalysisType, ldABCMed, lsSelectedCriteriaFieldName, lbExists)

                If lbExists = False Then

                    MsgBox("Custom criteria not available.")

                    aclsErrorReport.ErrorDescription = "Custom criteria not available."
                    aclsErrorReport.ErrorID = -1
                    aclsErrorReport.ErrorLocation = "(NA)"

                    Exit Sub

                End If

            End If

            aclsRemedialDesign.SelectedCriteriaFieldName = lsSelectedCriteriaFieldName

            ' Records the custom criteria type returned by the lookup under the currently selected
            ' analysis.
            aclsRemedialDesign.SelectedCustomCriteria(aclsAnalysisTypes.SelectedAnalysis) = llCustomCriteriaAnalysisType

            aclsRemedialDesign.TheSingleDecisionGoal = ldABCMed

            aclsRemedialDesign.DecisionGoalDescription = lsSelectedCriteriaFieldName & " = " & ldABCMed

            aclsResultDocumentation.AddScreeningAndProbabilityInformation(acolLayers, aclsRemedialDesign, True)

            If abReportGoalInMessageBox Then MsgBox(aclsRemedialDesign.DecisionGoalDescription)

            lbExists = True

        End If

        clsSADAConstants = Nothing

    End Sub
    ''' <summary>
    ''' Returns the block-centre X, Y and Z coordinates of every block whose abIncludeKrig flag is
    ''' set. abIncludeKrig is indexed from 1 over all layers times NumberOfY times NumberOfX, in
    ''' layer, row, column order. The output arrays are 1-based, with element 0 left at zero.
    ''' </summary>
    Public Sub ReturnBlockSystemAsPointArraysForThreeDimensionalEllipgrid(ByRef aclsGridDefinition As clsGridDefinition, ByRef alPointInTheLayerToSample As Integer, ByRef acolLayers As colLayer, ByRef abIncludeKrig() As Boolean, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef lbOk As Boolean)

        Dim llLayerIndex As Integer
        Dim lyIndex As Integer
        Dim lxIndex As Integer
        Dim lActives As Integer


        Dim llBlocksInGrid As Integer

        Dim llBlocksInLayer As Integer

        Dim llRowIdKeepTrack As Integer
        Dim llColumnIdIdKeepTrack As Integer
        Dim llLayerIdKeepTrack As Integer
        Dim llActiveBlockCounter As Integer


        ' First pass only counts the flagged blocks, so the arrays can be sized exactly before
        ' filling.
        llActiveBlockCounter = 0

        For llLayerIndex = 1 To acolLayers.Count

            For lyIndex = 1 To aclsGridDefinition.NumberOfY

                For lxIndex = 1 To aclsGridDefinition.NumberOfX

                    llActiveBlockCounter = llActiveBlockCounter + 1

                    If abIncludeKrig(llActiveBlockCounter) Then

                        lActives = lActives + 1

                    End If

                Next lxIndex

            Next lyIndex

        Next llLayerIndex

        ' ReDim discards any previous contents of the caller's arrays.
        ReDim adX(lActives)
        ReDim adY(lActives)
        ReDim adZ(lActives)

        ' Second pass must walk the same order as the first so each flag index matches the same
        ' block.
        llActiveBlockCounter = 0
        llBlocksInGrid = 0

        For llLayerIndex = 1 To acolLayers.Count

            For lyIndex = 1 To aclsGridDefinition.NumberOfY

                For lxIndex = 1 To aclsGridDefinition.NumberOfX

                    llActiveBlockCounter = llActiveBlockCounter + 1

                    If abIncludeKrig(llActiveBlockCounter) Then

                        llBlocksInGrid = llBlocksInGrid + 1

                        ' Block centre is the grid origin plus whole blocks plus half a block,
                        ' e.g. Xbegin 100, XSize 20 and column 3 give 100 + 40 + 10 = 150.
                        adX(llBlocksInGrid) = aclsGridDefinition.Xbegin + (lxIndex - 1) * aclsGridDefinition.XSize + aclsGridDefinition.XSize / 2

                        adY(llBlocksInGrid) = aclsGridDefinition.Ybegin + (lyIndex - 1) * aclsGridDefinition.YSize + aclsGridDefinition.YSize / 2

                        ' Layers are fetched by the string key of their position, so the
                        ' collection must be keyed "1", "2" and so on. Every block in a layer
                        ' shares that layer's interpolation depth.
                        adZ(llBlocksInGrid) = acolLayers.Item(CStr(llLayerIndex)).VerticalInterpolationPoint

                    End If

                Next lxIndex

            Next lyIndex

        Next llLayerIndex

    End Sub
    ''' <summary>
    ''' Resets an ellipgrid settings object: numeric settings become -999, the Cost, GridDef,
    ''' HotSpotDef and ProbabilityGoal flags become False, and Ratio and Shape become 1.
    ''' </summary>
    Public Sub SetupDefaultElipGridClass(ByRef aclsElipGrid As clsElipGrid)

        aclsElipGrid.AnalysisCost = -999
        aclsElipGrid.UserSpecifiedAngle = -999
        aclsElipGrid.AxisLength = -999
        aclsElipGrid.Budget = -999
        aclsElipGrid.CollectionCost = -999
        aclsElipGrid.Cost = False
        aclsElipGrid.GridDef = False
        aclsElipGrid.GridType = -999
        aclsElipGrid.HotSpotArea = -999
        aclsElipGrid.HotSpotDef = False
        aclsElipGrid.Probability = -999
        aclsElipGrid.ProbabilityGoal = False
        aclsElipGrid.Ratio = 1
        aclsElipGrid.Shape = 1
        aclsElipGrid.UnitsArea = -999
        aclsElipGrid.UnitsAxis = -999
        aclsElipGrid.UnitsXY = -999
        aclsElipGrid.ValidationCost = -999
        aclsElipGrid.XLength = -999
        aclsElipGrid.YLength = -999

    End Sub

End Module
