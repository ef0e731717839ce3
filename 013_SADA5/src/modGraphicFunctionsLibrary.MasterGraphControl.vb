' Draws whichever picture glPictureContent names into a viewer form, and fills the graph structure
' for the two kinds of picture this module draws itself. MasterGraphControl runs in three stages.
' First it sizes and binds the form's picture, legend and annotation boxes and their bitmaps. Then
' it points the map and graph structures at them and gathers the result document, data set,
' layers, legend key and chemical names. Last, a Select on the picture number calls one Draw
' routine. The small functions guard the bitmap size, the geospatial-parameter lookup and the
' legend-key lookup. DrawTheVerticalProfiles and DrawTheAnalyteAndCoAnalytePlot load points,
' ranges, titles and legend into a clsGraphStructure and then hand it to clsGeneralGrapher.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module modGraphicFunctionsLibrary

    ''' <summary>
    ''' Draws the current picture (glPictureContent) into a viewer form: the map viewer, or the
    ''' auxiliary graphics form for the vertical profiles (pictures 3 and 53). The map (aTheMap) or
    ''' graph (aTheGraph) structure is pointed at the form's picture box, bitmap and graphics and at
    ''' its legend box, bitmap and graphics, and the Draw routine of the picture is called with the
    ''' result document that InitiateMajorMappingFunctions and the Develop routines filled. In the
    ''' map viewer the visible boxes and their layout follow the picture first. abTheViewHasChanged
    ''' (a resize, another layer or a switch to or from a histogram or CDF) makes the bitmaps anew.
    ''' Drawing messages go to the status bar (the main form's when none is given); a progress form,
    ''' when given, is told that drawing is done.
    ''' </summary>
    Public Sub MasterGraphControl(ByRef aTheMap As clsMapStructure, ByRef aTheGraph As clsGraphStructure, ByRef afrmTheForm As System.Windows.Forms.Form, ByRef apbxPictureBox As System.Windows.Forms.PictureBox, ByRef aPictureBitmap As System.Drawing.Bitmap, ByRef aPictureGraphics As System.Drawing.Graphics, ByRef apbxLegendBox As System.Windows.Forms.PictureBox, ByRef aLegendGraphics As System.Drawing.Graphics, ByRef aLegendBitmap As System.Drawing.Bitmap, Optional ByRef afrmProgress As frmAdvancedProgress = Nothing, Optional ByRef aStatusBar As System.Windows.Forms.StatusBar = Nothing, Optional ByRef abTheViewHasChanged As Boolean = False)

        ' Supplies the PictureTypes passed to the layout routine and the constants passed to some
        ' Draw routines; it is released on both the normal and the error exit.
        Dim lclsSADAConstants As New clsSADAConstants
        ' Only the rose and simulation draws receive this report; its ErrorID is read once the
        ' Select has finished, so a failure message replaces the drawing message.
        Dim lclsErrorReport As New clsErrorReport
        ' Stays Nothing unless the form is the map viewer; the legend redirection further down
        ' tests it, so other forms never reach the annotation boxes.
        Dim lfrmMap As frmMap
        Dim lStatusBar As System.Windows.Forms.StatusBar
        Dim llPictureContent As Integer
        Dim llDocumentPicture As Integer
        Dim lclsResultDocumentation As clsResultDocumentation
        Dim lclsInformationSet As clsInformationSet
        Dim lclsGeospatialParameters As clsGeospatialParameters
        Dim lcolLayers As colLayer
        Dim lsLegendKey As String
        Dim lsContaminantName As String
        Dim lsCasNumber As String
        Dim lsLayerDesignCaption As String
        Dim lbDontDrawTheTrueThreeD As Boolean
        Dim llEcologicalDecisionBasis As Integer
        Dim lbOk As Boolean
        Dim lclsGeneralGrapher As clsGeneralGrapher

        ' The global is read once, and every branch below works from this copy.
        llPictureContent = glPictureContent
        ' Zero or a negative number means no picture has been chosen; the routine leaves without
        ' touching the form, the structures or the status bar.
        If llPictureContent <= 0 Then Exit Sub
        ' With no form or no picture box there is nowhere to draw; both tests are cheap, so the
        ' non-short-circuit Or is harmless here.
        If afrmTheForm Is Nothing Or apbxPictureBox Is Nothing Then Exit Sub
        ' The auxiliary form shows only the profiles; it is modal while glPictureContent holds
        ' one of them.
        If TypeOf afrmTheForm Is frmAuxiliaryGraphics And Not (llPictureContent = clsPictureTypes.CoreHoleScanPlot Or llPictureContent = clsPictureTypes.MultipleVerticalProfilePlot) Then Exit Sub

        ' Every message of this call goes to lStatusBar, so a caller-supplied status bar takes
        ' over all of them.
        If aStatusBar Is Nothing Then
            lStatusBar = gfrmTheMainForm.StatusBar1
        Else
            lStatusBar = aStatusBar
        End If

        ' From here on any runtime error, including one raised inside a called Draw routine that
        ' has no handler of its own, jumps to the handler at the end. That handler shows a message
        ' box and skips the status-bar refresh and the progress notice.
        On Error GoTo MasterGraphControl_Error

        '------------------------------------------------------------------------------
        ' The viewer's boxes, their layout and the bitmaps behind them
        '------------------------------------------------------------------------------
        If TypeOf afrmTheForm Is frmMap Then
            ' The cast is needed to reach the viewer's own boxes, bitmaps and the 3D control.
            lfrmMap = CType(afrmTheForm, frmMap)

            ' The annotation object is wired to the viewer's boxes and to the GIS layers before
            ' the visibility and layout calls. When no annotation object exists globally, the map
            ' keeps whatever EngineeringAnnotations it already had, and that value is what the
            ' next call receives.
            If Not gclsEngineeringAnnotations Is Nothing Then
                aTheMap.EngineeringAnnotations = gclsEngineeringAnnotations
                With gclsEngineeringAnnotations
                    .UpperRightPictureBox = lfrmMap.pbxAnnotationRightUpper
                    .LowerRightPictureBox = lfrmMap.pbxAnnotationRightLower
                    .BottomPicturebox = lfrmMap.pbxAnnotationBottom
                    .LowercornerPictureBox = lfrmMap.pbxLowerRightCorner
                    .MemoContentPictureBox = lfrmMap.pbxMemo
                    .CollectionOfGISLayers = gcolGISInternals
                End With
            End If

            ' Visibility depends on the primary data subtype, the picture, the 3D view flag and
            ' the picture properties. It must come before the layout and the bitmap check, because
            ' only the sizes of the visible boxes decide the sizes the bitmaps must match.
            Call DetermineWhatViewerBoxesShouldBeVisible(gcolInformationSets.PrimaryInformationSet.DataSubtype, aTheMap.EngineeringAnnotations, llPictureContent, gbViewThreeDimensional, lclsSADAConstants.PictureTypes, lfrmMap.pbxDefaultViewLegendBox, lfrmMap.pbxTwoDViewer, lfrmMap.See3D1, lfrmMap.pbxAnnotationRightUpper, lfrmMap.pbxAnnotationRightLower, lfrmMap.pbxAnnotationBottom, gclsPictureProperties, lfrmMap.pbxLowerRightCorner, lfrmMap.pbxMemo, lclsSADAConstants)
            ' A minimised viewer reports a zero client area; skipping the layout then keeps the
            ' boxes at their last usable sizes instead of squeezing them to nothing.
            If lfrmMap.ClientSize.Width > 0 And lfrmMap.ClientSize.Height > 0 Then
                Call MatchThePictureToTheForm(lfrmMap, aTheMap.EngineeringAnnotations, gclsPictureProperties, lclsSADAConstants)
            End If

            ' The form rebuilds its bitmaps when asked or when a size no longer matches. For
            ' example, a viewer widened so the 2D box is 900x600 while its bitmap is still 800x600
            ' makes BitmapDoesNotFitItsBox return True, so AllocateBitmap runs.
            If abTheViewHasChanged Or BitmapDoesNotFitItsBox(lfrmMap.mTwoDViewerBitmap, apbxPictureBox) Or BitmapDoesNotFitItsBox(lfrmMap.mDefaultLegendBitmap, apbxLegendBox) Then
                Call lfrmMap.AllocateBitmap()
            End If
            ' These ByRef parameters are overwritten, so after the call the caller's variables
            ' refer to the viewer's current bitmaps and graphics, not the ones it passed in.
            aPictureBitmap = lfrmMap.mTwoDViewerBitmap
            aPictureGraphics = lfrmMap.mTwoDViewerGraphics
            aLegendBitmap = lfrmMap.mDefaultLegendBitmap
            aLegendGraphics = lfrmMap.mDefaultLegendGraphics

            ' The annotation bitmaps and canvases are read from the form only after the allocation
            ' step, so the annotations draw on whatever the form holds now.
            If Not gclsEngineeringAnnotations Is Nothing Then
                With gclsEngineeringAnnotations
                    .UpperRightBitmap = lfrmMap.mEngineeringAnnotationsRightUpperBitmap
                    .UpperRightAnnotationCanvas = lfrmMap.mEngineeringAnnotationsRightUpperGraphics
                    .LowerRightBitmap = lfrmMap.mEngineeringAnnotationsRightLowerBitmap
                    .LowerRightAnnotationCanvas = lfrmMap.mEngineeringAnnotationsRightLowerGraphics
                    .BottomBitmap = lfrmMap.mEngineeringAnnotationsHorizontalBitmap
                    .BottomAnnotationCanvas = lfrmMap.mEngineeringAnnotationsHorizontalGraphics
                    .LowerCornerBitmap = lfrmMap.mEngineeringAnnotationsLowerCornerBitMap
                    .LowerCornerCanvas = lfrmMap.mEngineeringAnnotationsLowerCornerGraphics
                    .MemoContentBitMap = lfrmMap.mEngineeringAnnotationsMemoContentBitmap
                    .MemoContentCanvas = lfrmMap.mEngineeringAnnotationsMemoContentGraphics
                End With
            End If
            ' The map is given the viewer's 3D control; the true-3D drawing in the Draw routines
            ' is switched by lbDontDrawTheTrueThreeD and gbViewThreeDimensional.
            aTheMap.The3dViewer = lfrmMap.See3D1
        Else
            ' For other forms the caller's own bitmap is replaced in place when it is missing,
            ' stale or the view changed.
            If abTheViewHasChanged Or BitmapDoesNotFitItsBox(aPictureBitmap, apbxPictureBox) Then
                Call AllocateBitmapNew(aPictureBitmap, apbxPictureBox, True)
                ' A fresh Graphics is taken from the new bitmap, so drawing lands on it; when no
                ' bitmap results, the old graphics variable is left as it was and the guard below
                ' stops the draw.
                If Not aPictureBitmap Is Nothing Then aPictureGraphics = System.Drawing.Graphics.FromImage(aPictureBitmap)
            End If
            ' The legend bitmap follows the same rule as the picture bitmap, checked against the
            ' legend box on its own.
            If abTheViewHasChanged Or BitmapDoesNotFitItsBox(aLegendBitmap, apbxLegendBox) Then
                Call AllocateBitmapNew(aLegendBitmap, apbxLegendBox, True)
                If Not aLegendBitmap Is Nothing Then aLegendGraphics = System.Drawing.Graphics.FromImage(aLegendBitmap)
            End If
        End If

        ' A collapsed picture box or a missing bitmap or canvas ends the call before anything is
        ' drawn. The drawing message has not yet been shown at this point, so the status bar is
        ' left untouched.
        If apbxPictureBox.Width <= 0 Or apbxPictureBox.Height <= 0 Or aPictureBitmap Is Nothing Or aPictureGraphics Is Nothing Then Exit Sub

        '------------------------------------------------------------------------------
        ' Point the map and graph structures at the form
        '------------------------------------------------------------------------------
        ' The profiles are drawn with the graph alone: the map stays pointed at the map viewer,
        ' whose mouse positions it turns into map coordinates.
        If Not TypeOf afrmTheForm Is frmAuxiliaryGraphics Then
            ' Each map-based Draw routine finds its boxes, canvases, form, status bar, GIS layers
            ' and picture properties through these fields, so they must be set before the Select
            ' below.
            With aTheMap
                .PictureBox = apbxPictureBox
                .PictureBoxBitmap = aPictureBitmap
                .GraphicsCanvas = aPictureGraphics
                .ColorLegendPictureBox = apbxLegendBox
                .LegendBitmap = aLegendBitmap
                .LegendGraphicsCanvas = aLegendGraphics
                .TheForm = afrmTheForm
                .StatusBar = lStatusBar
                .GISInternals = gcolGISInternals
                .PictureProperties = gclsPictureProperties
                ' When no colour preferences are kept globally, the map keeps the preferences it
                ' already had.
                If Not gclsColorPreferencesForVariousItems Is Nothing Then .ColorPreferencesForVariousItems = gclsColorPreferencesForVariousItems
                ' The viewer state is copied from the picture properties on every draw, so the map
                ' always follows the current 2D viewer state.
                .TwoDimensionalViewerState = gclsPictureProperties.TwoDimensionalViewerState
                ' The engineering layouts hide the default legend box: their colour legend goes in the
                ' right lower annotation box.
                If Not lfrmMap Is Nothing AndAlso gclsPictureProperties.AnnotationShouldBeShown Then
                    ' This replaces the three legend settings made just above. It applies only in
                    ' the map viewer, because lfrmMap is Nothing for every other form.
                    .ColorLegendPictureBox = lfrmMap.pbxAnnotationRightLower
                    .LegendBitmap = lfrmMap.mEngineeringAnnotationsRightLowerBitmap
                    .LegendGraphicsCanvas = lfrmMap.mEngineeringAnnotationsRightLowerGraphics
                End If
            End With
        End If
        ' The graph is pointed at the form for every picture, the map viewer included, because
        ' histograms, CDFs, correlograms, cost curves and similar graphs are drawn into the same
        ' picture box as the maps.
        With aTheGraph
            .PictureBox = apbxPictureBox
            ' Both the target box and the source box are the picture box that was passed in.
            .SourcePictureBox = apbxPictureBox
            .PictureBoxBitmap = aPictureBitmap
            .GraphicsCanvas = aPictureGraphics
            .LegendPictureBox = apbxLegendBox
            .LegendBitmap = aLegendBitmap
            .LegendCanvas = aLegendGraphics
            .TheForm = afrmTheForm
            .TheStatusBar = lStatusBar
            ' The graph carries the real picture number, even where the result document is looked
            ' up under another number below.
            .PictureContent = llPictureContent
            ' The profiles draw depth downward from the top, so their depth labels count down too.
            .ReverseYAxis = (llPictureContent = clsPictureTypes.CoreHoleScanPlot Or llPictureContent = clsPictureTypes.MultipleVerticalProfilePlot)
        End With

        '------------------------------------------------------------------------------
        ' What is drawn: the result document, data set, layers and names of the picture
        '------------------------------------------------------------------------------
        llDocumentPicture = llPictureContent
        ' llDocumentPicture picks which result document describes the picture. For example, a
        ' histogram switched from a picture numbered 12 (glTypeOfPictureInHistogram = 12) uses the
        ' document keyed "12"; with glTypeOfPictureInHistogram at 0 it keeps its own number.
        Select Case llPictureContent
            Case clsPictureTypes.HistogramPlot, clsPictureTypes.HistogramOfModelResults, clsPictureTypes.CDFPictureForData, clsPictureTypes.CDFPictureForModeledValues
                ' Histograms and CDFs show the values of the picture they were switched from.
                If glTypeOfPictureInHistogram > 0 Then llDocumentPicture = glTypeOfPictureInHistogram
            Case clsPictureTypes.EmptyPictureTypeSlotT, clsPictureTypes.EmptyPictureTypeSlotU, clsPictureTypes.EmptyPictureTypeSlotV, clsPictureTypes.EmptyPictureTypeSlotW, clsPictureTypes.EmptyPictureTypeSlotX, clsPictureTypes.EmptyPictureTypeSlotY, clsPictureTypes.EmptyPictureTypeSlotZ
                ' All seven empty slots share the document kept under slot T.
                llDocumentPicture = clsPictureTypes.EmptyPictureTypeSlotT
        End Select
        ' Documents are keyed by the picture number as text.
        lclsResultDocumentation = gcolResultDocuments.Item(CStr(llDocumentPicture))
        ' When no document exists under the switched-from picture, the document of the picture
        ' itself is used, so a histogram still gets one if it has its own.
        If lclsResultDocumentation Is Nothing Then lclsResultDocumentation = gcolResultDocuments.Item(CStr(llPictureContent))

        lclsInformationSet = gcolInformationSets.PrimaryInformationSet
        ' Nothing when no chemical is chosen or none is kept; the six-picture test below checks
        ' for that before using it.
        lclsGeospatialParameters = GeospatialParametersOfAChemical(ChemicalID)
        ' A gridded data set's own picture (an imported, elevation or user model, its area of concern,
        ' its map arithmetic or a sample design over it: its Develop routine reads the data set's values)
        ' is drawn on the data set's grid and layers, not on the workspace's editable grid the steps
        ' window gave every chemical.
        If (llPictureContent = clsPictureTypes.NewSampleMap Or llPictureContent = clsPictureTypes.StoredModelPlot Or llPictureContent = clsPictureTypes.ElevationMap Or llPictureContent = clsPictureTypes.SoftAreaOfConcernMap Or llPictureContent = clsPictureTypes.UserDefinedModelPlot Or llPictureContent = clsPictureTypes.MapMath) AndAlso Not lclsGeospatialParameters Is Nothing AndAlso Not lclsInformationSet.GridDefinitionUsedWhenIAmAGriddedResult Is Nothing Then
            ' The data set's own grid and layer collection replace those on the chemical's
            ' parameters before the Draw routine reads them. Only the six pictures named in the
            ' test get this, and only when the primary set is a gridded result.
            lclsGeospatialParameters.GridDefinition = lclsInformationSet.GridDefinitionUsedWhenIAmAGriddedResult
            lclsGeospatialParameters.Layers = lclsInformationSet.LayerCollectionUsedWhenIAmAGriddedResult
        End If
        ' The current layer design, not the data set's layers, supplies the layers that every Draw
        ' call receives as lcolLayers.
        lcolLayers = gcolLayerDesigns.CurrentLayerDesign.Layers
        lsLayerDesignCaption = gcolLayerDesigns.CurrentLayerDesign.Caption
        ' Falls back to the default legend whenever the key table is missing, out of range or
        ' empty for this picture and chemical.
        lsLegendKey = LegendKeyOfAPicture(llPictureContent, ChemicalID)
        lsContaminantName = ""
        lsCasNumber = ""
        ' A ChemicalID of zero or below, or one beyond either array, leaves the name or CAS number
        ' empty. Each array is bounds-checked on its own, so one can be filled while the other
        ' stays empty.
        If ChemicalID > 0 Then
            If Not gclsDataQueryTools.ContaminantNames Is Nothing AndAlso ChemicalID <= UBound(gclsDataQueryTools.ContaminantNames) Then lsContaminantName = gclsDataQueryTools.ContaminantNames(ChemicalID)
            If Not gclsDataQueryTools.CASNumbers Is Nothing AndAlso ChemicalID <= UBound(gclsDataQueryTools.CASNumbers) Then lsCasNumber = gclsDataQueryTools.CASNumbers(ChemicalID)
        End If
        ' The Draw routines take the inverse of the redraw flag: gbReDrawTrueThreeD = False passes
        ' True, which tells them not to draw the true 3D view.
        lbDontDrawTheTrueThreeD = Not gbReDrawTrueThreeD
        llEcologicalDecisionBasis = gclsEcologicalRiskParameters.DecisionBasis

        ' The drawing message is set before the Draw call; it is replaced by an error description
        ' afterwards only when the error report says so.
        lStatusBar.Panels.Item(0).Text = gsTheDrawingMessage

        '------------------------------------------------------------------------------
        ' Draw the picture
        '------------------------------------------------------------------------------
        Select Case llPictureContent

            ' Most map pictures receive the same globals plus the local document, data set,
            ' layers, legend key and names, so a change to these shared arguments usually touches
            ' every case.
            Case clsPictureTypes.DataPlot                                              ' Data plot
                Call DrawADataPlot(gclsDataQueryTools, lsContaminantName, lsCasNumber, aTheMap, llPictureContent, ChemicalID, gclsSiteBoundaries, gclsDataExtent, gclsPictureProperties, gcolLegends, lsLegendKey, lcolLayers, gcolAxisFormats, gcolTitleFormats, gclsAnalysisTypes, glLabelFieldId, gbThreeDimensional, gdTheScreeningGoal, gbViewThreeDimensional, lbDontDrawTheTrueThreeD, gclsStoredModelResults, lclsInformationSet, lclsResultDocumentation, lsLayerDesignCaption)

            Case clsPictureTypes.HistogramPlot, clsPictureTypes.HistogramOfModelResults                                           ' Histograms of data or map values
                ' Histograms read the global Histo, Freq and NumberofIncrements arrays filled
                ' elsewhere, and the result document of the picture the histogram was switched
                ' from.
                Call DrawAHistogramPlot(llPictureContent, lsContaminantName, lsCasNumber, gclsDataQueryTools.MediaData, lcolLayers, aTheGraph, gcolTitleFormats, gcolAxisFormats, gclsAnalysisTypes, gclsPictureProperties, Histo, Freq, NumberofIncrements, lclsResultDocumentation, lclsSADAConstants)

            Case clsPictureTypes.CoreHoleScanPlot, clsPictureTypes.MultipleVerticalProfilePlot                                          ' Vertical profiles
                ' Drawn in this module; it also fills the auxiliary form's ID box.
                Call DrawTheVerticalProfiles(llPictureContent, aTheGraph, afrmTheForm, lsContaminantName, lsCasNumber)

            Case clsPictureTypes.SumOfFractions                                              ' Sum of fractions
                Call DrawASumOfFractionsPlot(gclsDataQueryTools, lsContaminantName, lsCasNumber, gclsRiskParameters, gclsEcologicalRiskParameters, aTheMap, llPictureContent, ChemicalID, gclsSiteBoundaries, gclsDataExtent, gclsPictureProperties, gcolLegends, lsLegendKey, lcolLayers, gcolAxisFormats, gcolTitleFormats, llEcologicalDecisionBasis, gclsAnalysisTypes, glLabelFieldId, gbThreeDimensional, gdTheScreeningGoal, gbViewThreeDimensional, lbDontDrawTheTrueThreeD, gclsStoredModelResults, lclsInformationSet, lclsResultDocumentation, lsLayerDesignCaption)

            Case clsPictureTypes.OrdinaryCorrelationPlot                                              ' Correlogram
                ' The variography set is chosen by the primary and secondary chemical selected in
                ' the correlation step form, and the cutoff within it by glCutoffCounter. The two
                ' True flags and the model-line globals go to the correlogram drawer unchanged.
                Call DrawAnOrdinaryCorrelationPlot(llPictureContent, lsContaminantName, lsCasNumber, gclsDataQueryTools.MediaData, gcolVariographySets.Item(gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedPrimaryChemicalID, gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedSecondaryChemicalID, "").Item(glCutoffCounter), gdDistance, gdEstimate, NumberOfModelLines, gbShowNumberOfPairedPoints, True, True, aTheGraph, gcolTitleFormats, gcolAxisFormats, gclsPictureProperties, gclsAnalysisTypes, llEcologicalDecisionBasis)

            Case clsPictureTypes.GridMap                                              ' Grid map
                Call DrawAGridMap(gclsDataQueryTools, lsContaminantName, lsCasNumber, aTheMap, llPictureContent, ChemicalID, gclsSiteBoundaries, gclsDataExtent, gclsPictureProperties, lclsGeospatialParameters, gcolLegends, lsLegendKey, lcolLayers, gcolAxisFormats, gcolTitleFormats, gclsAnalysisTypes, glLabelFieldId, gbThreeDimensional, lclsInformationSet, lclsResultDocumentation, lsLayerDesignCaption)

            Case clsPictureTypes.EmptyPlotMap                                             ' Site information, no data
                Call DrawAnEmptyMap(aTheMap, llPictureContent, gclsSiteBoundaries, lcolLayers, gclsPictureProperties, gclsAnalysisTypes, gcolAxisFormats, gcolTitleFormats, gcolLegends, lclsResultDocumentation, lsLayerDesignCaption)

            Case clsPictureTypes.CostBenefitPlot, clsPictureTypes.SoftCostBenefitMap                                         ' Cost curves
                Call DrawACostBenefitPlot(llPictureContent, lsContaminantName, lsCasNumber, gclsDataQueryTools.MediaData, lcolLayers, aTheGraph, gcolTitleFormats, gcolAxisFormats, gclsAnalysisTypes, gclsRiskParameters, gclsEcologicalRiskParameters, gclsRemedialDesign.DecisionFrameworkScale, gclsRemedialDesign.SelectedCriteriaFieldName, gclsRemedialDesign.SelectedCriteriaValue, lclsGeospatialParameters, gclsPictureProperties, gclsRemedialDesign, gclsColorPreferencesForVariousItems)

            Case clsPictureTypes.NewSampleMap, clsPictureTypes.MARSSIMDataComboPlot                                         ' Sample designs over their background
                Call DrawANewSampleMap(gclsDataQueryTools, gbSADAFileHasHardData, aTheMap, llPictureContent, gclsRemedialDesign, gclsNewSampleDesignParameters, ChemicalID, lsContaminantName, lsCasNumber, gclsRiskParameters, gclsEcologicalRiskParameters, gclsSiteBoundaries, gclsDataExtent, gclsPictureProperties, gcolLegends, lsLegendKey, lcolLayers, lsLayerDesignCaption, lclsGeospatialParameters, gcolAxisFormats, gcolTitleFormats, llEcologicalDecisionBasis, gclsAnalysisTypes, glLabelFieldId, gbThreeDimensional, gclsStoredModelResults, lclsInformationSet, lclsResultDocumentation)

            Case clsPictureTypes.PointRiskMap                                             ' Point risk
                Call DrawAPointRiskMap(gclsDataQueryTools, lsContaminantName, lsCasNumber, gclsRiskParameters, gclsEcologicalRiskParameters, aTheMap, llPictureContent, ChemicalID, gclsSiteBoundaries, gclsDataExtent, gclsPictureProperties, gcolLegends, lsLegendKey, lcolLayers, gcolAxisFormats, gcolTitleFormats, llEcologicalDecisionBasis, gclsAnalysisTypes, glLabelFieldId, gbThreeDimensional, gdTheScreeningGoal, gbViewThreeDimensional, lbDontDrawTheTrueThreeD, gclsStoredModelResults, lclsInformationSet, lclsResultDocumentation, lsLayerDesignCaption)

            Case clsPictureTypes.ScreenByAnalysis                                             ' Data screen
                Call DrawAScreenByAnalysis(gclsDataQueryTools, lsContaminantName, lsCasNumber, gclsRiskParameters, gclsEcologicalRiskParameters, gclsRemedialDesign.SelectedCriteriaFieldName, gclsRemedialDesign.SelectedCriteriaValue, aTheMap, llPictureContent, ChemicalID, gclsSiteBoundaries, gclsDataExtent, gclsPictureProperties, gcolLegends, lsLegendKey, lcolLayers, gcolAxisFormats, gcolTitleFormats, llEcologicalDecisionBasis, gclsAnalysisTypes, glLabelFieldId, gbThreeDimensional, gdTheScreeningGoal, gbViewThreeDimensional, lbDontDrawTheTrueThreeD, gclsStoredModelResults, lclsInformationSet, lclsResultDocumentation, lsLayerDesignCaption)

            Case clsPictureTypes.ScreenByConcentration                                             ' Data screen by value
                Call DrawAScreenByConcentration(gclsDataQueryTools, lsContaminantName, lsCasNumber, aTheMap, llPictureContent, ChemicalID, gclsSiteBoundaries, gclsDataExtent, gclsPictureProperties, gcolLegends, lsLegendKey, lcolLayers, gcolAxisFormats, gcolTitleFormats, gclsAnalysisTypes, glLabelFieldId, gbThreeDimensional, gdTheScreeningGoal, gbViewThreeDimensional, lbDontDrawTheTrueThreeD, gclsStoredModelResults, lclsInformationSet, lclsResultDocumentation, lsLayerDesignCaption)

            Case clsPictureTypes.PointDoseMap                                             ' Point dose
                Call DrawAPointDoseMap(gclsDataQueryTools, lsContaminantName, lsCasNumber, gclsEcologicalRiskParameters, aTheMap, llPictureContent, ChemicalID, gclsSiteBoundaries, gclsDataExtent, gclsPictureProperties, gcolLegends, lsLegendKey, lcolLayers, gcolAxisFormats, gcolTitleFormats, llEcologicalDecisionBasis, gclsAnalysisTypes, glLabelFieldId, gbThreeDimensional, gdTheScreeningGoal, gbViewThreeDimensional, lbDontDrawTheTrueThreeD, gclsStoredModelResults, lclsInformationSet, lclsResultDocumentation, lsLayerDesignCaption)

            Case clsPictureTypes.RoseVariographyDiagram                                             ' Rose diagram of the layer in the rose layer box
                Dim llRoseLayer As Integer
                ' SelectedIndex is zero-based and -1 when nothing is chosen, so adding 1 gives the
                ' layer number. For example, nothing selected gives -1 + 1 = 0, which the next
                ' line raises to layer 1.
                llRoseLayer = gfrmTheMainForm.cmbRoseLayers.SelectedIndex + 1
                If llRoseLayer < 1 Then llRoseLayer = 1
                ' The rose diagram receives lclsErrorReport; a description it sets is shown on the
                ' status bar after the Select.
                Call DrawARoseDiagram(aTheGraph, gcolTitleFormats, gcolAxisFormats, gdRoseValues, lsContaminantName, lsCasNumber, gclsDataQueryTools.MediaData, lcolLayers, lclsErrorReport, gclsPictureProperties, gcolLegends, lsLegendKey, gclsAnalysisTypes, llRoseLayer, lbOk, gcolRoseParameters.CurrentRoseParameterSet)

            Case clsPictureTypes.CrossValidationMap                                             ' Cross validation
                Call DrawACrossValidationPlot(gclsDataQueryTools, lsContaminantName, lsCasNumber, aTheMap, llPictureContent, ChemicalID, gclsSiteBoundaries, gclsDataExtent, lclsInformationSet.StandardSampledData.NumberOfData, gclsPictureProperties, lclsGeospatialParameters, gcolLegends, lsLegendKey, lcolLayers, gcolAxisFormats, gcolTitleFormats, gclsAnalysisTypes, glLabelFieldId, gbThreeDimensional, gdTheScreeningGoal, gbViewThreeDimensional, lbDontDrawTheTrueThreeD, gclsStoredModelResults, lclsInformationSet, lclsResultDocumentation, lsLayerDesignCaption)

            Case clsPictureTypes.PlotResultsGallery                                             ' Results gallery graph of the current result
                ' A new grapher is made for this one draw. The graph is first set up from the
                ' current result in gclsResult, then drawn as a line graph.
                lclsGeneralGrapher = New clsGeneralGrapher
                Call SetupThePictureStructureForResultGraphPlots(gclsResult, gclsDataQueryTools.MediaData, aTheGraph, gcolTitleFormats, gcolAxisFormats, gclsAnalysisTypes, gclsPictureProperties, True, Nothing)
                Call lclsGeneralGrapher.DrawLineGraph(aTheGraph)
                lclsGeneralGrapher = Nothing

            Case clsPictureTypes.CDFPictureForData, clsPictureTypes.CDFPictureForModeledValues                                         ' CDF of data or map values
                ' CDFs read the global gdCDFValue and gdCDFFreq arrays and, like histograms, the
                ' switched-from picture's document.
                Call DrawACDFPicture(llPictureContent, lsContaminantName, lsCasNumber, gclsDataQueryTools.MediaData, lcolLayers, aTheGraph, gcolTitleFormats, gcolAxisFormats, gclsAnalysisTypes, gclsPictureProperties, gdCDFValue, gdCDFFreq, lclsResultDocumentation, lclsSADAConstants)

            Case clsPictureTypes.GeostatisticalSimulationMap                                             ' Current realization of a simulation
                ' Draws the current realisation of the stored simulation results; it also receives
                ' lclsErrorReport.
                Call DrawASimulationMap(gclsDataQueryTools, aTheMap, llPictureContent, ChemicalID, gclsSiteBoundaries, gclsDataExtent, lsContaminantName, lsCasNumber, gclsPictureProperties, lclsGeospatialParameters, gcolLegends, lsLegendKey, lcolLayers, gcolAxisFormats, gcolTitleFormats, gclsAnalysisTypes, glLabelFieldId, gbThreeDimensional, lbDontDrawTheTrueThreeD, gbViewThreeDimensional, gclsStoredModelResults.SimulationResults.CurrentSimulationResult, lclsErrorReport, gclsStoredModelResults, lclsInformationSet, lcolLayers, lclsResultDocumentation, lsLayerDesignCaption)

            Case clsPictureTypes.AnalyteAndCoAnalytePlot                                             ' Analyte against co-analyte
                ' Drawn in this module from gdAnalyteAndCoAnalyteData.
                Call DrawTheAnalyteAndCoAnalytePlot(aTheGraph, lclsGeospatialParameters, lsContaminantName, lsCasNumber, lcolLayers)

            Case clsPictureTypes.SmoothedDataPlot                                             ' Smoothed boreholes
                ' The smoothed picture draws the smoothed data set's sampled data rather than the
                ' primary information set's.
                Call DrawASmoothedDataPlot(gclsDataQueryTools, lsContaminantName, lsCasNumber, aTheMap, llPictureContent, ChemicalID, gclsSiteBoundaries, gclsDataExtent, gclsPictureProperties, gcolLegends, lsLegendKey, lcolLayers, gcolAxisFormats, gcolTitleFormats, gclsAnalysisTypes, gbThreeDimensional, gbViewThreeDimensional, lbDontDrawTheTrueThreeD, gclsSmoothedDataSet.StandardSampledData, gclsStoredModelResults, lclsResultDocumentation, lsLayerDesignCaption)

            Case clsPictureTypes.RatioMap                                             ' Data ratios
                Call DrawARatioMap(gclsDataQueryTools, lsContaminantName, lsCasNumber, gclsRiskParameters, gclsEcologicalRiskParameters, gclsRemedialDesign.SelectedCriteriaFieldName, gclsRemedialDesign.SelectedCriteriaValue, aTheMap, llPictureContent, ChemicalID, gclsSiteBoundaries, gclsDataExtent, gclsPictureProperties, gcolLegends, lsLegendKey, lcolLayers, gcolAxisFormats, gcolTitleFormats, llEcologicalDecisionBasis, gclsAnalysisTypes, glLabelFieldId, gbThreeDimensional, gdTheScreeningGoal, gbViewThreeDimensional, lbDontDrawTheTrueThreeD, gclsStoredModelResults, lclsInformationSet, lclsResultDocumentation, lsLayerDesignCaption)

            ' A single routine draws every modelled or gridded picture, including the six that
            ' were given the data set's own grid above.
            Case clsPictureTypes.EstimationMap, clsPictureTypes.ProbabilityMap, clsPictureTypes.RemedialMap, clsPictureTypes.VarianceMap, clsPictureTypes.StoredModelPlot, clsPictureTypes.ElevationMap, clsPictureTypes.ContouredRiskMap, clsPictureTypes.BayesianBasedProbabilityMap, clsPictureTypes.BayesianBasedVarianceMap, clsPictureTypes.NRCOrdinaryKrigingProbabilityMap, clsPictureTypes.NRCOrdinaryKrigingVarianceMap, clsPictureTypes.NRCAlphaMap, clsPictureTypes.NRCBetaMap, clsPictureTypes.NRCPseudoSampleMap, clsPictureTypes.NRCPriorMuMap, clsPictureTypes.NRCPriorSigmaMap, clsPictureTypes.DoseMap, clsPictureTypes.LISAMap, clsPictureTypes.SoftAreaOfConcernMap, clsPictureTypes.AverageOfSimulations, clsPictureTypes.UserDefinedModelPlot, clsPictureTypes.MapMath, clsPictureTypes.ProbabilityFromSimulations, clsPictureTypes.VarianceFromSimulations
                ' Modeled and gridded results
                Call DrawASpatialModelMap(gclsDataQueryTools, gbSADAFileHasHardData, aTheMap, llPictureContent, ChemicalID, gclsSiteBoundaries, gclsDataExtent, lsContaminantName, lsCasNumber, gclsPictureProperties, lclsGeospatialParameters, gcolLegends, lsLegendKey, lcolLayers, gcolAxisFormats, gcolTitleFormats, gclsAnalysisTypes, gclsRemedialDesign, glLabelFieldId, gbThreeDimensional, gclsStoredModelResults, lbDontDrawTheTrueThreeD, gbViewThreeDimensional, lclsInformationSet, lclsResultDocumentation, lsLayerDesignCaption, gclsRiskParameters, gclsEcologicalRiskParameters)

            Case Else
                ' Pictures that nothing computes (38 is drawn by its own form; 55 to 61 hold no
                ' result) leave a blank picture.
                aPictureGraphics.ResetTransform()
                aPictureGraphics.Clear(System.Drawing.Color.White)
                ' The cleared bitmap is put in the box, so the previous picture does not stay on
                ' screen.
                apbxPictureBox.Image = aPictureBitmap

        End Select

        ' A nonzero ErrorID from the rose or simulation draw replaces the drawing message;
        ' otherwise the drawing message stays.
        If lclsErrorReport.ErrorID <> 0 Then
            lStatusBar.Panels.Item(0).Text = lclsErrorReport.ErrorDescription
        End If
        ' Refreshing forces the status bar to repaint now.
        lStatusBar.Refresh()

        If Not afrmProgress Is Nothing Then
            ' Only a caller that passed a progress form is told the drawing is done.
            afrmProgress.SetFifthBarInformation(True, "Drawing done", 0, 2, 2, False, False, False, False)
        End If

        lclsSADAConstants = Nothing
        Exit Sub

' The error exit skips the status-bar refresh and the progress notice, so the drawing message
' stays up and a waiting progress form is not told the draw ended.
MasterGraphControl_Error:
        lclsSADAConstants = Nothing
        MsgBox("An unexpected error occurred while drawing the picture. Err = " & Err.Description)

    End Sub

    ''' <summary>
    ''' True when there is no bitmap or its size differs from that of its (non-empty) box.
    ''' </summary>
    Private Function BitmapDoesNotFitItsBox(ByRef aBitmap As System.Drawing.Bitmap, ByRef apbxPictureBox As System.Windows.Forms.PictureBox) As Boolean
        BitmapDoesNotFitItsBox = False
        ' A missing box or a box with no area counts as a fit, so no bitmap is made for a
        ' collapsed box; MasterGraphControl then stops at its size guard.
        If apbxPictureBox Is Nothing Then Exit Function
        If apbxPictureBox.Width <= 0 Or apbxPictureBox.Height <= 0 Then Exit Function
        If aBitmap Is Nothing Then
            BitmapDoesNotFitItsBox = True
        Else
            ' For example, a 640x480 bitmap in a 640x500 box gives False Or True = True, so the
            ' bitmap is rebuilt.
            BitmapDoesNotFitItsBox = (aBitmap.Width <> apbxPictureBox.Width) Or (aBitmap.Height <> apbxPictureBox.Height)
        End If
    End Function

    ''' <summary>
    ''' The geospatial parameters of a chemical, or Nothing when none are kept for it (no chemical
    ''' is chosen).
    ''' </summary>
    Private Function GeospatialParametersOfAChemical(ByVal alChemicalID As Integer) As clsGeospatialParameters
        GeospatialParametersOfAChemical = Nothing
        If gcolGeospatialParameters Is Nothing Then Exit Function
        ' A failed lookup, such as a key the collection does not hold, leaves the result at
        ' Nothing instead of raising; the local handler does not reach the caller.
        On Error Resume Next
        GeospatialParametersOfAChemical = gcolGeospatialParameters.Item(CStr(alChemicalID))
    End Function

    ''' <summary>
    ''' The legend of a picture and chemical (gsLegendKey), or the default legend when none is
    ''' stored.
    ''' </summary>
    Private Function LegendKeyOfAPicture(ByVal alPictureContent As Integer, ByVal alChemicalID As Integer) As String
        ' This is the fallback key for every early exit.
        LegendKeyOfAPicture = "Default Color"
        If gsLegendKey Is Nothing Then Exit Function
        ' Both dimensions are bounds-checked, so a picture or chemical number beyond the table
        ' keeps the default. For example, a table sized (60, 5) with picture 61 returns "Default
        ' Color".
        If alPictureContent < 0 Or alPictureContent > UBound(gsLegendKey, 1) Then Exit Function
        If alChemicalID < 0 Or alChemicalID > UBound(gsLegendKey, 2) Then Exit Function
        ' An empty cell also keeps the default, so a stored key is used only when it has text.
        If gsLegendKey(alPictureContent, alChemicalID) <> "" Then LegendKeyOfAPicture = gsLegendKey(alPictureContent, alChemicalID)
    End Function

    ''' <summary>
    ''' Draws the vertical profiles held in gclsCoreHoleInformation: one core for picture 3 (values
    ''' on the horizontal axis), or cores ShowCoreHoleStart to ShowCoreHoleEnd for picture 53, each
    ''' in its own column (core n spans n to n + 1, its values scaled by the graph's fudge factor
    ''' so the largest stays inside the column). Depth runs downward over the layers of the current
    ''' layer design, and the points take the colors of the legend of the picture profiled. In the
    ''' auxiliary form the IDs of the cores shown fill its "show me where" box.
    ''' </summary>
    Private Sub DrawTheVerticalProfiles(ByVal alPictureContent As Integer, ByRef aTheGraph As clsGraphStructure, ByRef afrmTheForm As System.Windows.Forms.Form, ByRef asContaminantName As String, ByRef asCasNumber As String)

        Dim llFirstCore As Integer
        Dim llLastCore As Integer
        Dim llCore As Integer
        Dim llLine As Integer
        Dim llPoint As Integer
        Dim llNumberOfPoints As Integer
        Dim ldValueMinimum As Double
        Dim ldValueMaximum As Double
        Dim ldDepthMinimum As Double
        Dim ldDepthMaximum As Double
        Dim lclsLayer As clsLayer
        Dim lsCoreIDs() As String
        Dim llLegendPicture As Integer
        Dim lclsGeneralGrapher As New clsGeneralGrapher

        With gclsCoreHoleInformation
            ' With no cores loaded the graph is left untouched and nothing is drawn.
            If .NumberOfCores < 1 Then Exit Sub
            If alPictureContent = clsPictureTypes.CoreHoleScanPlot Then
                ' The single profile always shows the first core, whatever the start and end
                ' settings say.
                llFirstCore = 1
                llLastCore = 1
            Else
                ' The range is clamped to the cores that exist. For example, with 8 cores, start 3
                ' and end 12, the range is 3 to 8.
                llFirstCore = Max(1, .ShowCoreHoleStart)
                llLastCore = Min(.NumberOfCores, .ShowCoreHoleEnd)
                ' An end below the start shows a window of up to MaximumNumberOfCoresToShowAtOnce
                ' cores from the start. For example, start 6, end 0, a window of 4 and 8 cores
                ' gives Min(8, 9) = 8, so cores 6 to 8. A start beyond the last core still leaves
                ' last < first, so the loops below run zero times.
                If llLastCore < llFirstCore Then llLastCore = Min(.NumberOfCores, llFirstCore + .MaximumNumberOfCoresToShowAtOnce - 1)
            End If

            ' The values start at opposite extremes, so a range with no points leaves minimum >
            ' maximum, and the test after the loop catches that.
            ldValueMinimum = System.Double.MaxValue
            ldValueMaximum = -System.Double.MaxValue
            ldDepthMinimum = System.Double.MaxValue
            ldDepthMaximum = -System.Double.MaxValue
            For llCore = llFirstCore To llLastCore
                For llPoint = 1 To .NumberOfResultsPerCore(llCore)
                    ldValueMinimum = Min(ldValueMinimum, .VerticalResults(llCore, llPoint))
                    ldValueMaximum = Max(ldValueMaximum, .VerticalResults(llCore, llPoint))
                    ldDepthMinimum = Min(ldDepthMinimum, .VerticalDepths(llCore, llPoint))
                    ldDepthMaximum = Max(ldDepthMaximum, .VerticalDepths(llCore, llPoint))
                Next llPoint
            Next llCore
        End With
        ' No points in any chosen core ends the draw before the graph is changed.
        If ldValueMinimum > ldValueMaximum Then Exit Sub

        ' The layers drawn behind the profiles widen the depth range.
        For Each lclsLayer In gcolLayerDesigns.CurrentLayerDesign.Layers
            ldDepthMinimum = Min(ldDepthMinimum, lclsLayer.ZMinimum)
            ldDepthMaximum = Max(ldDepthMaximum, lclsLayer.ZMaximum)
        Next lclsLayer
        ' Flat ranges are widened by one unit so the scale never has zero width. For example,
        ' every value equal to 5 gives a range of 5 to 6.
        If ldDepthMaximum <= ldDepthMinimum Then ldDepthMaximum = ldDepthMinimum + 1
        If ldValueMaximum <= ldValueMinimum Then ldValueMaximum = ldValueMinimum + 1

        With aTheGraph
            .IncludeID = Nothing
            ' One graph line per core; line n holds core llFirstCore + n - 1.
            .NumberOfLines = llLastCore - llFirstCore + 1
            .CoreHoleIdStart = llFirstCore
            .CoreHoleEnd = llLastCore
            .CreateLegend = True
            For llCore = llFirstCore To llLastCore
                llLine = llCore - llFirstCore + 1
                Call SetALineOfTheGraph(aTheGraph, llLine, 2, "", System.Drawing.Color.Black)
                llNumberOfPoints = gclsCoreHoleInformation.NumberOfResultsPerCore(llCore)
                ' The point count is set on the line before its values are written.
                .NumberOfValues(llLine) = llNumberOfPoints
                For llPoint = 1 To llNumberOfPoints
                    If alPictureContent = clsPictureTypes.CoreHoleScanPlot Then
                        .XValues(llLine, llPoint) = gclsCoreHoleInformation.VerticalResults(llCore, llPoint)
                    Else
                        .XValues(llLine, llPoint) = (llLine + llFirstCore - 1) + gclsCoreHoleInformation.VerticalResults(llCore, llPoint) / (.MultipleVerticalProfileFudgeFactor * ldValueMaximum)
                    End If
                    .YValues(llLine, llPoint) = gclsCoreHoleInformation.VerticalDepths(llCore, llPoint)
                    ' Each point's include flag is carried over from the core data with its value
                    ' and depth.
                    .IncludeID(llLine, llPoint) = gclsCoreHoleInformation.CoreInclude(llCore, llPoint)
                Next llPoint
            Next llCore

            ' Title and axis formats are looked up under the picture's own number as text.
            .TitleInformation = gcolTitleFormats.Item(CStr(alPictureContent))
            .AxisFormat = gcolAxisFormats.Item(CStr(alPictureContent))
            ' The titles of both profile pictures resolve as those of the single profile.
            Call SetTheTitleGraphInformation(CStr(alPictureContent), clsPictureTypes.CoreHoleScanPlot, asContaminantName, asCasNumber, gclsDataQueryTools.MediaData, gcolLayerDesigns.CurrentLayerDesign.Layers, aTheGraph, gcolTitleFormats, gclsAnalysisTypes, 0, Nothing, Nothing, Nothing, 0, "", 0, 0, "")

            ' The single profile spans the value range. The multiple profile spans first core to
            ' last core + 1, so the last column is shown in full; for example, cores 3 to 5 span 3
            ' to 6.
            If alPictureContent = clsPictureTypes.CoreHoleScanPlot Then
                .HorizontalPlotMinimum = ldValueMinimum
                .HorizontalPlotMaximum = ldValueMaximum
            Else
                .HorizontalPlotMinimum = llFirstCore
                .HorizontalPlotMaximum = llLastCore + 1
            End If
            .VerticalPlotMinimum = ldDepthMinimum
            .VerticalPlotMaximum = ldDepthMaximum
            Call SetGraphXTickLabels(aTheGraph, True, Nothing)
            ' Scaling is set after both plot ranges, so it works from the final minimum and
            ' maximum.
            Call SetTheGraphScaling(aTheGraph, alPictureContent)
            .PaperStyle = gclsPictureProperties.PaperStyle
            .PictureContent = alPictureContent

            ' The points take the colors of the picture whose values are profiled.
            llLegendPicture = glPreviousPictureContent
            ' With no earlier picture recorded, the data plot's legend colours the points.
            If llLegendPicture <= 0 Then llLegendPicture = clsPictureTypes.DataPlot
            Call SetTheLegendForGraphStructures(aTheGraph, gcolLegends, LegendKeyOfAPicture(llLegendPicture, ChemicalID), True)
            ' The legend is given the raw value range, not the column positions used for the
            ' multiple profile.
            .Legend.DataPlotMinimum = ldValueMinimum
            .Legend.DataPlotMaximum = ldValueMaximum
            ' A legend is only built for a legend box with area; otherwise CreateLegend is turned
            ' off, so the grapher draws no legend.
            If Not .LegendPictureBox Is Nothing AndAlso .LegendPictureBox.Width > 0 And .LegendPictureBox.Height > 0 Then
                Call SetScalingForLegend(.Legend, ldValueMinimum, ldValueMaximum)
            Else
                .CreateLegend = False
            End If
        End With

        If alPictureContent = clsPictureTypes.CoreHoleScanPlot Then
            ' The grapher also receives the layer designs, for the layers drawn behind the
            ' profile.
            Call lclsGeneralGrapher.DrawVerticalProfile(aTheGraph, gcolLayerDesigns)
        Else
            Call lclsGeneralGrapher.DrawAMultipleVerticalProfile(aTheGraph, gcolLayerDesigns)
        End If
        lclsGeneralGrapher = Nothing

        If TypeOf afrmTheForm Is frmAuxiliaryGraphics Then
            ' The ID box is filled only for the multiple profile when cores are identified by
            ' metadata; every other case clears it with Nothing.
            If alPictureContent = clsPictureTypes.MultipleVerticalProfilePlot And gclsCoreHoleInformation.IdCoreByMetaData And Not gclsCoreHoleInformation.CoreMetaID Is Nothing Then
                ' The ID array is zero-based: core llFirstCore goes in slot 0. For example, cores
                ' 3 to 5 fill slots 0 to 2.
                ReDim lsCoreIDs(llLastCore - llFirstCore)
                For llCore = llFirstCore To llLastCore
                    ' A core beyond the metadata array leaves its slot empty instead of failing.
                    If llCore <= UBound(gclsCoreHoleInformation.CoreMetaID) Then lsCoreIDs(llCore - llFirstCore) = gclsCoreHoleInformation.CoreMetaID(llCore)
                Next llCore
                Call CType(afrmTheForm, frmAuxiliaryGraphics).SetMyProfileIDComboBox(lsCoreIDs)
            Else
                Call CType(afrmTheForm, frmAuxiliaryGraphics).SetMyProfileIDComboBox(Nothing)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Scatter plot of the analyte (gdAnalyteAndCoAnalyteData row 1) against the co-analyte
    ''' (row 2) at the same locations; pairs with a missing co-analyte value are left out.
    ''' </summary>
    Private Sub DrawTheAnalyteAndCoAnalytePlot(ByRef aTheGraph As clsGraphStructure, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef acolLayers As colLayer)

        Dim llIndex As Integer
        Dim llNumberOfPairs As Integer
        Dim lsCoAnalyteName As String = ""
        Dim llCoAnalyte As Integer
        Dim lclsSADAConstants As New clsSADAConstants
        Dim lclsGeneralGrapher As New clsGeneralGrapher

        ' The pairs are counted in a first pass, so NumberOfValues is set before any point is
        ' written.
        llNumberOfPairs = 0
        If Not gdAnalyteAndCoAnalyteData Is Nothing Then
            For llIndex = 1 To UBound(gdAnalyteAndCoAnalyteData, 2)
                ' Only the co-analyte row is tested against the missing value; a pair whose
                ' analyte in row 1 is missing is still counted and plotted.
                If gdAnalyteAndCoAnalyteData(2, llIndex) <> lclsSADAConstants.MissingParameterValue Then llNumberOfPairs = llNumberOfPairs + 1
            Next llIndex
        End If

        With aTheGraph
            .IncludeID = Nothing
            .NumberOfLines = 1
            .CreateLegend = False
            Call SetALineOfTheGraph(aTheGraph, 1, 0, "", System.Drawing.Color.Black)
            .NumberOfValues(1) = llNumberOfPairs
            ' The counter is reused as the write index, so the kept pairs are packed without gaps.
            ' For example, a co-analyte row of (1.2, missing, 3.4) gives points 1 and 2 from
            ' columns 1 and 3.
            llNumberOfPairs = 0
            If Not gdAnalyteAndCoAnalyteData Is Nothing Then
                For llIndex = 1 To UBound(gdAnalyteAndCoAnalyteData, 2)
                    If gdAnalyteAndCoAnalyteData(2, llIndex) <> lclsSADAConstants.MissingParameterValue Then
                        llNumberOfPairs = llNumberOfPairs + 1
                        .XValues(1, llNumberOfPairs) = gdAnalyteAndCoAnalyteData(1, llIndex)
                        .YValues(1, llNumberOfPairs) = gdAnalyteAndCoAnalyteData(2, llIndex)
                    End If
                Next llIndex
            End If

            ' The co-analyte's name is only used in the titles; a number of 0, or one beyond the
            ' name array, leaves it empty.
            llCoAnalyte = aclsGeospatialParameters.CoAnalyteUnderAssessment
            If llCoAnalyte > 0 AndAlso Not gclsDataQueryTools.ContaminantNames Is Nothing AndAlso llCoAnalyte <= UBound(gclsDataQueryTools.ContaminantNames) Then lsCoAnalyteName = gclsDataQueryTools.ContaminantNames(llCoAnalyte)

            ' Formats are read under the fixed key "47", not from the picture number passed to
            ' MasterGraphControl.
            .TitleInformation = gcolTitleFormats.Item("47")
            .AxisFormat = gcolAxisFormats.Item("47")
            Call SetTheTitleGraphInformation("47", clsPictureTypes.AnalyteAndCoAnalytePlot, asContaminantName, asCasNumber, gclsDataQueryTools.MediaData, acolLayers, aTheGraph, gcolTitleFormats, gclsAnalysisTypes, 0, Nothing, Nothing, Nothing, 0, "", 0, 0, lsCoAnalyteName)
            ' The plot ranges come from the points just loaded, so they must be in place before
            ' ranges, ticks and scaling are set.
            Call DetermineGraphPlotMinAndPlotMax(aTheGraph, clsPictureTypes.AnalyteAndCoAnalytePlot)
            Call SetGraphXTickLabels(aTheGraph, True, Nothing)
            Call SetTheGraphScaling(aTheGraph, clsPictureTypes.AnalyteAndCoAnalytePlot)
            ' The points are drawn as circles with the semivariogram circle radius from the
            ' picture properties.
            .CircleRadius = gclsPictureProperties.SemivariogramCircleRadius
            .PaperStyle = gclsPictureProperties.PaperStyle
            .PictureContent = clsPictureTypes.AnalyteAndCoAnalytePlot
        End With

        ' Once scaling has fixed them, the formats and axis titles are copied into the picture
        ' properties; the Z title is cleared because this plot has only X and Y.
        gclsPictureProperties.CurrentXAxisNumberFormat = aTheGraph.XAxisNumberFormat
        gclsPictureProperties.CurrentYAxisNumberFormat = aTheGraph.YAxisNumberFormat
        gclsPictureProperties.CurrentZAxisTitle = ""
        gclsPictureProperties.CurrentYAxisTitle = aTheGraph.YAxisTitle
        gclsPictureProperties.CurrentXAxisTitle = aTheGraph.XAxisTitle

        Call lclsGeneralGrapher.DrawLineGraph(aTheGraph)
        lclsGeneralGrapher = Nothing
        lclsSADAConstants = Nothing

    End Sub

End Module
