' Builds the main, axis and legend-format titles for one picture and writes them both to the live
' image structure and to the results-gallery entry in the titles collection. Three axis templates
' and a main-title template are fetched from the titles entry for the given key. The main template
' is then resolved twice through ResultingTitle, with arguments chosen by picture content and
' analysis type. The axis templates are resolved once in full for the gallery and once, governed
' by the partial-resolve flag, for the live image. The last main title resolved, the gallery one,
' together with the contaminant name, is copied into the result documentation object.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Module modGraphicFunctionsLibrary
    '
    ' ******************************************************************************
    ' * SetTheTitleInformation
    ' ******************************************************************************
    '
    Public Sub SetTheTitleInformation(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asKey As String, ByRef alPictureContent As Integer, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsMediaData As clsMediaData, ByRef acolCurrentLayers As colLayer, ByRef acolTitles As colTitles, ByRef TheImage As clsMapStructure, ByRef abPartiallyResolveForResultsGallery As Boolean, ByRef aclsAnalysisTypes As clsAnalysisTypes, Optional ByRef alNewSamplingChoice As Integer = 0, Optional ByRef aclsGeospatialParameters As clsGeospatialParameters = Nothing, Optional ByRef aclsRiskParameters As clsRiskParameters = Nothing, Optional ByRef aclsEcologicalParameters As clsEcologicalRiskParameters = Nothing, Optional ByRef alEcologicalDecisionBasis As Integer = 0, Optional ByRef asSelectedCriteriaFieldName As String = "", Optional ByRef adSelectedCriteriaValue As Double = 0, Optional ByRef alDecisionFrameworkScale As Integer = 0, Optional ByRef asPrimaryEastingColumnName As String = "", Optional ByRef asPrimaryNorthingColumnName As String = "", Optional ByRef asPrimaryDepthColumnName As String = "", Optional ByRef asCoAnalyteName As String = "")
        '
        ' Sets the picture titles for the image window
        '
        Dim llCounter As Integer
        Dim lclsSADAConstants As clsSADAConstants
        Dim lclsPictureTypes As clsPictureTypes
        Dim lsTitle As String
        Dim lsMainAutoTitle As String
        Dim lsXAxisAutoTitle As String
        Dim lsYAxisAutoTitle As String
        Dim lsZAxisAutoTitle As String
        Dim llNextStep As Integer
        Dim llAnalysisType As Integer
        '
        lclsSADAConstants = New clsSADAConstants
        ' The selected analysis is read once here and drives the Human Health, Ecological, General
        ' and custom branches inside the picture-content cases below.
        llAnalysisType = aclsAnalysisTypes.SelectedAnalysis
        '
        ' Note that legend positions are not part of the title
        ' information. They are, however, part of all image
        ' attributes
        '
        TheImage.LegendHorizontalPosition = TheImage.AxisFormat.LegendAxisXPosition
        '
        ' ******************************************************************************
        '   Note that the procedures PictureSettings and PictureDisplay can be edited
        ' to create customized formats. Or you can just use the defaults. Either way
        ' there won't be any null strings after this procedure gets its job done
        ' ******************************************************************************
        '
        lsMainAutoTitle = acolTitles(asKey).ResolveMainTitle(alPictureContent, aclsAnalysisTypes, alEcologicalDecisionBasis)
        ' Each acolTitles(asKey) lookup indexes the collection again, so asKey must name an
        ' existing entry for every access in this method. Only the main and X templates depend on
        ' picture content, analysis types and ecological decision basis; the Y and Z templates
        ' take no arguments.
        lsXAxisAutoTitle = acolTitles(asKey).ResolveXAxisTitle(alPictureContent, aclsAnalysisTypes, alEcologicalDecisionBasis)
        lsYAxisAutoTitle = acolTitles(asKey).ResolveYAxisTitle()
        lsZAxisAutoTitle = acolTitles(asKey).ResolveZAxisTitle()
        lclsPictureTypes = lclsSADAConstants.PictureTypes
        
        ' Pass 1 passes False as the fourth ResultingTitle argument and stores the result on
        ' TheImage; pass 2 passes True and stores it as the gallery main title, so the two stored
        ' titles differ only through that flag.
        For llCounter = 1 To 2   ' NOTE... titles for both the everyday window and the results gallery
           
            ' If the picture content matches no case, lsTitle is not reassigned: on pass 1 it
            ' keeps its initial Nothing, and on pass 2 it keeps the pass 1 result.
            Select Case alPictureContent
             
            ' Unused picture-type slots get an explicit empty title rather than a resolved one.
            Case clsPictureTypes.EmptyPictureTypeSlotT, clsPictureTypes.EmptyPictureTypeSlotU, clsPictureTypes.EmptyPictureTypeSlotV, clsPictureTypes.EmptyPictureTypeSlotW, clsPictureTypes.EmptyPictureTypeSlotX, clsPictureTypes.EmptyPictureTypeSlotY, clsPictureTypes.EmptyPictureTypeSlotZ
                lsTitle = ""
            ' The elevation map passes the contaminant name but an empty CAS number, and passes no
            ' geospatial, risk or ecological parameters.
            Case clsPictureTypes.ElevationMap
                '
                ' Main title
                '
                lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, "", aclsMediaData, acolCurrentLayers, Nothing, "", "", "", 0, Nothing, 0, Nothing, Nothing, 0, "", 0, "")
            ' These data-style plots pass contaminant, CAS number, media and layers but Nothing
            ' for geospatial parameters, unlike the gridded map group below.
            Case clsPictureTypes.DataPlot, clsPictureTypes.SumOfFractions, clsPictureTypes.ScreenByConcentration, clsPictureTypes.PlotResultsGallery, clsPictureTypes.MARSSIMDataComboPlot, clsPictureTypes.RatioMap
                    
                'Main title
                '
                ' Non-mass based maps
                '
                lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, Nothing, "", "", "", 0, Nothing, 0, Nothing, Nothing, 0, "", 0, "")
            
            ' Estimated, simulated and model maps add the geospatial parameters, which are Nothing
            ' if the caller omitted that optional argument.
            Case clsPictureTypes.GridMap, clsPictureTypes.EstimationMap, clsPictureTypes.VarianceMap, clsPictureTypes.StoredModelPlot, clsPictureTypes.BayesianBasedProbabilityMap, clsPictureTypes.BayesianBasedVarianceMap, clsPictureTypes.NRCPriorMuMap, clsPictureTypes.NRCPriorSigmaMap, clsPictureTypes.CrossValidationMap, clsPictureTypes.LISAMap, clsPictureTypes.SoftAreaOfConcernMap, clsPictureTypes.AverageOfSimulations, clsPictureTypes.GeostatisticalSimulationMap, clsPictureTypes.UserDefinedModelPlot, clsPictureTypes.MapMath, clsPictureTypes.ProbabilityFromSimulations, clsPictureTypes.VarianceFromSimulations
            
                ' Maps with concentration bars
                '
                lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, "", "", "", 0, Nothing, 0, Nothing, Nothing, 0, "", 0, "")
            
            Case clsPictureTypes.NewSampleMap
                
                ' Of the cases here, only the new-sample map passes the sampling choice together
                ' with both risk and ecological parameters and the selected criteria field and
                ' value.
                lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, "", "", "", alNewSamplingChoice, aclsAnalysisTypes, 0, aclsRiskParameters, aclsEcologicalParameters, 0, asSelectedCriteriaFieldName, adSelectedCriteriaValue, "")
            
            Case clsPictureTypes.EmptyPlotMap
                ' The empty plot map resolves with no contaminant, CAS number or media, and keeps
                ' only the current layers.
                lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), "", "", Nothing, acolCurrentLayers, Nothing, "", "", "", 0, Nothing, 0, Nothing, Nothing, 0, "", 0, "")
            
            ' For point risk and dose maps, only Human Health and Ecological analyses assign a
            ' title; any other analysis type leaves lsTitle as described at the Select.
            Case clsPictureTypes.PointRiskMap, clsPictureTypes.PointDoseMap
                ' Human Health passes the risk parameters and Nothing for the ecological ones.
                If llAnalysisType = clsAnalysisTypeConstants.HumanHealth Then
                    '
                    ' Main title
                    '
                    ' Non-mass based maps
                    '
                    lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, Nothing, "", "", "", 0, aclsAnalysisTypes, 0, aclsRiskParameters, Nothing, 0, "", 0, "")
                End If
            
                ' Ecological mirrors the previous call but swaps in the ecological parameters in
                ' place of the risk ones.
                If llAnalysisType = clsAnalysisTypeConstants.Ecological Then
                    '
                    ' Main title
                    '
                    ' Non-mass based maps
                    '
                    lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, Nothing, "", "", "", 0, aclsAnalysisTypes, 0, Nothing, aclsEcologicalParameters, 0, "", 0, "")
                End If
                
            ' The If blocks in this case are tested in sequence, not as alternatives, so when more
            ' than one holds, the later assignment wins; the custom-analysis test comes last and
            ' overrides any earlier title.
            Case clsPictureTypes.ScreenByAnalysis
                
                If llAnalysisType = clsAnalysisTypeConstants.HumanHealth Then
                    '
                    ' Main title
                    '
                    ' Non-mass based maps
                    '
                    lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, Nothing, "", "", "", 0, aclsAnalysisTypes, 0, aclsRiskParameters, Nothing, 0, "", 0, "")
                End If
                
                ' For Ecological analyses a title is only assigned when the decision basis is 1 or
                ' 2; for example, basis 0, the default of the optional argument, assigns nothing
                ' here.
                If llAnalysisType = clsAnalysisTypeConstants.Ecological Then
                    ' Bases 1 and 2 issue identical calls, so the choice between them reaches the
                    ' text only through the main template, which was resolved with
                    ' alEcologicalDecisionBasis.
                    If alEcologicalDecisionBasis = 1 Then
                        '
                        ' Main title
                        '
                        ' Non-mass based maps
                        '
                        lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, Nothing, "", "", "", 0, aclsAnalysisTypes, 0, Nothing, aclsEcologicalParameters, 0, "", 0, "")
                    End If
                    If alEcologicalDecisionBasis = 2 Then
                        '
                        ' Main title
                        '
                        ' Non-mass based maps
                        '
                        lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, Nothing, "", "", "", 0, aclsAnalysisTypes, 0, Nothing, aclsEcologicalParameters, 0, "", 0, "")
                    End If
                End If
                
                ' Custom analyses pass the geospatial parameters and the selected criteria field
                ' and value instead of risk or ecological parameters.
                If aclsAnalysisTypes.ThisAnalysisIsCustom(llAnalysisType) Then
                    '
                    ' Main title
                    '
                    ' Non-mass based maps
                    '
                    lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, "", "", "", 0, aclsAnalysisTypes, 0, Nothing, Nothing, 0, asSelectedCriteriaFieldName, adSelectedCriteriaValue, "")
                End If
                
            ' The dose map passes geospatial and ecological parameters whatever the analysis type,
            ' and never the risk parameters.
            Case clsPictureTypes.DoseMap
                
                lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, "", "", "", 0, aclsAnalysisTypes, 0, Nothing, aclsEcologicalParameters, 0, "", 0, "")
                
            ' In the remedial map case, each call passes alDecisionFrameworkScale; no other case
            ' here passes a nonzero value in that position.
            Case clsPictureTypes.RemedialMap
                
                ' Human Health remedial maps combine geospatial, risk and decision-framework scale
                ' inputs.
                If llAnalysisType = clsAnalysisTypeConstants.HumanHealth Then
                    '
                    ' Puts titles on relative concentration maps
                    '
                    lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, "", "", "", 0, aclsAnalysisTypes, alDecisionFrameworkScale, aclsRiskParameters, Nothing, 0, "", 0, "")
                
                End If
                
                ' As with screening, only ecological decision bases 1 and 2 produce a title, and
                ' both produce the same call.
                If llAnalysisType = clsAnalysisTypeConstants.Ecological Then
                    If alEcologicalDecisionBasis = 1 Then
                        '
                        ' Puts titles on relative concentration maps
                        '
                        lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, "", "", "", 0, aclsAnalysisTypes, alDecisionFrameworkScale, Nothing, aclsEcologicalParameters, 0, "", 0, "")
                    End If
                    If alEcologicalDecisionBasis = 2 Then
                        '
                        ' Puts titles on relative concentration maps
                        '
                        lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, "", "", "", 0, aclsAnalysisTypes, alDecisionFrameworkScale, Nothing, aclsEcologicalParameters, 0, "", 0, "")
                    End If
                End If
                
                ' This custom-analysis check follows the Ecological block and overrides its title
                ' if both conditions hold.
                If aclsAnalysisTypes.ThisAnalysisIsCustom(llAnalysisType) Then
                    
                    lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, "", "", "", 0, aclsAnalysisTypes, alDecisionFrameworkScale, Nothing, Nothing, 0, asSelectedCriteriaFieldName, adSelectedCriteriaValue, "")
                
                End If
                
                ' The General check is the last test in this case, so its title replaces any set
                ' by the earlier blocks when it applies.
                If llAnalysisType = clsAnalysisTypeConstants.General Then
                    '
                    ' Main title
                    '
                    ' Non-mass based maps
                    '
                    lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, "", "", "", 0, aclsAnalysisTypes, alDecisionFrameworkScale, Nothing, Nothing, 0, "", 0, "")
                
                End If
            
            ' Probability and contoured risk maps follow the same branch order as the remedial
            ' map, but pass 0 instead of the decision-framework scale.
            Case clsPictureTypes.ProbabilityMap, clsPictureTypes.ContouredRiskMap
                If llAnalysisType = clsAnalysisTypeConstants.HumanHealth Then
                    '
                    ' Main title
                    '
                    ' Non-mass based maps
                    '
                    lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, "", "", "", 0, aclsAnalysisTypes, 0, aclsRiskParameters, Nothing, 0, "", 0, "")
                End If
                
                ' Ecological decision bases outside 1 and 2 leave lsTitle unchanged for these map
                ' types.
                If llAnalysisType = clsAnalysisTypeConstants.Ecological Then
                    If alEcologicalDecisionBasis = 1 Then
                        '
                        ' Main title
                        '
                        ' Non-mass based maps
                        '
                        lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, "", "", "", 0, aclsAnalysisTypes, 0, Nothing, aclsEcologicalParameters, 0, "", 0, "")
                    End If
                    If alEcologicalDecisionBasis = 2 Then
                        '
                        ' Main title
                        '
                        ' Non-mass based maps
                        '
                        lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, "", "", "", 0, aclsAnalysisTypes, 0, Nothing, aclsEcologicalParameters, 0, "", 0, "")
                    End If
                End If
                
                ' Evaluated after the Human Health and Ecological blocks, so a custom analysis
                ' title takes precedence.
                If aclsAnalysisTypes.ThisAnalysisIsCustom(llAnalysisType) Then
                    
                    lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, "", "", "", 0, aclsAnalysisTypes, 0, Nothing, Nothing, 0, asSelectedCriteriaFieldName, adSelectedCriteriaValue, "")
                
                End If
                
                ' General analyses pass geospatial parameters only, with no risk, ecological or
                ' criteria inputs.
                If llAnalysisType = clsAnalysisTypeConstants.General Then
                    '
                    ' Mon-mass based
                    '
                    lsTitle = ResultingTitle(lsMainAutoTitle, 6, alPictureContent, (llCounter = 2), asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, "", "", "", 0, aclsAnalysisTypes, 0, Nothing, Nothing, 0, "", 0, "")
                
                End If
            
            End Select
            
            ' Pass 1 writes the live image title; the gallery title is written on pass 2.
            If llCounter = 1 Then
                TheImage.Maintitle = lsTitle
            End If
            
            If llCounter = 2 Then
                ' After the loop, lsTitle still holds this pass 2 value, which is later copied
                ' into the result documentation.
                acolTitles(asKey).ResultsGalleryMainTitle = lsTitle
            End If
        Next llCounter
        lclsPictureTypes = Nothing
        '
        ' Handle axis titles and legend position
        '
        ' UPGRADE_WARNING: Couldn't resolve default property of object TheImage.TrueXAxisTitle. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        TheImage.TrueXAxisTitle = ResultingTitle(lsXAxisAutoTitle, 1, alPictureContent, False, "", "", Nothing, Nothing, Nothing, asPrimaryEastingColumnName, asPrimaryNorthingColumnName, asPrimaryDepthColumnName, 0, Nothing, 0, Nothing, Nothing, 0, "", 0, "")
        ' UPGRADE_WARNING: Couldn't resolve default property of object TheImage.TrueYAxisTitle. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        TheImage.TrueYAxisTitle = ResultingTitle(lsYAxisAutoTitle, 2, alPictureContent, False, "", "", Nothing, Nothing, Nothing, asPrimaryEastingColumnName, asPrimaryNorthingColumnName, asPrimaryDepthColumnName, 0, Nothing, 0, Nothing, Nothing, 0, "", 0, "")
        ' UPGRADE_WARNING: Couldn't resolve default property of object TheImage.TrueZAxisTitle. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        TheImage.TrueZAxisTitle = ResultingTitle(lsZAxisAutoTitle, 7, alPictureContent, False, "", "", Nothing, Nothing, Nothing, asPrimaryEastingColumnName, asPrimaryNorthingColumnName, asPrimaryDepthColumnName, 0, Nothing, 0, Nothing, Nothing, 0, "", 0, "")
        
        ' The gallery axis titles copy the True*AxisTitle values, which were resolved above with
        ' False and all three coordinate column names; they are therefore independent of
        ' abPartiallyResolveForResultsGallery.
        acolTitles(asKey).ResultsGalleryXTitle = TheImage.TrueXAxisTitle
        acolTitles(asKey).ResultsGalleryYTitle = TheImage.TrueYAxisTitle
        acolTitles(asKey).ResultsGalleryZTitle = TheImage.TrueZAxisTitle
        
        ' The displayed X title is resolved with the caller's partial-resolve flag and only the
        ' easting column name, so it can differ from TrueXAxisTitle when that flag is True.
        TheImage.XAxisTitle = ResultingTitle(lsXAxisAutoTitle, 1, alPictureContent, abPartiallyResolveForResultsGallery, "", "", Nothing, Nothing, Nothing, asPrimaryEastingColumnName, "", "", 0, Nothing, 0, Nothing, Nothing, 0, "", 0, "")
        ' UPGRADE_WARNING: Couldn't resolve default property of object TheImage.XAxisNumberFormat. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        TheImage.XAxisNumberFormat = TheImage.AxisFormat.XAxisNumberFormat
        ' UPGRADE_WARNING: Couldn't resolve default property of object TheImage.YAxisTitle. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        TheImage.YAxisTitle = ResultingTitle(lsYAxisAutoTitle, 2, alPictureContent, abPartiallyResolveForResultsGallery, "", "", Nothing, Nothing, Nothing, "", asPrimaryNorthingColumnName, "", 0, Nothing, 0, Nothing, Nothing, 0, "", 0, "")
        ' UPGRADE_WARNING: Couldn't resolve default property of object TheImage.YAxisNumberFormat. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        TheImage.YAxisNumberFormat = TheImage.AxisFormat.YAxisNumberFormat
        ' The legend number format is resolved from the same picture content, analysis types and
        ' ecological decision basis as the main title, so it matches the picture being titled.
        TheImage.Legend.ResolvedLegendNumberFormat = TheImage.AxisFormat.ResolveLegendNumberFormat(alPictureContent, aclsAnalysisTypes, alEcologicalDecisionBasis)
        '
        ' Set the title information in the result documentation class
        '
        aclsResultDocumentation.PictureTitle = lsTitle
        ' PictureTitle above receives the pass 2 (gallery) main title, not TheImage.Maintitle;
        ' DataName is the raw contaminant name, even for empty plot maps, whose title resolution
        ' ignored it.
        aclsResultDocumentation.DataName = asContaminantName
    End Sub

End Module
