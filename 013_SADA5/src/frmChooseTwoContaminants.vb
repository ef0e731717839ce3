' Runs a modal dialog in which the user picks two contaminants, each with its own media, layering
' scheme and layer. It previews each one as a data plot in its own picture box and legend box, and
' on OK returns the included sampled values of both. The values can be limited to pairs sampled at
' identical coordinates. ShowTheForm is the entry point. It clones the caller's tools and fills
' every combo box while a flag keeps the selection handlers quiet, loads and draws both sides
' through ChangeContaminants then DrawTheDataPlot, and blocks in ShowDialog until the OK or Cancel
' handler sets mbOK and hides the form. The selection handlers repeat that load-then-draw sequence
' for one side only, and the Paint, Resize and Move handlers reattach the drawn bitmaps to their
' picture boxes.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
''' <summary>
''' The form keeps parallel First and Second fields, and each selection handler touches only one
''' side's fields. Legends, axis formats, titles, picture properties, site boundaries and stored
''' model results are shared by both plots.
''' </summary>
Friend Class frmChooseTwoContaminants
	Inherits System.Windows.Forms.Form
	'   This form assumes that the CurrentSADAFile is opened and assigned, that the mediadata type has been set
	'   as has the lCurrent ChemicalID
	
	
	Const mclHelpContextID As Integer = 1053
	''' <summary>
	''' Held False during ShowTheForm's setup so that SelectedIndexChanged events raised while the
	''' combo boxes are filled do not reload or redraw. It is set True just before ShowDialog. The
	''' contaminant, layer and layering-scheme handlers check it; the two media handlers do not.
	''' </summary>
	Dim mbThisFormIsPermittedToRespondToEvents As Boolean
	
	''' <summary>
	''' The viewer and legend bitmaps are what DrawTheDataPlot draws on through Graphics.FromImage.
	''' The Paint, Resize and Move handlers put the viewer bitmaps back into the picture boxes.
	''' </summary>
	Public FirstViewerBitmap As Bitmap
	Public FirstLegendBitmap As Bitmap
	
	Public FirstLegendGraphics As Graphics
	Public SecondViewerBitmap As Bitmap
	Public SecondLegendBitmap As Bitmap
	
	Public SecondLegendGraphics As Graphics
	

	''' <summary>
	''' Passed unchanged into every map structure built by DrawTheDataPlot.
	''' </summary>
	Dim mcolGISInternals As colGISInternals
	
	''' <summary>
	''' Set by the OK and Cancel handlers and read by ShowTheForm once ShowDialog returns.
	''' </summary>
	Dim mbOK As Boolean
	Dim mclsAnalysisTypes As clsAnalysisTypes
	
	''' <summary>
	''' ChangeContaminants replaces each of these with a new information set whenever that side's
	''' contaminant changes. After OK, their StandardSampledData is the source of the returned
	''' values.
	''' </summary>
	Dim mclsFirstInformationSet As clsInformationSet
	Dim mclsSecondInformationSet As clsInformationSet
	
	''' <summary>
	''' Each side holds the result of calling Clone on the caller's query tools. That side's media
	''' id, contaminant list and drawing all go through it.
	''' </summary>
	Dim mclsFirstMediaDataQueryTools As clsDataQueryTools
	Dim mclsSecondMediaDataQueryTools As clsDataQueryTools
	
	''' <summary>
	''' Each side's layers, cloned from the layer design named in its scheme combo.
	''' CurrentLayerZOrder follows the layer combo as SelectedIndex + 1.
	''' </summary>
	Dim mcolCurrentFirstDataLayer As colLayer
	Dim mcolCurrentSecondDataLayer As colLayer

	''' <summary>
	''' Maps contaminant combo positions to chemical IDs, filled by FillInTheAnalyteCombobox. It is
	''' read 1-based, so combo index 0 reads element 1.
	''' </summary>
	Dim mlTableIndexersCorrespondingToFirstAlphabetizedNames() As Integer
	Dim mlTableIndexersCorrespondingToSecondAlphabetizedNames() As Integer
	
	Dim mcolLayerDesigns As colLayerDesigns
	
	''' <summary>
	''' ChangeContaminants compares a newly selected ID against the old ID and skips reloading when
	''' they match. Both start at 0.
	''' </summary>
	Dim mlOldFirstChemicalID As Integer
	Dim mlFirstChemicalID As Integer
	Dim mclsFirstDataExtent As clsDataSpatialExtent
	''' <summary>
	''' A single clone of the caller's site boundaries, used for both plots.
	''' </summary>
	Dim mclsSiteBoundaries As clsDataSpatialExtent
	
	Dim mlOldSecondChemicalID As Integer
	Dim mlSecondChemicalID As Integer
	Dim mclsSecondDataExtent As clsDataSpatialExtent
	
	' These variables are needed here so that we can pass a dummy argument to data plot drawing code
	Dim mclsStoredModelResults As clsStoredModelResults
	Dim mcolLegends As colLegends
	Dim msLegendKey As String
	Dim mcolAxisFormats As colAxisFormats
	Dim mcolTitleFormats As colTitles
    ''' <summary>
    ''' Passed to ConfigureSpatialInclusionsForAnyInformationSet whenever a contaminant is loaded.
    ''' </summary>
    Private mclsSADAConstants As New clsSADAConstants
	
	''' <summary>
	''' Clone of the caller's picture properties, shared by both plots. DrawTheDataPlot overwrites
	''' its viewer flags on every draw.
	''' </summary>
	Dim mclsPictureProperties As clsPictureProperties
	
	''' <summary>
	''' Passes each of the four bitmap fields by reference to AllocateBitmapNew, together with the
	''' picture box it serves. ShowTheForm calls this before any drawing, because DrawTheDataPlot
	''' takes Graphics objects from these bitmaps.
	''' </summary>
	Public Sub AllocateBitmap()
		AllocateBitmapNew(FirstViewerBitmap, pbxFirstData, True)
		AllocateBitmapNew(FirstLegendBitmap, pbxFirstColorLegend, True)
		AllocateBitmapNew(SecondViewerBitmap, pbxSecondData, True)
		AllocateBitmapNew(SecondLegendBitmap, pbxSecondColorLegendBox, True)
	End Sub
	
	''' <summary>
	''' Translates the combo selection into a chemical ID and loads that contaminant only if the ID
	''' differs from alOldChemicalID. Because every argument is ByRef, the caller's ID fields and
	''' information set field are updated directly. Example: SelectedIndex 2 reads element 3 of the
	''' index array. If that holds 17 and the old ID is 5, both IDs become 17 and a load follows;
	''' selecting the same item again finds 17 = 17 and does nothing.
	''' </summary>
	Public Sub ChangeContaminants(ByRef aclsDataQueryTools As clsDataQueryTools, _
	                              ByRef acmbContaminantComboBox As ComboBox, _
	                              ByRef alTableIndexersCorrespondingToAlphabetizedNames() As Integer, _
	                              ByRef alOldChemicalID As Integer, _
	                              ByRef alNewChemicalID As Integer, _
	                              ByRef aclsInformationSet As clsInformationSet, _
	                              ByRef aclsDataExtent As clsDataSpatialExtent, _
	                              ByRef acolCurrentLayers As colLayer, _
	                              ByRef aclsStoredModelResults As clsStoredModelResults)
		
		Dim sOldCaption As String
		Dim bSpatialInclusionsHaveBeenSet As Boolean
		Dim lWellClass As Integer
		Dim lError As Integer
		Dim bDataHaveBeenBoxCoxTransformed() As Boolean
		Dim bDataHaveBeenStandardized() As Boolean
		Dim lOtherTemp As Integer
		Dim lChemical As Integer
		Dim lReturnColumn As Integer
		Dim lNewChemicalID As Integer
		
		Dim aclsAlphaBetaData As clsAlphaBetaData
		Dim aclsErrorReport As clsErrorReport
		Dim aclsGridDefinition As clsGridDefinition
		Dim aclsLocalInformationSet As clsInformationSet
		Dim aclsStandardUserGridModel As New clsStandardUserGridModel
		' In the case where this routine is being run from a command line or macro, or in a very
		' strange circumstance, ... account for that possibility:
		
		Dim aclsLocalStoredModelResults As New clsStoredModelResults
		aclsGridDefinition = New clsGridDefinition
		aclsLocalInformationSet = New clsInformationSet
		aclsErrorReport = New clsErrorReport
		bSpatialInclusionsHaveBeenSet = True
		
		'   Always use the media type we're working with:
		
		lNewChemicalID = alTableIndexersCorrespondingToAlphabetizedNames(acmbContaminantComboBox.SelectedIndex + 1)
		If lNewChemicalID <> alOldChemicalID Then
			
			alNewChemicalID = lNewChemicalID
			' The old ID is updated before loading, so repeated events for the same item skip the
			' reload.
			alOldChemicalID = alNewChemicalID
            ' A new information set ensures no data from the previous contaminant remains. The
            ' caller's field is replaced through ByRef before LoadANewContaminant fills it.
            aclsInformationSet = New clsInformationSet()
            aclsInformationSet.ChemicalID = lNewChemicalID
            aclsInformationSet.DataSubtype = aclsDataQueryTools.DataSubTypes(lNewChemicalID)
			'  Added so that the plots are done with the correct spatial inclusions
			LoadANewContaminant(aclsDataQueryTools, alNewChemicalID, True, 0, Nothing, aclsDataExtent, aclsStoredModelResults, aclsInformationSet)
			
			' 3.8 Release Patch changes
			' This next call was missing and caused the data map to break
			' when the main data properties form was first called up.
			' I wouldn't be surprised if there are other missing spatial
			' inclusion statements eleswhere.
			ConfigureSpatialInclusionsForAnyInformationSet(aclsInformationSet, acolCurrentLayers, aclsErrorReport, mclsSADAConstants)
		End If
		
	End Sub
	
	
    ''' <summary>
    ''' Pairs up values from the two data sets that were sampled at exactly the same X, Y and Z.
    ''' Every included first point is compared with every included second point, so the cost grows
    ''' with the product of the two counts. A first point that matches two second points yields two
    ''' pairs. Example: first point (10, 20, 0) with value 3.1 and second point (10, 20, 0) with
    ''' value 7 give a count of 1, with 3.1 and 7 at element 1 of the two outputs. With no matches
    ''' the count is 0 and the output arrays are left as passed.
    ''' </summary>
    Public Sub DetermineColocatedData(ByRef adFirstX() As Double, ByRef adFirstY() As Double, ByRef adFirstZ() As Double, ByRef adFirstV() As Double, ByRef abFirstInclude() As Boolean, ByRef adSecondX() As Double, ByRef adSecondY() As Double, ByRef adSecondZ() As Double, ByRef adSecondV() As Double, ByRef abSecondInclude() As Boolean, ByRef adFirstColocatedData() As Double, ByRef adSecondColocatedData() As Double, ByRef alNumberOfColocatedData As Integer, ByRef abOk As Boolean)
        ' Errors do not raise. Only the UBound calls are followed by a check of Err, and abOk
        ' stays False unless the loops finish.
        On Error Resume Next
        abOk = False
        
        Dim i As Integer
        Dim iUBound As Integer
        Dim j As Integer
        Dim jUBound As Integer
        iUBound = UBound(adFirstX)
        jUBound = UBound(adSecondX)
        ' A coordinate array with no bounds makes UBound fail. The routine then exits with abOk
        ' False and the count unchanged.
        If Err.Number > 0 Then
            Exit Sub
        End If
        
        alNumberOfColocatedData = 0
        
        ' Both loops start at 1, matching the 1-based data arrays in which element 0 is not used.
        For i = 1 To iUBound
            If abFirstInclude(i) Then
                For j = 1 To jUBound
                    If abSecondInclude(j) Then
                        ' Coordinates are compared with exact Double equality, so values that
                        ' differ in the last bit are not colocated.
                        If adFirstX(i) = adSecondX(j) Then
                            If adFirstY(i) = adSecondY(j) Then
                                If adFirstZ(i) = adSecondZ(j) Then
                                    alNumberOfColocatedData = alNumberOfColocatedData + 1
                                    ' Both outputs grow by one element per match and stay aligned,
                                    ' so element k of each holds one colocated pair.
                                    ReDim Preserve adFirstColocatedData(alNumberOfColocatedData)
                                    ReDim Preserve adSecondColocatedData(alNumberOfColocatedData)
                                    adFirstColocatedData(alNumberOfColocatedData) = adFirstV(i)
                                    adSecondColocatedData(alNumberOfColocatedData) = adSecondV(j)
                                End If
                            End If
                        End If
                    End If
                Next j
            End If
        Next i
        
        abOk = True
    End Sub
    ''' <summary>
    ''' Turns on double-buffered, user-drawn painting for the form itself. ShowTheForm calls this
    ''' before anything is drawn.
    ''' </summary>
    Private Sub UseDoubleBuffer()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer Or ControlStyles.UserPaint, True)
        UpdateStyles()
    End Sub
	''' <summary>
	''' Draws one side's plot. It builds a clsMapStructure that ties together the given bitmaps,
	''' picture boxes, status bar, picture properties and GIS internals, then calls DrawADataPlot.
	''' It forces the 2D viewer on and the 3D viewer off in aclsPictureProperties, which changes the
	''' shared properties object. The analysis types object is local, so the form's
	''' mclsAnalysisTypes is not altered.
	''' </summary>
	Public Sub DrawTheDataPlot(ByRef aclsInformationSet As clsInformationSet,
	                           ByRef aclsDataQueryTools As clsDataQueryTools,
	                           ByRef aclsDataExtent As clsDataSpatialExtent,
	                           ByRef aclsSiteBoundaries As clsDataSpatialExtent,
	                           ByRef acolCurrentLayers As colLayer,
	                           ByRef acolLegends As colLegends,
	                           ByRef asLegendKey As String,
	                           ByRef acolAxisFormats As colAxisFormats,
	                           ByRef acolTitleFormats As colTitles,
	                           ByRef aBitMapToDrawOn As Bitmap,
	                           ByRef apbxPictureBoxToUse As PictureBox,
	                           ByRef aLegendBitMaptoDrawOn As Bitmap,
	                           ByRef apbxLegendPictureBoxToUse As PictureBox,
	                           ByRef aStatusBar As StatusBar,
	                           ByRef aclsPictureProperties As clsPictureProperties,
	                           ByRef aclsStoreModelResults As clsStoredModelResults,
	                           ByRef asLayerDesignCaption As String,
	                           ByRef acolGISInternals As colGISInternals)
		
		
		Dim bOK As Boolean
		Dim aclsAnalysisTypes As clsAnalysisTypes
		Dim aclsErrorReport As clsErrorReport
		Dim aclsMapStructure As clsMapStructure
		Dim aclsResultDocumentation As clsResultDocumentation
		Dim aclsSADAConstants As New clsSADAConstants
		Dim lResidualsMoved As Boolean
		Dim bMovementSuccessful As Boolean
        Dim lsApplicationDirectory As String
        Dim lsDirectoryLocationOfRiskImages As String
		
		
		' Both directory arguments to the result documentation receive the same
		' SADADirectoryLocation value.
		lsApplicationDirectory = SADADirectoryLocation()
        lsDirectoryLocationOfRiskImages = SADADirectoryLocation()

        aclsResultDocumentation = New clsResultDocumentation(lsApplicationDirectory, lsDirectoryLocationOfRiskImages)
        aclsErrorReport = New clsErrorReport
		aclsMapStructure = New clsMapStructure
		
		aclsMapStructure.PictureProperties = aclsPictureProperties
		aclsMapStructure.GISInternals = acolGISInternals
		
		aclsAnalysisTypes = New clsAnalysisTypes
		aclsAnalysisTypes.SelectedAnalysis = 1
		
		aclsMapStructure.ShowLabels = False
		aclsMapStructure.RadiusMultiplier = aclsPictureProperties.DataPlotCircleRadius
		
		aclsMapStructure.ColorLegendPictureBox = apbxLegendPictureBoxToUse
        ' Graphics.FromImage throws if the bitmap is Nothing, so AllocateBitmap must have run
        ' first. This Graphics object and the map one are disposed after drawing, while the
        ' bitmaps stay alive for display.
        Dim gLegendCanvas As Graphics = Graphics.FromImage(aLegendBitMaptoDrawOn)
        aclsMapStructure.LegendGraphicsCanvas = gLegendCanvas
		aclsMapStructure.LegendBitmap = aLegendBitMaptoDrawOn
		
		aclsMapStructure.PictureBoxBitmap = aBitMapToDrawOn
        Dim gMapCanvas As Graphics = Graphics.FromImage(aclsMapStructure.PictureBoxBitmap)
        aclsMapStructure.GraphicsCanvas = gMapCanvas
		aclsMapStructure.PictureBox = apbxPictureBoxToUse
		
		aclsMapStructure.TheForm = Me
		aclsMapStructure.StatusBar = aStatusBar
		aclsMapStructure.StatusPanelIndex = 1
		aclsMapStructure.StatusBarMessage = ""
		aclsPictureProperties.TwoDViewerShouldBeShown = True
		aclsPictureProperties.ThreeDViewerShouldBeShown = False
		aclsPictureProperties.TwoDimensionalViewerState = 1
        aclsMapStructure.TwoDimensionalViewerState = aclsPictureProperties.TwoDimensionalViewerState

		
		' Array.Clone gives the documentation its own copies of the include flags and values, so
		' changes made there do not reach the information set's arrays.
		With aclsResultDocumentation.MapResult
			.IncludePoint = aclsInformationSet.StandardSampledData.Include.Clone
			.PointValues = aclsInformationSet.StandardSampledData.SampledValue.Clone
		End With
	
		' Just to be safe, we'll need to set the type of analysis in this grid model calling sequence to
		' do an analysis model.
		
        DrawADataPlot(aclsDataQueryTools, aclsDataQueryTools.ContaminantNames(aclsInformationSet.ChemicalID), aclsDataQueryTools.CASNumbers(aclsInformationSet.ChemicalID), aclsMapStructure, 1, aclsInformationSet.ChemicalID, aclsSiteBoundaries, aclsDataExtent, aclsPictureProperties, acolLegends, asLegendKey, acolCurrentLayers, acolAxisFormats, acolTitleFormats, aclsAnalysisTypes, aclsDataQueryTools.TotalNumberOfImportcolumns + 100, bOK, 0, False, True, aclsStoreModelResults, aclsInformationSet, aclsResultDocumentation, asLayerDesignCaption)
        ' Only the Graphics wrappers are released here. The bitmaps remain attached to the picture
        ' boxes.
        gLegendCanvas.Dispose()
        gMapCanvas.Dispose()

	End Sub
	
    ''' <summary>
    ''' Entry point of the dialog, and the order of steps matters. Setup runs with events disabled:
    ''' clone the inputs, fill the media, contaminant, scheme and layer combos, then load and draw
    ''' each side. After ShowDialog returns with OK, the chosen IDs and the colocated flag are
    ''' written back, and both data set arrays are filled with included values. abOk reports the OK
    ''' button, except that it becomes False when colocated-only mode finds no pairs.
    ''' </summary>
    Public Sub ShowTheForm(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef acolLayerDesigns As colLayerDesigns, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef aclsPictureProperties As clsPictureProperties, ByRef adFirstDataSet() As Double, ByRef adSecondDataSet() As Double, ByRef alFirstContaminantId As Integer, ByRef alSecondContaminantID As Integer, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef abUseColcatedDataOnly As Boolean, ByRef abOk As Boolean, ByRef acolGISInternals As colGISInternals)
		UseDoubleBuffer()
		AllocateBitmap()
        
        ' Filling the combo boxes below sets SelectedIndex, which raises SelectedIndexChanged.
        ' This flag keeps the gated handlers from acting on half-built state.
        mbThisFormIsPermittedToRespondToEvents = False
		
		mclsFirstMediaDataQueryTools = aclsDataQueryTools.Clone
		mclsSecondMediaDataQueryTools = aclsDataQueryTools.Clone
		
		mclsSiteBoundaries = aclsSiteBoundaries.Clone
		
		mclsPictureProperties = aclsPictureProperties.Clone
		
		' The layer designs are kept by reference. The scheme handlers clone a design's layers
		' from it on each change.
		mcolLayerDesigns = acolLayerDesigns
		
		' These clones are provisional. They are replaced once the scheme combos have been filled
		' and show their selected design.
		mcolCurrentFirstDataLayer = acolLayerDesigns(acolLayerDesigns.CurrentLayerDesignName).Layers.Clone
		mcolCurrentSecondDataLayer = acolLayerDesigns(acolLayerDesigns.CurrentLayerDesignName).Layers.Clone
		
		mclsAnalysisTypes = aclsAnalysisTypes
		
		mcolGISInternals = acolGISInternals
		
		' A VB True converts to -1, so Abs gives 1 (Checked); False gives 0 (Unchecked).
		chkChooseColocatedDataOnly.CheckState = System.Math.Abs(CInt(abUseColcatedDataOnly))
		
		mcolLegends = acolLegends
		msLegendKey = asLegendKey
		mcolAxisFormats = acolAxisFormats
		mcolTitleFormats = acolTitleFormats
		
		mclsFirstDataExtent = New clsDataSpatialExtent()
		mclsSecondDataExtent = New clsDataSpatialExtent()
		
		' Both media combos are filled from the first side's MediaData.
		RestrictedFillMediaComboBox(cmbFirstDataMedia, mclsFirstMediaDataQueryTools.MediaData)
		RestrictedFillMediaComboBox(cmbSecondDataMedia, mclsFirstMediaDataQueryTools.MediaData)
		
		' Each side's media id is taken from its combo's current selection, which
		' RestrictedFillMediaComboBox has already set.
		mclsFirstMediaDataQueryTools.MediaData.MediaId = MediaIdFromComboBoxIndexWhereResultsAndGeoBayAreRestricted(cmbFirstDataMedia, mclsFirstMediaDataQueryTools.MediaData)
		mclsSecondMediaDataQueryTools.MediaData.MediaId = MediaIdFromComboBoxIndexWhereResultsAndGeoBayAreRestricted(cmbSecondDataMedia, mclsSecondMediaDataQueryTools.MediaData)

        
		' Fills each contaminant combo and writes the matching index array that ChangeContaminants
		' later reads.
		FillInTheAnalyteCombobox(aclsDataQueryTools.SADAFile, mclsFirstMediaDataQueryTools.NumberOfMediaContaminants(mclsFirstMediaDataQueryTools.MediaData.MediaId), mclsFirstMediaDataQueryTools.ContaminantIsIncluded, mclsFirstMediaDataQueryTools.MediaTypeContaminantArray, mclsFirstMediaDataQueryTools.MediaData, mclsFirstMediaDataQueryTools.ContaminantNames, mlTableIndexersCorrespondingToFirstAlphabetizedNames, cmbFirstDataContaminants, False, False, aclsAnalysisTypes, Nothing)
		FillInTheAnalyteCombobox(aclsDataQueryTools.SADAFile, mclsSecondMediaDataQueryTools.NumberOfMediaContaminants(mclsSecondMediaDataQueryTools.MediaData.MediaId), mclsSecondMediaDataQueryTools.ContaminantIsIncluded, mclsSecondMediaDataQueryTools.MediaTypeContaminantArray, mclsSecondMediaDataQueryTools.MediaData, mclsSecondMediaDataQueryTools.ContaminantNames, mlTableIndexersCorrespondingToSecondAlphabetizedNames, cmbSecondDataContaminants, False, False, aclsAnalysisTypes, Nothing)
		
		Dim sEmptyLayerDesigns() As String
		PopulateLayerDesignComboBox(acolLayerDesigns, cmbFirstDataLayeringScheme, True, acolLayerDesigns.CurrentLayerDesignName, sEmptyLayerDesigns)
		PopulateLayerDesignComboBox(acolLayerDesigns, cmbSecondDataLayeringScheme, True, acolLayerDesigns.CurrentLayerDesignName, sEmptyLayerDesigns)
		
		' Takes the layers of the design that the scheme combo shows, and starts at z-order 1 to
		' match layer combo index 0.
		mcolCurrentFirstDataLayer = mcolLayerDesigns(cmbFirstDataLayeringScheme.Text).Layers.Clone
		mcolCurrentFirstDataLayer.CurrentLayerZOrder = 1
		PopulateLayerComboBox(mcolCurrentFirstDataLayer, cmbFirstDataLayer)
		
		mcolCurrentSecondDataLayer = mcolLayerDesigns(cmbSecondDataLayeringScheme.Text).Layers.Clone
		mcolCurrentSecondDataLayer.CurrentLayerZOrder = 1
		PopulateLayerComboBox(mcolCurrentSecondDataLayer, cmbSecondDataLayer)
		
		' Each side must be loaded before it is drawn, because DrawTheDataPlot reads the
		' information set that ChangeContaminants has just replaced.
		ChangeContaminants(mclsFirstMediaDataQueryTools, cmbFirstDataContaminants, mlTableIndexersCorrespondingToFirstAlphabetizedNames, mlOldFirstChemicalID, mlFirstChemicalID, Me.mclsFirstInformationSet, mclsFirstDataExtent, mcolCurrentFirstDataLayer, mclsStoredModelResults)
        DrawTheDataPlot(Me.mclsFirstInformationSet, mclsFirstMediaDataQueryTools, mclsFirstDataExtent, mclsSiteBoundaries, mcolCurrentFirstDataLayer, mcolLegends, msLegendKey, mcolAxisFormats, mcolTitleFormats, FirstViewerBitmap, pbxFirstData, FirstLegendBitmap, pbxFirstColorLegend, StatusBar1, mclsPictureProperties, mclsStoredModelResults, "", mcolGISInternals)
		
		ChangeContaminants(mclsSecondMediaDataQueryTools, cmbSecondDataContaminants, mlTableIndexersCorrespondingToSecondAlphabetizedNames, mlOldSecondChemicalID, mlSecondChemicalID, Me.mclsSecondInformationSet, mclsSecondDataExtent, mcolCurrentSecondDataLayer, mclsStoredModelResults)
		
        DrawTheDataPlot(Me.mclsSecondInformationSet, mclsSecondMediaDataQueryTools, mclsSecondDataExtent, mclsSiteBoundaries, mcolCurrentSecondDataLayer, mcolLegends, _
            msLegendKey, mcolAxisFormats, mcolTitleFormats, SecondViewerBitmap, pbxSecondData, SecondLegendBitmap, _
            pbxSecondColorLegendBox, StatusBar1, mclsPictureProperties, mclsStoredModelResults, "", mcolGISInternals)
		
		' Define variables for internal use.
        Dim lDataCounter As Integer
        Dim lNumberOfData As Integer
		
        Dim lTempData As Integer
        Dim lTempJData As Integer
		Dim lNumberOfColocatedData As Integer
        Dim lData As Integer
        Dim bOK As Boolean

		' Enabled only after both plots exist, so user selections are handled from here on.
		mbThisFormIsPermittedToRespondToEvents = True

        ' Blocks until the OK or Cancel handler hides the form. The form is hidden, not closed, so
        ' its controls and fields can still be read afterwards.
        ShowDialog()
        abOk = mbOK
		If mbOK Then
			
			' Set the outputs - the data sets themself are to be returned with no spatial inclusions.
			
			abUseColcatedDataOnly = chkChooseColocatedDataOnly.CheckState = 1
			alFirstContaminantId = mlFirstChemicalID
			alSecondContaminantID = mlSecondChemicalID
			
			If abUseColcatedDataOnly Then
				
				' Fills the two output arrays with aligned, 1-based colocated pairs drawn only
				' from included points.
				DetermineColocatedData(Me.mclsFirstInformationSet.StandardSampledData.Easting, Me.mclsFirstInformationSet.StandardSampledData.Northing, Me.mclsFirstInformationSet.StandardSampledData.Depth, Me.mclsFirstInformationSet.StandardSampledData.SampledValue, Me.mclsFirstInformationSet.StandardSampledData.Include, Me.mclsSecondInformationSet.StandardSampledData.Easting, Me.mclsSecondInformationSet.StandardSampledData.Northing, Me.mclsSecondInformationSet.StandardSampledData.Depth, Me.mclsSecondInformationSet.StandardSampledData.SampledValue, Me.mclsSecondInformationSet.StandardSampledData.Include, adFirstDataSet, adSecondDataSet, lNumberOfColocatedData, bOK)
				
				MsgBox("Of your included data points " & lNumberOfColocatedData & " are colocated.")
				
				' A dialog closed with OK still reports failure when no pairs exist.
				If lNumberOfColocatedData = 0 Then
					abOk = False
				End If
			Else
				
				' lData is the actual physical index for each datum in the Include property
				' lDataCounter is a counter for each data point that is included.
				
				lDataCounter = 0
				
				' A first pass counts the included points so the output can be sized once. A
				' second pass copies their values into elements 1 through count. Example: five
				' points with include flags T, F, T, T, F give a count of 3, and the values of
				' points 1, 3 and 4 go to elements 1, 2 and 3.
				For lData = 1 To mclsFirstInformationSet.StandardSampledData.NumberOfData
					If mclsFirstInformationSet.StandardSampledData.Include(lData) Then lDataCounter = lDataCounter + 1
				Next lData
				
				ReDim adFirstDataSet(lDataCounter)
				lDataCounter = 0
				
                lNumberOfData = mclsFirstInformationSet.StandardSampledData.NumberOfData
                For lData = 1 To lNumberOfData
                    If mclsFirstInformationSet.StandardSampledData.Include(lData) Then
                        lDataCounter = lDataCounter + 1
                        adFirstDataSet(lDataCounter) = mclsFirstInformationSet.StandardSampledData.SampledValue(lData)
                    End If
                Next lData

                lDataCounter = 0

                ' The second data set is handled the same way, with its own count and array.
                For lData = 1 To mclsSecondInformationSet.StandardSampledData.NumberOfData
                    If mclsSecondInformationSet.StandardSampledData.Include(lData) Then lDataCounter = lDataCounter + 1
                Next lData

				
				ReDim adSecondDataSet(lDataCounter)
				lDataCounter = 0
				
				For lData = 1 To mclsSecondInformationSet.StandardSampledData.NumberOfData
					If mclsSecondInformationSet.StandardSampledData.Include(lData) Then
						lDataCounter = lDataCounter + 1
						adSecondDataSet(lDataCounter) = mclsSecondInformationSet.StandardSampledData.SampledValue(lData)
					End If
				Next lData
				
			End If
			
		End If
		
	End Sub
	
	''' <summary>
	''' Lists every available media type except ImportedModel and UserDefinedModel, in media type
	''' order, then picks the selection. If a selection state with a non-zero MediaType is given,
	''' the same filter is rerun to find that type's combo index; otherwise index 0 is selected.
	''' Example: if types 1 to 5 are available and 3 is excluded, the list is 1, 2, 4, 5, and a
	''' stored type 4 selects index 2. With no qualifying media, setting index 0 on the empty list
	''' raises ArgumentOutOfRangeException.
	''' </summary>
	Public Sub RestrictedFillMediaComboBox(ByRef acmbMediaComboBox As ComboBox, ByRef aclsMediaData As clsMediaData, Optional ByRef aclsSelectionState As clsSelectionState = Nothing)

        acmbMediaComboBox.Items.Clear()
		
		Dim lMediaTemp As Integer
		Dim lMediaIndex As Integer
		Dim lMinimumMediaIndex As Integer
		Dim bMediaInitiallySelected As Boolean
		
		lMediaIndex = - 1
		' The filter here must stay identical to the one in the selection loop below, or combo
		' indexes would map to the wrong media types.
		For lMediaTemp = 1 To clsMediaTypes.NumberOfMediaTypes
			
			' Avoid adding the non media and the non-QC items to this combo box
			
			If aclsMediaData.MediaIsAvailable(lMediaTemp) And lMediaTemp <> clsMediaTypes.ImportedModel And lMediaTemp <> clsMediaTypes.UserDefinedModel Then
				lMediaIndex = lMediaIndex + 1
                acmbMediaComboBox.Items.Add(aclsMediaData(lMediaTemp))
				If lMediaIndex = 0 Then lMinimumMediaIndex = lMediaTemp
			End If
		Next lMediaTemp
		
		lMediaIndex = - 1
		' User variable
		bMediaInitiallySelected = False
		If Not aclsSelectionState Is Nothing Then
			' With Option Strict Off, a non-zero MediaType counts as True here.
			If aclsSelectionState.MediaType Then
				For lMediaTemp = 1 To clsMediaTypes.NumberOfMediaTypes
					If aclsMediaData.MediaIsAvailable(lMediaTemp) And lMediaTemp <> clsMediaTypes.ImportedModel And lMediaTemp <> clsMediaTypes.UserDefinedModel Then
						lMediaIndex = lMediaIndex + 1
						
						If aclsSelectionState.MediaType = lMediaTemp Then
                            acmbMediaComboBox.SelectedIndex = lMediaIndex
							bMediaInitiallySelected = True
						End If
					End If
				Next lMediaTemp
				' A stored type that was filtered out or is not available falls back to the first
				' entry.
				If Not bMediaInitiallySelected Then acmbMediaComboBox.SelectedIndex = 0
			Else
                acmbMediaComboBox.SelectedIndex = 0
			End If
		Else
            acmbMediaComboBox.SelectedIndex = 0
		End If
		
	End Sub
	
	''' <summary>
	''' ChangeContaminants reloads only if the chosen ID differs from the stored one, but the plot
	''' is always redrawn.
	''' </summary>
	Private Sub cmbFirstDataContaminants_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFirstDataContaminants.SelectedIndexChanged
		If mbThisFormIsPermittedToRespondToEvents Then
			ChangeContaminants(mclsFirstMediaDataQueryTools, cmbFirstDataContaminants, mlTableIndexersCorrespondingToFirstAlphabetizedNames, mlOldFirstChemicalID, mlFirstChemicalID, Me.mclsFirstInformationSet, mclsFirstDataExtent, mcolCurrentFirstDataLayer, mclsStoredModelResults)
			'   Note that the only time it's necessary to change both data extents is
			'   with the choose data dialog box.  All other browsers change their extents first
			DrawTheDataPlot(Me.mclsFirstInformationSet, mclsFirstMediaDataQueryTools, mclsFirstDataExtent, mclsSiteBoundaries, Me.mcolCurrentFirstDataLayer, mcolLegends, msLegendKey, mcolAxisFormats, mcolTitleFormats, FirstViewerBitmap, pbxFirstData, FirstLegendBitmap, pbxFirstColorLegend, StatusBar1, mclsPictureProperties, mclsStoredModelResults, "", mcolGISInternals)
		End If
	End Sub
	
	''' <summary>
	''' Changes only which layer is shown. There is no contaminant reload and no new spatial
	''' inclusion setup before the redraw.
	''' </summary>
	Private Sub cmbFirstDataLayer_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFirstDataLayer.SelectedIndexChanged
		If mbThisFormIsPermittedToRespondToEvents Then
			mcolCurrentFirstDataLayer.CurrentLayerZOrder = cmbFirstDataLayer.SelectedIndex + 1
			DrawTheDataPlot(Me.mclsFirstInformationSet, mclsFirstMediaDataQueryTools, mclsFirstDataExtent, mclsSiteBoundaries, mcolCurrentFirstDataLayer, mcolLegends, msLegendKey, mcolAxisFormats, mcolTitleFormats, FirstViewerBitmap, pbxFirstData, FirstLegendBitmap, pbxFirstColorLegend, StatusBar1, mclsPictureProperties, mclsStoredModelResults, "", mcolGISInternals)
		End If
	End Sub
	
	''' <summary>
	''' Replaces the first side's layers with a fresh clone of the chosen design, resets to layer 1,
	''' refills the layer combo, and redraws.
	''' </summary>
	Private Sub cmbFirstDataLayeringScheme_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFirstDataLayeringScheme.SelectedIndexChanged
		If mbThisFormIsPermittedToRespondToEvents Then
			mcolCurrentFirstDataLayer = mcolLayerDesigns(cmbFirstDataLayeringScheme.Text).Layers.Clone
			mcolCurrentFirstDataLayer.CurrentLayerZOrder = 1
			PopulateLayerComboBox(mcolCurrentFirstDataLayer, cmbFirstDataLayer)
			DrawTheDataPlot(Me.mclsFirstInformationSet, mclsFirstMediaDataQueryTools, mclsFirstDataExtent, mclsSiteBoundaries, mcolCurrentFirstDataLayer, mcolLegends, msLegendKey, mcolAxisFormats, mcolTitleFormats, FirstViewerBitmap, pbxFirstData, FirstLegendBitmap, pbxFirstColorLegend, StatusBar1, mclsPictureProperties, mclsStoredModelResults, "", mcolGISInternals)
		End If
	End Sub
	
	''' <summary>
	''' Runs even while the event flag is False. When the derived media id differs from the current
	''' one, it stores the new id and refills the contaminant list for that media. Nothing is drawn
	''' here directly.
	''' </summary>
	Private Sub cmbFirstDataMedia_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFirstDataMedia.SelectedIndexChanged
		
		Dim lMediaType As Integer
		Dim lCurrentMediaType As Integer
		Dim bError As Boolean
		
		lMediaType = MediaIdFromComboBoxIndexWhereResultsAndGeoBayAreRestricted(cmbFirstDataMedia, mclsFirstMediaDataQueryTools.MediaData)
		bError = False
		lCurrentMediaType = mclsFirstMediaDataQueryTools.MediaData.MediaId
		
		If lMediaType <> lCurrentMediaType Then
			
            mclsFirstMediaDataQueryTools.MediaData.MediaId = lMediaType
			FillInTheAnalyteCombobox(mclsFirstMediaDataQueryTools.SADAFile, mclsFirstMediaDataQueryTools.NumberOfMediaContaminants(lMediaType), mclsFirstMediaDataQueryTools.ContaminantIsIncluded, mclsFirstMediaDataQueryTools.MediaTypeContaminantArray, mclsFirstMediaDataQueryTools.MediaData, mclsFirstMediaDataQueryTools.ContaminantNames, mlTableIndexersCorrespondingToFirstAlphabetizedNames, cmbFirstDataContaminants, False, False, mclsAnalysisTypes, Nothing)
		End If

    End Sub
	
	''' <summary>
	''' Mirror of the first-side contaminant handler, using the second side's fields and picture
	''' boxes.
	''' </summary>
	Private Sub cmbSecondDataContaminants_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSecondDataContaminants.SelectedIndexChanged
		If mbThisFormIsPermittedToRespondToEvents Then
			ChangeContaminants(mclsSecondMediaDataQueryTools, cmbSecondDataContaminants, mlTableIndexersCorrespondingToSecondAlphabetizedNames, mlOldSecondChemicalID, mlSecondChemicalID, Me.mclsSecondInformationSet, mclsSecondDataExtent, mcolCurrentSecondDataLayer, mclsStoredModelResults)
            DrawTheDataPlot(Me.mclsSecondInformationSet, mclsSecondMediaDataQueryTools, mclsSecondDataExtent, mclsSiteBoundaries, mcolCurrentSecondDataLayer, _
                mcolLegends, _
msLegendKey, mcolAxisFormats, mcolTitleFormats, SecondViewerBitmap, pbxSecondData, SecondLegendBitmap, _
                pbxSecondColorLegendBox, StatusBar1, mclsPictureProperties, mclsStoredModelResults, "", mcolGISInternals)
		End If
	End Sub
	
	''' <summary>
	''' Mirror of the first-side layer handler: z-order becomes SelectedIndex + 1, followed by a
	''' redraw.
	''' </summary>
	Private Sub cmbSecondDataLayer_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSecondDataLayer.SelectedIndexChanged
		If mbThisFormIsPermittedToRespondToEvents Then
			mcolCurrentSecondDataLayer.CurrentLayerZOrder = cmbSecondDataLayer.SelectedIndex + 1
			DrawTheDataPlot(Me.mclsSecondInformationSet, mclsSecondMediaDataQueryTools, mclsSecondDataExtent, mclsSiteBoundaries, mcolCurrentSecondDataLayer, mcolLegends, msLegendKey, mcolAxisFormats, mcolTitleFormats, SecondViewerBitmap, pbxSecondData, SecondLegendBitmap, pbxSecondColorLegendBox, StatusBar1, mclsPictureProperties, mclsStoredModelResults, "", mcolGISInternals)
		End If
	End Sub
	
	''' <summary>
	''' Mirror of the first-side scheme handler for the second plot.
	''' </summary>
	Private Sub cmbSecondDataLayeringScheme_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSecondDataLayeringScheme.SelectedIndexChanged
		If mbThisFormIsPermittedToRespondToEvents Then
			mcolCurrentSecondDataLayer = mcolLayerDesigns(cmbSecondDataLayeringScheme.Text).Layers.Clone
			mcolCurrentSecondDataLayer.CurrentLayerZOrder = 1
			PopulateLayerComboBox(mcolCurrentSecondDataLayer, cmbSecondDataLayer)
			DrawTheDataPlot(Me.mclsSecondInformationSet, mclsSecondMediaDataQueryTools, mclsSecondDataExtent, mclsSiteBoundaries, mcolCurrentSecondDataLayer, mcolLegends, msLegendKey, mcolAxisFormats, mcolTitleFormats, SecondViewerBitmap, pbxSecondData, SecondLegendBitmap, pbxSecondColorLegendBox, StatusBar1, mclsPictureProperties, mclsStoredModelResults, "", mcolGISInternals)
		End If
	End Sub
	
	''' <summary>
	''' Mirror of the first-side media handler. It is not gated by the event flag and refills only
	''' the second contaminant list.
	''' </summary>
	Private Sub cmbSecondDataMedia_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSecondDataMedia.SelectedIndexChanged
		
		Dim lMediaType As Integer
		Dim lCurrentMediaType As Integer
		Dim bError As Boolean
		
		lMediaType = MediaIdFromComboBoxIndexWhereResultsAndGeoBayAreRestricted(cmbSecondDataMedia, mclsSecondMediaDataQueryTools.MediaData)
		bError = False
		lCurrentMediaType = mclsSecondMediaDataQueryTools.MediaData.MediaId
		
		If lMediaType <> lCurrentMediaType Then
			
            mclsSecondMediaDataQueryTools.MediaData.MediaId = lMediaType
			FillInTheAnalyteCombobox(mclsSecondMediaDataQueryTools.SADAFile, mclsSecondMediaDataQueryTools.NumberOfMediaContaminants(lMediaType), mclsSecondMediaDataQueryTools.ContaminantIsIncluded, mclsSecondMediaDataQueryTools.MediaTypeContaminantArray, mclsSecondMediaDataQueryTools.MediaData, mclsSecondMediaDataQueryTools.ContaminantNames, mlTableIndexersCorrespondingToSecondAlphabetizedNames, cmbSecondDataContaminants, False, False, mclsAnalysisTypes, Nothing)
			
		End If
	End Sub
	
	''' <summary>
	''' Hiding a form shown with ShowDialog ends the modal loop. ShowTheForm then reads mbOK as
	''' False and writes nothing else back.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		mbOK = False
		Me.Hide()
	End Sub
	
	''' <summary>
	''' The help file name is carried in the button's Tag, passed to ShowHelpFile, and stored back
	''' in the Tag.
	''' </summary>
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		Dim sHelpFileName As String
		
		sHelpFileName = CType(cmdHelp.Tag, String)
		ShowHelpFile(Me, sHelpFileName)
		cmdHelp.Tag = sHelpFileName
	End Sub
	
	''' <summary>
	''' Records acceptance before hiding, so ShowTheForm returns the selections.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		mbOK = True
		Me.Hide()
	End Sub
	
	Private Sub frmChooseTwoContaminants_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
	End Sub
	
	Private Sub pbxFirstData_Click(sender As Object, e As EventArgs) Handles pbxFirstData.Click

    End Sub

    ''' <summary>
    ''' Reassigns the drawn bitmaps to the picture boxes so their latest contents are shown. Each
    ''' bitmap is skipped while it is still Nothing.
    ''' </summary>
    Private Sub frmChooseTwoContaminants_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        If Not (FirstViewerBitmap Is Nothing) Then
            pbxFirstData.Image = FirstViewerBitmap
        End If
        If Not (SecondViewerBitmap Is Nothing) Then
            pbxSecondData.Image = SecondViewerBitmap
        End If
    End Sub

    ''' <summary>
    ''' Same reattachment as in Paint, triggered when the form is resized.
    ''' </summary>
    Private Sub frmChooseTwoContaminants_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        If Not (FirstViewerBitmap Is Nothing) Then
            pbxFirstData.Image = FirstViewerBitmap
        End If
        If Not (SecondViewerBitmap Is Nothing) Then
            pbxSecondData.Image = SecondViewerBitmap
        End If
    End Sub

    ''' <summary>
    ''' Same reattachment as in Paint, triggered when the form is moved.
    ''' </summary>
    Private Sub frmChooseTwoContaminants_Move(sender As Object, e As EventArgs) Handles MyBase.Move
        If Not (FirstViewerBitmap Is Nothing) Then
            pbxFirstData.Image = FirstViewerBitmap
        End If
        If Not (SecondViewerBitmap Is Nothing) Then
            pbxSecondData.Image = SecondViewerBitmap
        End If
    End Sub
End Class
