' Handles site extents, layer designs and polygon summaries for the empty-file extents step of a
' partial form. DetermineCurrentSiteBoundaries picks which extent object counts as the site
' boundary. The four extent text boxes are filled from an extent object, blanked when their text
' fails the halfway check, refilled from stored values when blank, validated, and finally written
' back in HalfwayLoadEmptyExtents. PopulateVerticalLayeringInformation drives the layer summaries
' and calls SetPolygonFrameValues, which relies on PolygonSummariesShouldBeShown to choose between
' fixed summary labels and the editable polygon combo. Much of the state is shared through global
' variables such as gcolLayerDesigns, gbShowOnlyIncludedPolygons and
' gbSuppressApplyToAllLayersQuestion.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmStepEmptyFileExtents
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lazily creates the single shared form the first time it is read, and again whenever the
    ''' stored one has been disposed. m_InitializingDefInstance is True only while the constructor
    ''' runs. The setter replaces the stored reference without disposing the previous form.
    ''' </summary>
    Public Shared Property DefInstance() As frmStepEmptyFileExtents
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmStepEmptyFileExtents()
                m_InitializingDefInstance = False
            End If
            ' Assigning to the property name sets the value that the getter returns.
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal value As frmStepEmptyFileExtents)
            m_vb6FormDefInstance = value
        End Set
    End Property

	
	''' <summary>
	''' Fills aclsSiteBoundaries and abUserBoundariesAreInEffect through ByRef. For example, a new
	''' sample interview with the MARSSIM grid design still unlocked gives the user-defined extent
	''' and True. A non-new-sample interview with a non-MARSSIM analysis on results-gallery media
	''' gives aclsResult.DataExtent and False.
	''' </summary>
	Public Sub DetermineCurrentSiteBoundaries(ByRef aclsSelectionState As clsSelectionState, ByRef aclsMediaData As clsMediaData, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsUserDefinedSiteBoundaries As clsDataSpatialExtent, ByRef aclsResult As clsResult, ByRef aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef abUserBoundariesAreInEffect As Boolean)

		'This function finds the current site boundaries for everything except elevation for the active sample design

		Dim aclsSADAConstants As New clsSADAConstants

		' Cleared first, so every branch that does not set it reports False, including the
		' locked-MARSSIM and results-gallery branches.
		abUserBoundariesAreInEffect = False
		If aclsSelectionState.interview = clsInterviewTypes.NewSampleInterview Then
			If aclsSelectionState.GUISelectedSampleChoice = clsSampleDesigns.MarssimGridSampleDesign Then
				' A locked MARSSIM design fixes the boundary to its own SiteBoundaries, and the
				' user's extents are ignored.
				If aclsMARSSIMSampleDesign.MARSSIMDesignWasLocked Then
					aclsSiteBoundaries = aclsMARSSIMSampleDesign.SiteBoundaries
				Else
					aclsSiteBoundaries = aclsUserDefinedSiteBoundaries
					abUserBoundariesAreInEffect = True
				End If
			Else
				aclsSiteBoundaries = aclsUserDefinedSiteBoundaries
				abUserBoundariesAreInEffect = True
			End If
		Else
			' Outside a new sample interview, MARSSIM data analysis always uses the design's
			' boundaries, whether or not the design is locked.
			If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.MARSSIMDataAnalysis Then
				aclsSiteBoundaries = aclsMARSSIMSampleDesign.SiteBoundaries
			Else
				'Current test for DQO parameters should match the conditions under which setup the site extents
				'information is not needed.
				If aclsMediaData.MediaId = clsMediaTypes.ResultsGalleryMedia Then
					aclsSiteBoundaries = aclsResult.DataExtent
				Else
					aclsSiteBoundaries = aclsUserDefinedSiteBoundaries
					abUserBoundariesAreInEffect = True
				End If
			End If
		End If

	End Sub


	''' <summary>
	''' Delegates the dialog to ShowNewPolygonForm, which reports through abPolygonNameChosen
	''' whether a name was picked. The combo is rebuilt with asNewName only in that case, but the
	''' main form's menus and toolbar are refreshed either way.
	''' </summary>
	Public Sub AddANewPolygon(ByRef acolPolygonLevels As colPolygonLevels, ByRef asNewName As String, ByRef asPolygonToBaseOn As String, ByRef abOk As Boolean)

		Dim abPolygonNameChosen As Boolean

		modMiscellaneousCode.ShowNewPolygonForm(acolPolygonLevels, asNewName, asPolygonToBaseOn, abPolygonNameChosen)

		If abPolygonNameChosen Then
			modMiscellaneousCode.PopulatePolygonLevelsComboBox(acolPolygonLevels, cmbPolygonLevels, asNewName)
		End If

		gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

	End Sub


	''' <summary>
	''' Writes the extent into the read-only locked-summary labels. CStr formats each Double with
	''' the current culture.
	''' </summary>
	Public Sub FillInSiteBoundaryExtentSummaryLabels(ByRef aclsDataExtent As clsDataSpatialExtent)


		lblLockedEastingMinimum.Text = CStr(aclsDataExtent.EastingMinimum)
		lblLockedNorthingMinimum.Text = CStr(aclsDataExtent.NorthingMinimum)
		lblLockedEastingMaximum.Text = CStr(aclsDataExtent.EastingMaximum)
		lblLockedNorthingMaximum.Text = CStr(aclsDataExtent.NorthingMaximum)

	End Sub


	''' <summary>
	''' Copies an extent into the editable text boxes. Both HalfwayLoadEmptyExtents and the caller
	''' use it to restore values.
	''' </summary>
	Public Sub FillInUserDefinedExtents(ByRef aclsDataExtent As clsDataSpatialExtent)
	

		txtMaxEastingExtent.Text = CStr(aclsDataExtent.EastingMaximum)
		txtMinEastingExtent.Text = CStr(aclsDataExtent.EastingMinimum)
		txtMaxNorthingExtent.Text = CStr(aclsDataExtent.NorthingMaximum)
		txtMinNorthingExtent.Text = CStr(aclsDataExtent.NorthingMinimum)

	End Sub


	''' <summary>
	''' Stops at the first failed rule with a single message. Blanks are checked first, then min
	''' greater than max, then min equal to max. Non-blank text goes straight to CDbl, so it must
	''' already be numeric, and CleanUpForm blanks text that fails the halfway check. abOk becomes
	''' True only when every rule passes.
	''' </summary>
	Public Sub FullCheckOfEmptyExtentValues(ByRef abOk As Boolean)


		If txtMinEastingExtent.Text = "" Then
			MsgBox("You must specify a minimum easting extent.")
			abOk = False
			Exit Sub
		End If
		If txtMinNorthingExtent.Text = "" Then
			MsgBox("You must specify a minimum northing extent.")
			abOk = False
			Exit Sub
		End If
		If txtMaxEastingExtent.Text = "" Then
			MsgBox("You must specify a maximum easting extent.")
			abOk = False
			Exit Sub
		End If
		If txtMaxNorthingExtent.Text = "" Then
			MsgBox("You must specify a maximum northing extent.")
			abOk = False
			Exit Sub
		End If

		' For example, a minimum easting of 200 and a maximum of 100 fail here. A minimum and
		' maximum of 100 each pass this test and fail at the equality test below.
		If CDbl(txtMinEastingExtent.Text) > CDbl(txtMaxEastingExtent.Text) Then
			MsgBox("Minimum easting extent must be less than maximum easting extent.")
			abOk = False
			Exit Sub
		End If


		If CDbl(txtMinNorthingExtent.Text) > CDbl(txtMaxNorthingExtent.Text) Then
			MsgBox("Minimum northing extent must be less than maximum northing extent.")
			abOk = False
			Exit Sub
		End If

		If CDbl(txtMinEastingExtent.Text) = CDbl(txtMaxEastingExtent.Text) Then
			MsgBox("Your minimum easting extent cannot be equal to your maximum easting extent.")
			abOk = False
			Exit Sub
		End If

		If CDbl(txtMinNorthingExtent.Text) = CDbl(txtMaxNorthingExtent.Text) Then
			MsgBox("Your minimum northing extent cannot be equal to your maximum northing extent.")
			abOk = False
			Exit Sub
		End If

		abOk = True

	End Sub

	''' <summary>
	''' Saves the current design name, lets DetermineTheCurrentLayerDesign possibly change the
	''' collection's current design, and refreshes the combos only if the name changed. The enabled
	''' state of the combo is recomputed every time.
	''' </summary>
	Public Sub DetermineIfTheSelectedLayerDesignIsTheRightOneAndChangeItIfNot(ByRef acolLayerDesigns As colLayerDesigns, ByRef asLayerDesignComboToClassArray() As String, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsSelectionState As clsSelectionState, ByRef aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef aclsStoredModelResult As clsStoredModelResults, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsResult As clsResult, ByRef alChemicalID As Integer, ByRef aclsCanvasEvents As clsCanvasEvents, ByRef aclsSADAConstants As clsSADAConstants, ByRef alDataSubType As Integer)

		Dim sCurrentName As String


		sCurrentName = acolLayerDesigns.CurrentLayerDesignName
		' A blank name is treated as the all-layer design, so a change from blank to AllLayerName
		' does not count as a change below.
		If sCurrentName = "" Then
			sCurrentName = aclsSADAConstants.LayerConstants.AllLayerName
		End If

		modMiscellaneousCode.DetermineTheCurrentLayerDesign(alChemicalID, acolLayerDesigns, cmbLayerDesigns, asLayerDesignComboToClassArray, aclsAnalysisTypes, aclsSelectionState, aclsMARSSIMSampleDesign, aclsSelectionState.GUISelectedSampleChoice, aclsStoredModelResult, aclsGeospatialParameters, alDataSubType, aclsResult)

		If sCurrentName <> acolLayerDesigns.CurrentLayerDesignName Then
			' Setting Text is skipped on an empty combo. The main form's layer list is still
			' rebuilt.
			If cmbLayerDesigns.Items.Count > 0 Then
				cmbLayerDesigns.Text = acolLayerDesigns.CurrentLayerDesign.Caption
			End If

			modMiscellaneousCode.PopulateLayerComboBox(acolLayerDesigns.CurrentLayerDesign.Layers, gfrmTheMainForm.cmbLayers)

		End If


		Me.cmbLayerDesigns.Enabled = Me.DetermineIfLayerDesignComboBoxShouldBeEnabledOrNot(Me.cmbLayerDesigns.Enabled, aclsSelectionState, aclsCanvasEvents, aclsMARSSIMSampleDesign, alDataSubType)


	End Sub


	''' <summary>
	''' Blanks each extent box whose text fails HalfwayCheckPassesForDoubleParameter, so the blank
	''' checks elsewhere catch it instead of CDbl.
	''' </summary>
	Public Sub CleanUpForm()


		If Not (HalfwayCheckPassesForDoubleParameter(txtMaxEastingExtent.Text)) Then
			txtMaxEastingExtent.Text = ""
		End If

		If Not (HalfwayCheckPassesForDoubleParameter(txtMaxNorthingExtent.Text)) Then
			txtMaxNorthingExtent.Text = ""
		End If

		If Not (HalfwayCheckPassesForDoubleParameter(txtMinEastingExtent.Text)) Then
			txtMinEastingExtent.Text = ""
		End If

		If Not (HalfwayCheckPassesForDoubleParameter(txtMinNorthingExtent.Text)) Then
			txtMinNorthingExtent.Text = ""
		End If


	End Sub


	''' <summary>
	''' The order matters. CheckForm decides ok, the hide-boundary option is stored, and blank boxes
	''' are refilled from the extent object before any CDbl conversion, so a box left empty is never
	''' converted.
	''' </summary>
	Public Sub HalfwayLoadEmptyExtents(ByRef aclsUserDefinedSiteBoundaries As clsDataSpatialExtent, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsPictureProperties As clsPictureProperties)


		Dim ok As Boolean = True


		CheckForm(aclsUserDefinedSiteBoundaries, ok)

		aclsPictureProperties.HideSiteBoundaries = chkHideSiteBoundary.Checked

		' Each blank box gets the value already in aclsUserDefinedSiteBoundaries, so a blank box
		' leaves that coordinate unchanged when the boxes are written back.
		ResetBoundaryValuesIfBlank(aclsUserDefinedSiteBoundaries)

		If ok Then

			'Stop resetting site boundary.  Need to see if it breaks something else as we changed
			'how we handle the site bound options
			aclsUserDefinedSiteBoundaries.EastingMaximum = CDbl(txtMaxEastingExtent.Text)
			' Only runs when CheckForm left ok True. All four coordinates are overwritten from the
			' boxes together.
			aclsUserDefinedSiteBoundaries.EastingMinimum = CDbl(txtMinEastingExtent.Text)
			aclsUserDefinedSiteBoundaries.NorthingMaximum = CDbl(txtMaxNorthingExtent.Text)
			aclsUserDefinedSiteBoundaries.NorthingMinimum = CDbl(txtMinNorthingExtent.Text)
		Else
			MsgBox("Resetting site boundaries.")
			' Restores the boxes from the global gclsUserDefinedSiteBoundaries rather than from
			' the parameter.
			FillInUserDefinedExtents(gclsUserDefinedSiteBoundaries)
		End If

		' Maps the elevation combo's selected index to an elevation model ID through
		' mlComboIndexToElevationModelID and makes that model active.
		aclsStoredModelResults.ElevationModels.SetCurrentlyActiveElevation(mlComboIndexToElevationModelID(cmbElevationSelection.SelectedIndex))

	End Sub

	''' <summary>
	''' Each of the four boxes is handled on its own. A blank box raises a message and takes the
	''' stored coordinate, and a non-blank box is left as typed.
	''' </summary>
	Public Sub ResetBoundaryValuesIfBlank(ByRef aclsUserDefinedSiteBoundaries As clsDataSpatialExtent)

		'Added this routine to both
		'derive boundary extents from the data extent
		'and initialize the user boundary extents.

		If txtMaxEastingExtent.Text = "" Then
			MsgBox("You must specify a valid maximum easting value for the site boundary on the Setup The Site step. The original value will be kept for now.")
			txtMaxEastingExtent.Text = CStr(aclsUserDefinedSiteBoundaries.EastingMaximum)
		End If

		If txtMaxNorthingExtent.Text = "" Then
			MsgBox("You must specify a valid maximum northing value for the site boundary on the Setup The Site step. The original value will be kept for now.")
			txtMaxNorthingExtent.Text = CStr(aclsUserDefinedSiteBoundaries.NorthingMaximum)
		End If

		If txtMinEastingExtent.Text = "" Then
			MsgBox("You must specify a valid minimum easting value for the site boundary on the Setup The Site step. The original value will be kept for now.")
			txtMinEastingExtent.Text = CStr(aclsUserDefinedSiteBoundaries.EastingMinimum)
		End If

		If txtMinNorthingExtent.Text = "" Then
			MsgBox("You must specify a valid minimum northing value for the site boundary on the Setup The Site step. The original value will be kept for now.")
			txtMinNorthingExtent.Text = CStr(aclsUserDefinedSiteBoundaries.NorthingMinimum)
		End If

	End Sub

	''' <summary>
	''' Returns True when polygons are fixed and should appear as locked summaries. Results-gallery
	''' media always gives False. Without a polygon level, MARSSIM data analysis gives True, and
	''' otherwise True needs a locked MARSSIM design in either a new sample interview using the
	''' MARSSIM grid or a MARSSIM analysis interview. With a polygon level, its Locked flag decides.
	''' </summary>
	Public Function PolygonSummariesShouldBeShown(ByRef aclsCurrentLayerDesign As clsLayerDesign, ByRef alMediaId As Integer, ByRef alAnalysisType As Integer, ByRef alInterviewID As Integer, ByRef aclsCurrentMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef alNewSampleChoice As Integer) As Boolean

		'Determines if polygons should be shown
		Dim aclsSADAConstants As New clsSADAConstants
		Dim SitePolygonsLockedFixedGrid As Boolean 'Refers to when sites are set to Fixed Design (nonadaptive) vs Dynamic (adaptive)

		SitePolygonsLockedFixedGrid = False

		If Not alMediaId = clsMediaTypes.ResultsGalleryMedia Then
			If aclsCurrentLayerDesign.Layers.CurrentLayer.PolygonLevel Is Nothing Then
				If alAnalysisType = clsAnalysisTypeConstants.MARSSIMDataAnalysis Then
					SitePolygonsLockedFixedGrid = True
				Else
					If aclsCurrentMARSSIMSampleDesign IsNot Nothing Then
						'Need to test for sample dependent parameters
						If ((alInterviewID = clsInterviewTypes.NewSampleInterview And alNewSampleChoice = clsSampleDesigns.MarssimGridSampleDesign) Or (alInterviewID = clsInterviewTypes.MARSSIMAnalysisInterview)) And aclsCurrentMARSSIMSampleDesign.MARSSIMDesignWasLocked Then
							SitePolygonsLockedFixedGrid = True
						End If
					End If
				End If
			Else
				If aclsCurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.Locked Then
					SitePolygonsLockedFixedGrid = True
				End If
			End If
		End If

		PolygonSummariesShouldBeShown = SitePolygonsLockedFixedGrid

	End Function


	''' <summary>
	''' Shows either fixed-design summary labels or the editable combo and option buttons, depending
	''' on HideFromList. It then fills the interval list, sets the layer site boundary, refreshes
	''' the polygon frame, checks layer extents against the data, and optionally returns to the base
	''' picture.
	''' </summary>
	Public Sub PopulateVerticalLayeringInformation(ByRef aclsCurrentLayerDesign As clsLayerDesign, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef abShowOnlyIncludedPolygons As Boolean, ByRef alInterviewType As Integer, ByRef abSuppressReturnToBasePicture As Boolean)

		'Is used for consistency check
		Dim AreDataLayersConsistentWithSiteBoundaries As Boolean

		Dim aclsSADAConstants As New clsSADAConstants

		'Hide from List condition to handle empty layers
		If aclsCurrentLayerDesign.HideFromList Then
			_lblVerticalLayerSummaries_0.Text = "Name: " & aclsCurrentLayerDesign.Caption & " (Fixed Design)"
			' For the labels, option 0 means top and any other value means middle. The option
			' buttons below check top only for 0 and middle only for 1.
			If aclsCurrentLayerDesign.VerticalInterpolationOptionForAllLayers = 0 Then
				_lblVerticalLayerSummaries_1.Text = "Interpolate on the top of the layer."
			Else
				_lblVerticalLayerSummaries_1.Text = "Interpolate in the middle of the layer."
			End If
		End If
		If aclsCurrentLayerDesign.HideFromList = False Then
			If Not cmbLayerDesigns.Text = aclsCurrentLayerDesign.Name Then
				cmbLayerDesigns.Text = aclsCurrentLayerDesign.Name
			End If
			optInterpolateLayerInTheMiddle.Checked = (aclsCurrentLayerDesign.VerticalInterpolationOptionForAllLayers = 1)
			optInterpolateLayerAtTheTop.Checked = (aclsCurrentLayerDesign.VerticalInterpolationOptionForAllLayers = 0)
		End If

		PopulateAppropriateDataIntervalListBox(aclsCurrentLayerDesign)

		'If locked in MARSSIM, the site boundaries for the TheLayers object
		'should always be the site boundaries in the sample design.  But,
		'the concept of Site Boundary (in the interview steps) should treat the User Defined
		'Site Boundaries as the "current soourced" for site bounduaries.
		aclsCurrentLayerDesign.Layers.SiteBoundary = aclsSiteBoundaries

		' Reads the current design, flags, analysis, interview, media and sample design from
		' globals, not from this method's parameters.
		SetPolygonFrameValues(gcolLayerDesigns.CurrentLayerDesign, gbShowOnlyIncludedPolygons, gbUseOnlySelectedDataForInterpolation, gclsAnalysisTypes.SelectedAnalysis, gclsSelectionState.interview, gclsDataQueryTools.MediaData.MediaId, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gclsSelectionState.GUISelectedSampleChoice)

		msLastLayerDesignChosen = cmbLayerDesigns.Text
      ' The consistency flag starts False and is only read after this call, so
      ' UserWantsToEditCurrentLayer runs only if the call sets it True.
      modGeneralModeling.CheckLayerExtentsVsDataExtents(aclsDataExtent, aclsCurrentLayerDesign, gclsDataQueryTools.WarnUserAboutDepths(ChemicalID), AreDataLayersConsistentWithSiteBoundaries, gcolLayerDesigns.CurrentLayerDesign.Editable)

		If AreDataLayersConsistentWithSiteBoundaries Then

			UserWantsToEditCurrentLayer()

		End If

		' Callers pass True to keep the current picture instead of returning to the base one.
		If Not abSuppressReturnToBasePicture Then
			gfrmStepsWindow.ReturnToBasePicture()

		End If

		gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

		aclsSADAConstants = Nothing

	End Sub


	''' <summary>
	''' The two Ifs are exclusive, so exactly one list box is filled: lstVerticalLayerSummary for
	''' hidden (fixed) designs and IntervaList otherwise.
	''' </summary>
	Public Sub PopulateAppropriateDataIntervalListBox(ByRef aclsCurrentLayerDesign As clsLayerDesign)


		If aclsCurrentLayerDesign.HideFromList Then
			PopulateDataIntervalListBox(aclsCurrentLayerDesign.Layers, lstVerticalLayerSummary)
		End If

		If aclsCurrentLayerDesign.HideFromList = False Then
			PopulateDataIntervalListBox(aclsCurrentLayerDesign.Layers, IntervaList)
		End If

	End Sub


	''' <summary>
	''' The locked branch fills the fixed-polygon summary list and labels. The other branch syncs
	''' cmbPolygonLevels with the current layer's polygon level by name and fills
	''' lstPolygonsOnThisLayer. Both branches then set the layer-range and frame captions.
	''' </summary>
	Public Sub SetPolygonFrameValues(ByRef aclsCurrentLayerDesign As clsLayerDesign, ByRef abShowOnlyIncludedPolygons As Boolean, ByRef abUseOnlySelectedData As Boolean, ByRef alAnalysisType As Integer, ByRef alInterviewID As Integer, ByRef alMediaId As Integer, ByRef aclsCurrentMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef alNewSampleChoice As Integer)


		'Sets lblSubregionCaption.Text
		Dim lIndex As Integer
		Dim bFilterOnPolygons As Boolean
		Dim aclsSADAConstants As New clsSADAConstants

		'Condition to make sure dynamic polygons are not incorrectly recognized as fixed
		bFilterOnPolygons = PolygonSummariesShouldBeShown(aclsCurrentLayerDesign, alMediaId, alAnalysisType, alInterviewID, aclsCurrentMARSSIMSampleDesign, alNewSampleChoice)

		If bFilterOnPolygons Then
			'If statement to handle polygons
			If aclsCurrentLayerDesign.Layers.CurrentLayer.PolygonLevel Is Nothing Then
				With aclsCurrentLayerDesign.Layers.CurrentLayer
					FillPolygonsOnThisLayerBox(.PolygonLevel, lstPolygonSummary)
					lblLockedPolygonCaption.Text = "No polygon used."
					' Both outcomes blank the label when no polygon level is used.
					If abUseOnlySelectedData Then
						_lblPolygonSummary_2.Text = ""
					Else
						_lblPolygonSummary_2.Text = ""
					End If
				End With
			Else

				With aclsCurrentLayerDesign.Layers.CurrentLayer
					FillPolygonsOnThisLayerBox(.PolygonLevel, lstPolygonSummary)
					lblLockedPolygonCaption.Text = aclsCurrentLayerDesign.Layers.CurrentLayer.polygonLevel.Caption & "(Fixed)"
					If abUseOnlySelectedData Then
						_lblPolygonSummary_2.Text = "Use only selected data for interpolation."
					Else
						_lblPolygonSummary_2.Text = "Use all data for interpolation."

					End If
				End With
			End If
		Else

			'fix that was obfuscating polygon definitions on the Full Explore Data Set step
			If aclsCurrentLayerDesign.Layers.CurrentLayer.PolygonLevel Is Nothing Then
				' From here to the end of the procedure, runtime errors are skipped and execution
				' continues with the next statement, including errors when index 0 does not exist.
				On Error Resume Next
				' Setting SelectedIndex raises the combo's change event at once, so the flag is
				' raised around it and lowered right after.
				gbSuppressApplyToAllLayersQuestion = True
				cmbPolygonLevels.SelectedIndex = 0
				gbSuppressApplyToAllLayersQuestion = False
			Else
				' Starts at 1, so entry 0 is never matched by name. The selection changes only
				' when the matched name differs from the combo's current text, and the loop stops
				' at the first match.
				For lIndex = 1 To cmbPolygonLevels.Items.Count - 1

					If CStr(cmbPolygonLevels.Items(lIndex)) = aclsCurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.Name Then

						If aclsCurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.Name <> cmbPolygonLevels.Text Then

							gbSuppressApplyToAllLayersQuestion = True
							cmbPolygonLevels.SelectedIndex = lIndex
							gbSuppressApplyToAllLayersQuestion = False
						End If
						Exit For
					End If
				Next lIndex
			End If
			With aclsCurrentLayerDesign.Layers.CurrentLayer
				FillPolygonsOnThisLayerBox(.PolygonLevel, lstPolygonsOnThisLayer)
			End With
		End If

		' Uses the text of the main form's layer combo, so that combo should already be current.
		lblSubregionCaption.Text = "Layer range: (" & gfrmTheMainForm.cmbLayers.Text & ".)"


		'Change naming conventions to reflect polygons or survey units, if sample design is sequential calculations
		If aclsSADAConstants.IntegerConstants.lInterview_SAMPLE_CALCULATIONS = gclsSelectionState.interview Or (gclsSelectionState.GUISelectedSampleChoice = clsSampleDesigns.MarssimGridSampleDesign And gclsSelectionState.interview = clsInterviewTypes.NewSampleInterview) Then
			SpaceDefinitionsFrame.Text = "Survey units"
		Else
			SpaceDefinitionsFrame.Text = "Current Layer Polygons"
		End If

	End Sub


	''' <summary>
	''' Does nothing unless mbThisFormIsPermittedToRespondToEvents is set. Otherwise it stores the
	''' checkbox in the global flag, sets ShowAlways on every polygon at every level, refreshes the
	''' layer's polygon list when a level exists, and redraws the graphics.
	''' </summary>
	Private Sub chkShowOnlyActivePolygons_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowOnlyActivePolygons.CheckStateChanged

        Dim aclsPolygonStructure As clsPolygonStructure
        Dim aclsPolygonLevel As clsPolygonLevel


        If Me.mbThisFormIsPermittedToRespondToEvents Then

            gbShowOnlyIncludedPolygons = chkShowOnlyActivePolygons.Checked


            'now walk gcolpolygons to change the parameter
            'to alert user to which polygons are selected.
            For Each aclsPolygonLevel In gcolPolygonLevels
                For Each aclsPolygonStructure In aclsPolygonLevel.CollectionOfPolygonsAtThisLevel
                    ' Checking the box sets ShowAlways False on every polygon, and unchecking it
                    ' sets True.
                    aclsPolygonStructure.ShowAlways = Not gbShowOnlyIncludedPolygons
                Next aclsPolygonStructure
            Next aclsPolygonLevel

            'Reset the polygons to exclude below MDL to take into account if they should be included or excluded
            If Not gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel Is Nothing Then
                FillPolygonsOnThisLayerBox(gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel, lstPolygonsOnThisLayer)
            End If
            ' Requests a 3-D redraw before MasterGraphControl repaints the map, graph and legend.
            gbReDrawTrueThreeD = True
            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

        End If

    End Sub

End Class
