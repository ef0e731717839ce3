' Builds a pooled human health risk map: each qualifying contaminant's concentration is estimated
' on one shared grid, turned into risk, and summed block by block. The pooled set's grid and
' layers are lent to each contaminant's geospatial parameters only while that contaminant is
' estimated, then put back. abIncludeBlock is shared by all contaminants and is only ever set to
' False inside the loop, so a block survives only if every contaminant estimates it. For pictures
' 10 and 12 a single post-remediation risk is summed alongside, and the total risk at the sample
' points is computed once at the end. Any failure records an error and leaves abOk False.
Option Strict Off
Option Explicit On

Partial Module modGeneralModelingExpansion

    ''' <summary>
    ''' The pooled human health risk of the contaminants that qualify for the pooled data set
    ''' (BuildThePooledDataChemicalIDArrayForRisk), on the grid and layers of the pooled set
    ''' (alChemicalID). Each contaminant's concentration is estimated on that grid with its own
    ''' geospatial model (DevelopEstimationMap), turned into risk (MultiplePointRiskModel) and added
    ''' to adPooledRiskMap; a block that any contaminant leaves unestimated is left out of
    ''' abIncludeBlock. adPointRisks receives the total risk at the pooled points (adX, adY, adZ,
    ''' alNumberOfData of them) with their include flags. For the remedial and cost pictures (10,
    ''' 12) adPostRemediationRisk receives, for every block, the risk left when each contaminant is
    ''' at its post-remediation concentration. abOk tells whether the map was made.
    ''' </summary>
    Public Sub PooledRiskMap(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef asContaminantNames() As String, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef acolGeospatialParameters As colGeospatialParameters, ByRef acolVariographySets As colVariographySets, ByRef aclsRiskParameters As clsRiskParameters, ByRef abContaminantIsIncluded() As Boolean, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef alAnalysisIndexes() As Integer, ByRef adPooledRiskMap() As Double, ByRef abIncludeBlock() As Boolean, ByRef adPointRisks() As Double, ByRef abIncludePoint() As Boolean, ByRef alNumberOfData As Integer, ByRef acolLayers As colLayer, ByRef adPostRemediationRisk() As Double, ByRef abOk As Boolean, ByRef abLogTransformed() As Boolean, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsErrorReport As clsErrorReport, ByRef afrmProgress As frmAdvancedProgress, ByRef aStatusBar As System.Windows.Forms.StatusBar, ByRef asProgressMessage As String)

        ' Marks a block or point with no value, both in the estimation results and in the risk
        ' arrays this routine fills.
        Const NODATA As Double = -1.0E+20
        Dim lclsPooledGeospatialParameters As clsGeospatialParameters
        Dim lclsGeospatialParameters As clsGeospatialParameters
        Dim lclsSavedGrid As clsGridDefinition
        Dim lcolSavedLayers As colLayer
        Dim llNumberOfPooled As Integer
        Dim llPooledIDs() As Integer
        Dim llPooled As Integer
        Dim llChemical As Integer
        Dim llBlocks As Integer
        Dim llBlock As Integer
        Dim lclsInformationSet As clsInformationSet
        Dim lclsExtent As clsDataSpatialExtent
        Dim lbThreeDimensional As Boolean
        Dim llNumberOfSamples As Integer
        Dim llSubSampling() As Integer
        Dim lclsEstimate As clsResultDocumentation
        Dim lsDirectory As String
        Dim lbEstimated As Boolean
        Dim ldRisk() As Double
        Dim ldOne(1) As Double
        Dim ldOneRisk() As Double
        Dim ldPostRisk As Double
        Dim lhModel As FSERAv5.HumanHealthModel
        Dim lbPointsOk As Boolean
        Dim lbSummed As Boolean
        Dim lsErrorLocation As String
        Dim lbUsePostRemediation As Boolean
        Dim llNumberOfMediaContaminants As Integer

        abOk = False
        On Error GoTo PooledRiskMap_Error
        ' The caller's error location is saved so it can be restored on success; this routine's
        ' name is appended so errors raised below report where they happened.
        lsErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsErrorLocation & "\PooledRiskMap"

        llNumberOfMediaContaminants = aclsDataQueryTools.NumberOfMediaContaminants(aclsDataQueryTools.MediaData.MediaId)
        Call modGeneralModeling.BuildThePooledDataChemicalIDArrayForRisk(aclsDataQueryTools.SADAFile, aclsRiskParameters.RadId, aclsRiskParameters.CarcId, llNumberOfMediaContaminants, aclsDataQueryTools.MediaTypeContaminantArray, aclsDataQueryTools.MediaData, abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, llNumberOfPooled, llPooledIDs)
        ' With no qualifying contaminant, the routine exits before any array is sized, and abOk
        ' stays False.
        If llNumberOfPooled < 1 Then
            aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
            aclsErrorReport.ErrorDescription = "No contaminant qualifies for the pooled risk map."
            Exit Sub
        End If

        lclsPooledGeospatialParameters = acolGeospatialParameters.Item(CStr(alChemicalID))
        ' Blocks run over the whole 3-D grid. For example, 10 by 20 cells on 3 layers give 600
        ' blocks, held in indexes 1 to 600 (index 0 is unused).
        llBlocks = lclsPooledGeospatialParameters.GridDefinition.NumberOfX * lclsPooledGeospatialParameters.GridDefinition.NumberOfY * acolLayers.NumberOfLayers
        lbUsePostRemediation = (alPictureContent = 10 Or alPictureContent = 12)

        ReDim adPooledRiskMap(llBlocks)
        ReDim adPostRemediationRisk(llBlocks)
        ' A caller's include array that is already long enough is kept as it is, so blocks the
        ' caller excluded stay excluded. A fresh array starts with every block included.
        If abIncludeBlock Is Nothing OrElse UBound(abIncludeBlock) < llBlocks Then
            ReDim abIncludeBlock(llBlocks)
            For llBlock = 1 To llBlocks
                abIncludeBlock(llBlock) = True
            Next llBlock
        End If

        lsDirectory = SADADirectoryLocation()
        lbThreeDimensional = gbThreeDimensional
        ldPostRisk = 0

        For llPooled = 1 To llNumberOfPooled
            llChemical = llPooledIDs(llPooled)
            If Not aStatusBar Is Nothing Then
                aStatusBar.Panels(0).Text = "Pooled risk: " & asContaminantNames(llChemical) & " " & asProgressMessage
                aStatusBar.Refresh()
            End If

            ' The contaminant's samples, estimated on the pooled grid and layers.
            lclsInformationSet = New clsInformationSet
            lclsExtent = New clsDataSpatialExtent
            ' The contaminant's samples are loaded into the global gclsStoredModelResults and
            ' lclsInformationSet, which DevelopEstimationMap reads next.
            Call LoadANewContaminant(aclsDataQueryTools, llChemical, lbThreeDimensional, llNumberOfSamples, llSubSampling, lclsExtent, gclsStoredModelResults, lclsInformationSet)

            lclsGeospatialParameters = acolGeospatialParameters.Item(CStr(llChemical))
            lclsSavedGrid = lclsGeospatialParameters.GridDefinition
            lcolSavedLayers = lclsGeospatialParameters.Layers
            ' The contaminant's own grid and layers are swapped for the pooled ones, so its
            ' estimate lines up block for block with adPooledRiskMap. The saved copies are
            ' restored right after the estimate, leaving its settings unchanged.
            lclsGeospatialParameters.GridDefinition = lclsPooledGeospatialParameters.GridDefinition
            lclsGeospatialParameters.Layers = acolLayers

            lclsEstimate = New clsResultDocumentation(lsDirectory, lsDirectory)
            Call DevelopEstimationMap(gclsStoredModelResults, aclsDataQueryTools, abUseOnlySelectedDataForInterpolation, lbThreeDimensional, acolLayers, lclsGeospatialParameters, acolVariographySets, abLogTransformed(llChemical), lbEstimated, aclsErrorReport, llChemical, afrmProgress, lclsInformationSet, lclsEstimate)

            lclsGeospatialParameters.GridDefinition = lclsSavedGrid
            lclsGeospatialParameters.Layers = lcolSavedLayers
            ' Any one contaminant that cannot be estimated stops the whole map. A generic message
            ' is written only when the estimation itself reported no error ID.
            If aclsErrorReport.ErrorID <> 0 Or Not lbEstimated Then
                If aclsErrorReport.ErrorID = 0 Then
                    aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
                    aclsErrorReport.ErrorDescription = "The concentration of " & asContaminantNames(llChemical) & " could not be estimated."
                End If
                Exit Sub
            End If

            ' Concentration to risk, added block by block. A contaminant with no PRG for the route
            ' (risk -1E20 where its concentration is estimated) adds nothing; with none summed at
            ' all, every block is left out.
            lhModel = Nothing
            Call modRiskFunctions.MultiplePointRiskModel(lhModel, aclsDataQueryTools.SADAFile, llChemical, aclsDataQueryTools.NumberOfContaminants, aclsDataQueryTools.MediaData, llNumberOfMediaContaminants, aclsDataQueryTools.MediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abContaminantIsIncluded, aclsRiskParameters, False, lclsEstimate.MapResult.FinalMapValues, ldRisk)
            For llBlock = 1 To llBlocks
                ' Once a block is excluded it is skipped for every later contaminant, so the
                ' exclusions from all contaminants add up.
                If Not abIncludeBlock(llBlock) Then Continue For
                ' Blocks past the end of the risk array have no risk for this contaminant and are
                ' dropped from the map.
                If llBlock > UBound(ldRisk) Then
                    abIncludeBlock(llBlock) = False
                ElseIf lclsEstimate.MapResult.FinalMapValues(llBlock) = NODATA Or Not lclsEstimate.MapResult.IncludeBlock(llBlock) Then
                    abIncludeBlock(llBlock) = False
                ElseIf ldRisk(llBlock) <> NODATA Then
                    adPooledRiskMap(llBlock) = adPooledRiskMap(llBlock) + ldRisk(llBlock)
                    lbSummed = True
                End If
            Next llBlock

            ' The risk left after remediation, the same for every block.
            If lbUsePostRemediation Then
                ' A contaminant whose post-remediation concentration is -999 adds nothing to the
                ' post-remediation risk.
                If aclsRemedialDesign.PostRemediationConcentration(llChemical) <> -999.0# Then
                    ' The risk model reads one value from index 1, so the single concentration
                    ' goes into ldOne(1).
                    ldOne(1) = aclsRemedialDesign.PostRemediationConcentration(llChemical)
                    Call modRiskFunctions.MultiplePointRiskModel(lhModel, aclsDataQueryTools.SADAFile, llChemical, aclsDataQueryTools.NumberOfContaminants, aclsDataQueryTools.MediaData, llNumberOfMediaContaminants, aclsDataQueryTools.MediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abContaminantIsIncluded, aclsRiskParameters, True, ldOne, ldOneRisk)
                    ' ldPostRisk accumulates over the contaminants. For example, post-remediation
                    ' risks of 1E-6 and 2E-6 give 3E-6 in every block.
                    If ldOneRisk(1) <> NODATA Then ldPostRisk = ldPostRisk + ldOneRisk(1)
                End If
            End If
        Next llPooled

        For llBlock = 1 To llBlocks
            ' If no contaminant added any risk, every block is excluded.
            If Not lbSummed Then abIncludeBlock(llBlock) = False
            ' Excluded blocks become NODATA, which also discards any partial sum they collected
            ' before being excluded.
            If Not abIncludeBlock(llBlock) Then adPooledRiskMap(llBlock) = NODATA
            adPostRemediationRisk(llBlock) = ldPostRisk
        Next llBlock

        ' The total risk at the pooled sample points.
        Call CalculateTotalPointRisk(aclsDataQueryTools, alChemicalID, abContaminantIsIncluded, asContaminantNames, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, alNumberOfData, abLogTransformed, llNumberOfMediaContaminants, aclsDataQueryTools.MediaTypeContaminantArray, adX, adY, adZ, aclsRiskParameters, acolLayers, adPointRisks, abIncludePoint, lbPointsOk)
        If Not lbPointsOk Then
            aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
            aclsErrorReport.ErrorDescription = "The total risk at the pooled points could not be calculated."
            Exit Sub
        End If

        ' The count reported is the number of qualifying contaminants, all of which were estimated
        ' by the time this line is reached.
        aclsResultDocumentation.AddSummaryOutcome("Pooled risk of " & CStr(llNumberOfPooled) & " contaminants.", False)
        If Not aStatusBar Is Nothing Then aStatusBar.Panels(0).Text = ""
        aclsErrorReport.ErrorLocation = lsErrorLocation
        abOk = True
        Exit Sub

' Runtime errors anywhere above land here: the error number and text are copied into the report
' and abOk is set False.
PooledRiskMap_Error:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        abOk = False

    End Sub

End Module
