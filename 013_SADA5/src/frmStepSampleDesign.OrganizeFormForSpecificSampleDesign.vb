Option Strict Off
Option Explicit On
Partial Public Class frmStepSampleDesign
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Lays out the step for one design choice. Each needed frame is stacked down one left column,
	''' then a second pass sets visibility. Position tests and visibility tests are separate lists,
	''' and each frame's two lists must name the same choices. Otherwise a hidden frame leaves a gap
	''' or a shown frame overlaps the one below. alSampleChoice is only read. Choices with no block
	''' below, such as 26, show only the design frame and the two buttons.
	''' </summary>
	Public Sub OrganizeFormForSpecificSampleDesign(ByRef alSampleChoice As Integer)
		
		Dim mclsSampleDesign As clsSampleDesigns
		' Positions are kept as Double and assigned to the Integer Top and Left properties through
		' Option Strict Off. Every sum here is whole, so no rounding comes in.
		Dim lMiscellaneousTopPosition As Double
		Dim iVerticalSpacingBetweenFrames As Double
		Dim lGridControlTop As Double
		Dim iCurrentHeight As Double
		Dim nLeftDistance As Double
		Dim nTopDistance As Double
		Dim bShowMiscellaneousFrame As Boolean
		Dim bShowGridSpecFrame As Boolean
		Dim bShowSimulatedSamplingOption As Object
		Dim bShowNewSampleSeparationOption As Boolean
		Dim bShowUserInputRequirement As Boolean
		Dim bShowRandomSeedRequirement As Boolean
		Dim bShowThreeDEllipgridFrames As Boolean
		Dim bTieBreakerQuestions As Boolean
		
		' mclsSADAConstants is not declared in this method, so it must already be set before this
		' is called. A Nothing value fails here, before any layout happens.
		mclsSampleDesign = mclsSADAConstants.SamplingDesigns
		' lGridControlTop takes the design frame's Left and is the left edge given to every
		' stacked frame and button. nLeftDistance takes its Top and seeds the running position.
		' Under Mono each move lays the form out again, which scrolls the focused design list into
		' view and moves the frames already placed, so layout waits until every frame is placed, and
		' the form then shows its left edge.
		Me.SuspendLayout()
		lGridControlTop = SamplingDesignFrame.Left
		nLeftDistance = SamplingDesignFrame.Top
		iVerticalSpacingBetweenFrames = 1
		iCurrentHeight = 1
		
		With Me
			
			nTopDistance = nLeftDistance
			
			'----------------------------------------------------------------------------------------------
			'SAMPLE GOAL SPECIFICS
			'----------------------------------------------------------------------------------------------
			.SamplingDesignFrame.Visible = True
			.cmbSampleDesigns.Visible = True
			.lblSampleDesignDescription.Visible = True
			' Each stacked frame moves the running top down by its own height plus the one-unit
			' gap. For example, a design frame at top 12 with height 80 puts the next frame at 12
			' + 1 + 80 = 93.
			nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .SamplingDesignFrame.Height
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'STORED SAMPLE DESIGNS MISC
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = 1 Then
				' The blocks run in screen order, so moving a block moves its frame in the stack.
				' Stored designs (choice 1) sit directly under the design frame.
				.grpStoredDesigns.Top = nTopDistance
				.grpStoredDesigns.Left = lGridControlTop
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .grpStoredDesigns.Height
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'CORE SAMPLING OPTIONS
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = 14 Or
				alSampleChoice = 15 Or
				alSampleChoice = 3 Or
				alSampleChoice = 5 Or
				alSampleChoice = 7 Or
				alSampleChoice = 8 Or
				alSampleChoice = 19 Or
				alSampleChoice = 29 Or
				alSampleChoice = 30 Or
				alSampleChoice = 6 Or
				alSampleChoice = 9 Or
				alSampleChoice = 21 Or
				alSampleChoice = 22 Or
				alSampleChoice = 23 Or
				alSampleChoice = 28 Or
				alSampleChoice = 27 Then
				' This list must stay equal to bShowMiscellaneousFrame below.
				.frameCoreSampling.Top = nTopDistance
				.frameCoreSampling.Left = lGridControlTop
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameCoreSampling.Height
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'RADIAL
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = 9 Then
				.frameRadial.Left = lGridControlTop
				.frameRadial.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameRadial.Height
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'JUDGMENTAL SAMPLE DESIGN
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = 6 Then
				.frameCustomSampleDesigns.Top = nTopDistance
				.frameCustomSampleDesigns.Left = lGridControlTop
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameCustomSampleDesigns.Height
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'NUMBER OF SAMPLES FRAME
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = 14 Or
				alSampleChoice = 15 Or
				alSampleChoice = 3 Or
				alSampleChoice = 5 Or
				alSampleChoice = 7 Or
				alSampleChoice = 8 Or
				alSampleChoice = 19 Or
				alSampleChoice = 21 Or
				alSampleChoice = 22 Or
				alSampleChoice = 23 Or
				alSampleChoice = 28 Or
				alSampleChoice = 27 Then
				
				' Same choices as bShowUserInputRequirement below. Choices 9, 29, 30 and 6 get
				' core options but no sample count.
				.frameNumberOfSamples.Top = nTopDistance
				.frameNumberOfSamples.Left = lGridControlTop
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameNumberOfSamples.Height
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'RANDOM SEED and ALIGNMENT CONSTRAINTS for rectangular grid, hex grid, simple random sampling of n, adaptive cluster sampling with systematic initial design, random sampling within strata, simple random sampling of n within strata plus random sampling within strata
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = 7 Or
				alSampleChoice = 8 Or
				alSampleChoice = 19 Or
				alSampleChoice = 30 Then
				
				' Same choices as bShowRandomSeedRequirement below. For 8 and 30 the unalignment
				' frame follows directly under the seed frame.
				.frameRandomSeed.Top = nTopDistance
				.frameRandomSeed.Left = lGridControlTop
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameRandomSeed.Height
				
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'UNALIGNMENT CONSTRAINTS FRAME
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = 8 Or
				alSampleChoice = 30 Then
				
				.grpUnalignmentConstraints.Top = nTopDistance
				.grpUnalignmentConstraints.Left = lGridControlTop
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .grpUnalignmentConstraints.Height
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'FRAME THAT DESCRIBES THE GRID STYLE FOR SIMPLE GRID SAMPLING
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = 19 Then
				.frameSimpleGridStyle.Left = lGridControlTop
				.frameSimpleGridStyle.Top = nTopDistance
				nTopDistance = nTopDistance + .frameSimpleGridStyle.Height + iVerticalSpacingBetweenFrames
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'FRAMES FOR SYSTEMATIC SAMPLING WITHIN A 3D ELLIPSE
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = 13 Then
				.frameThreeDEllipgrid.Left = lGridControlTop
				.frameThreeDEllipgrid.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameThreeDEllipgrid.Height
				
				' For choice 13 the grid spec frame goes right under the 3-D ellipse frame.
				' Choices 13, 29 and 30 exclude each other, so at most one block places
				' frameGridSpec. Its visibility list below names the same three choices.
				.frameGridSpec.Top = nTopDistance
				.frameGridSpec.Left = lGridControlTop
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameGridSpec.Height
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'FRAME FOR Simple Gird Sampling Within Strata 
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = 29 Then
				' Top reads the running position before it is advanced, so setting Left last does
				' not change where the frame lands.
				.frameGridSpec.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameGridSpec.Height
				.frameGridSpec.Left = lGridControlTop
				
				
			End If
			'----------------------------------------------------------------------------------------------
			'FRAME FOR OPTIMZATION SAMPLES WITHIN GIVEN BOUNDARIES
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = 30 Then
				
				.frameGridSpec.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameGridSpec.Height
				.frameGridSpec.Left = lGridControlTop
				
			End If
			'----------------------------------------------------------------------------------------------
			
			'----------------------------------------------------------------------------------------------
			'STANDARD ELLIPTICAL GRID
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = 18 Then
				
				lMiscellaneousTopPosition = 20
				nLeftDistance = lMiscellaneousTopPosition
				
				.frameElipgrid.Left = lGridControlTop
				.frameElipgrid.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameElipgrid.Height
				
				' frameShape, frameHotSpotDefinition and frameProbability are placed from
				' frameGridDefinition's position rather than from nTopDistance. Only
				' frameElipgrid's height pushes later frames down. For example, a grid definition
				' at top 20 with height 60 puts frameShape at 20 + 60 + 1 = 81.
				.frameShape.Left = .frameGridDefinition.Left
				.frameShape.Top = .frameGridDefinition.Top + .frameGridDefinition.Height + iVerticalSpacingBetweenFrames
				
				.frameHotSpotDefinition.Left = .frameGridDefinition.Left
				' Each of these reads the previous frame's new Top. frameShape must be placed
				' first, and the hotspot frame before the probability frame.
				.frameHotSpotDefinition.Top = .frameShape.Top + .frameShape.Height + iVerticalSpacingBetweenFrames
				
				.frameProbability.Left = .frameShape.Left
				.frameProbability.Top = .frameHotSpotDefinition.Top + .frameHotSpotDefinition.Height + iVerticalSpacingBetweenFrames
				' The goal text differs among 18, 25 and 11 and is set on every call, so switching
				' designs always replaces the earlier text.
				.txtProbabilityGoal.Text = "Probability of finding existing hotspot"
				
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'Double ELLIPTICAL GRID
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = 25 Then
				
				lMiscellaneousTopPosition = 20
				nLeftDistance = lMiscellaneousTopPosition
				
				.frameElipgrid.Left = lGridControlTop
				.frameElipgrid.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameElipgrid.Height
				
				.frameShape.Left = .frameGridDefinition.Left
				.frameShape.Top = .frameGridDefinition.Top + .frameGridDefinition.Height + iVerticalSpacingBetweenFrames
				
				' frameShape.Left was set two lines above to frameGridDefinition.Left, so this
				' lines up the same as design 18.
				.frameHotSpotDefinition.Left = .frameShape.Left
				.frameHotSpotDefinition.Top = .frameShape.Top + .frameShape.Height + iVerticalSpacingBetweenFrames
				
				.frameProbability.Left = .frameShape.Left
				.frameProbability.Top = .frameHotSpotDefinition.Top + .frameHotSpotDefinition.Height + iVerticalSpacingBetweenFrames
				.txtProbabilityGoal.Text = "Probability hotspot exists and we miss it"
				
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'MULTI PHASE ELLIPTICAL GRID
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = 11 Then
				
				lMiscellaneousTopPosition = 20
				nLeftDistance = lMiscellaneousTopPosition
				
				.frameElipgrid.Left = lGridControlTop
				.frameElipgrid.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameElipgrid.Height
				
				.frameShape.Left = .frameGridDefinition.Left
				.frameShape.Top = .frameGridDefinition.Top + .frameGridDefinition.Height + iVerticalSpacingBetweenFrames
				
				' Design 11 has no hotspot definition frame, so probability sits directly under
				' frameShape. The visibility lists below hide frameHotSpotDefinition for 11 to
				' match.
				.frameProbability.Left = .frameGridDefinition.Left
				.frameProbability.Top = .frameShape.Top + .frameShape.Height + iVerticalSpacingBetweenFrames
				nLeftDistance = .frameProbability.Top + .frameProbability.Height + iVerticalSpacingBetweenFrames
				
				.txtProbabilityGoal.Text = "Probability of finding hotspot"
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'ADAPTIVE CLUSTER SAMPLING OF MANY PHASES
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = 12 Then
				
				lMiscellaneousTopPosition = 20
				nLeftDistance = lMiscellaneousTopPosition
				
				.frameElipgrid.Left = lGridControlTop
				.frameElipgrid.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameElipgrid.Height
				
				.frameShape.Left = .frameGridDefinition.Left
				.frameShape.Top = .frameGridDefinition.Top + .frameGridDefinition.Height + iVerticalSpacingBetweenFrames
				
				' Design 12 has no probability frame. frameProbability and txtProbabilityGoal are
				' hidden for 12 below, so the text set here is not shown.
				.frameHotSpotDefinition.Left = .frameGridDefinition.Left
				.frameHotSpotDefinition.Top = .frameShape.Top + .frameShape.Height + iVerticalSpacingBetweenFrames
				
				.txtProbabilityGoal.Text = "Probability of finding hotspot"
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'FRAME FOR TIE BREAKING OPTIONS
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = 14 Or
				alSampleChoice = 3 Or
				alSampleChoice = 15 Or
				alSampleChoice = 5 Or
				alSampleChoice = 21 Or
				alSampleChoice = 22 Or
				alSampleChoice = 23 Or
				alSampleChoice = 28 Or
				alSampleChoice = 27 Then
				' Same choices as bTieBreakerQuestions below. The tie-break seed box is separate
				' from the random seed frame, and no choice shows both.
				.frameTieBreakOptions.Left = lGridControlTop
				.frameTieBreakOptions.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameTieBreakOptions.Height
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'CORE SAMPLING
			'----------------------------------------------------------------------------------------------
			bShowMiscellaneousFrame = alSampleChoice = 14 Or
				alSampleChoice = 15 Or
				alSampleChoice = 3 Or
				alSampleChoice = 5 Or
				alSampleChoice = 7 Or
				alSampleChoice = 8 Or
				alSampleChoice = 19 Or
				alSampleChoice = 29 Or
				alSampleChoice = 30 Or
				alSampleChoice = 6 Or
				alSampleChoice = 9 Or
				alSampleChoice = 21 Or
				alSampleChoice = 22 Or
				alSampleChoice = 23 Or
				alSampleChoice = 28 Or
				alSampleChoice = 27
			' The visibility pass runs after all placement. It only shows or hides controls and
			' sets Left again, so no Top moves from here on.
			.frameCoreSampling.Visible = bShowMiscellaneousFrame
			.chkCoreSample.Visible = bShowMiscellaneousFrame
			.chkShowSamplesOnOtherLayers.Visible = bShowMiscellaneousFrame
			.frameCoreSampling.Left = lGridControlTop
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'RADIAL DESIGN
			'----------------------------------------------------------------------------------------------
			.frameRadial.Visible = alSampleChoice = 9
			' Every radial control is tied to choice 9 alone, matching the placement block above.
			.frameType.Visible = alSampleChoice = 9
			.rbtnCorners.Visible = alSampleChoice = 9
			.rbtnNeighbors.Visible = alSampleChoice = 9
			.rbtnBoth.Visible = alSampleChoice = 9
			.rbtnUserDefined.Visible = alSampleChoice = 9
			.frameUserDefined.Visible = alSampleChoice = 9
			.rbtnSampleNum.Visible = alSampleChoice = 9
			.txtbxUserAngle.Visible = alSampleChoice = 9
			.txtbxUserNumber.Visible = alSampleChoice = 9
			.txtDistFixed.Visible = alSampleChoice = 9
			.txtbxDistFixed.Visible = alSampleChoice = 9
			.rbtnAngle.Visible = alSampleChoice = 9
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'JUDGMENTAL SAMPLE DESIGN
			'----------------------------------------------------------------------------------------------
			.frameCustomSampleDesigns.Visible = alSampleChoice = 6
			.lblJudgmentalDesignNames.Visible = alSampleChoice = 6
			.cmbJudgementalDesign.Visible = alSampleChoice = 6
			.cmdEditJudgmentalDesign.Visible = alSampleChoice = 6
			.cmdDeleteJudgmentalDesign.Visible = alSampleChoice = 6
			.frameCustomSampleDesigns.Left = lGridControlTop
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'UNALIGNMENT CONSTRAINT USER INPUTS
			'----------------------------------------------------------------------------------------------
			.grpUnalignmentConstraints.Visible =
				alSampleChoice = 30 Or
				alSampleChoice = 8
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'NUMBER OF SAMPLES
			'----------------------------------------------------------------------------------------------
			bShowUserInputRequirement = alSampleChoice = 14 Or
				alSampleChoice = 15 Or
				alSampleChoice = 3 Or
				alSampleChoice = 5 Or
				alSampleChoice = 7 Or
				alSampleChoice = 8 Or
				alSampleChoice = 19 Or
				alSampleChoice = 21 Or
				alSampleChoice = 22 Or
				alSampleChoice = 23 Or
				alSampleChoice = 28 Or
				alSampleChoice = 27
			
			.frameNumberOfSamples.Visible = bShowUserInputRequirement
			.optNumberOfSamples_UserPicks.Visible = bShowUserInputRequirement
			.optNumberOfSamples_SignTest.Visible = bShowUserInputRequirement
			.optNumberOfSamples_Wilcoxon.Visible = bShowUserInputRequirement
			.txtNumberOfNewSamples.Visible = bShowUserInputRequirement
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'SETUP RANDOM SEED FRAME
			'----------------------------------------------------------------------------------------------
			bShowRandomSeedRequirement = alSampleChoice = 7 Or
				alSampleChoice = 8 Or
				alSampleChoice = 19 Or
				alSampleChoice = 30
			.frameRandomSeed.Visible = bShowRandomSeedRequirement
			.lblRandomSeedForAllRandomDesigns.Visible = bShowRandomSeedRequirement
			.lblRandomSeedExplanation.Visible = bShowRandomSeedRequirement
			.txtRandomSeedForAllDesigns.Visible = bShowRandomSeedRequirement
			.frameRandomSeed.Left = lGridControlTop
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'SIMULATED RANDOM SAMPLING
			'----------------------------------------------------------------------------------------------
			bShowSimulatedSamplingOption = alSampleChoice = 3
			' Hidden for every choice, 3 included.
			.chkSimulatedSampling.Visible = False
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'SAMPLE SEPARATION DISTANCE USER INPUTS
			'----------------------------------------------------------------------------------------------
			bShowNewSampleSeparationOption = alSampleChoice = 3 Or
				alSampleChoice = 5 Or
				alSampleChoice = 14 Or
				alSampleChoice = 15 Or
				alSampleChoice = 21 Or
				alSampleChoice = 22 Or
				alSampleChoice = 23 Or
				alSampleChoice = 28 Or
				alSampleChoice = 27
			
			.chkNewSampleSeparation.Visible = bShowNewSampleSeparationOption
			.txtNewSampleSeparationDistance.Visible = bShowNewSampleSeparationOption
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'FRAME THAT DESCRIBES THE GRID STYLE FOR SIMPLE GRID SAMPLING
			'----------------------------------------------------------------------------------------------
			.frameSimpleGridStyle.Visible = alSampleChoice = 19
			.cmbSimpleGridStyle.Visible = alSampleChoice = 19
			.frameSimpleGridStyle.Left = lGridControlTop
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'This frame shows for a stored sample design
			'----------------------------------------------------------------------------------------------
			.grpStoredDesigns.Visible = alSampleChoice = 1
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'FRAMES FOR SYSTEMATIC SAMPLING WITHIN A 3D ELLIPSE
			'----------------------------------------------------------------------------------------------
			bShowThreeDEllipgridFrames = alSampleChoice = 13
			.frameThreeDEllipgrid.Visible = bShowThreeDEllipgridFrames
			.frameThreeDEllipgridEllipseSpecifications.Visible = bShowThreeDEllipgridFrames
			.lblThreeDEllipgridEllipseX.Visible = bShowThreeDEllipgridFrames
			.lblThreeDEllipgridEllipseYLength.Visible = bShowThreeDEllipgridFrames
			.lblThreeDEllipgridEllipseZlength.Visible = bShowThreeDEllipgridFrames
			.lblThreeDEllipGridNumberOfSimulations.Visible = bShowThreeDEllipgridFrames
			.txtThreeDEllipgridEllipseXLength.Visible = bShowThreeDEllipgridFrames
			.txtThreeDEllipgridEllipseYLength.Visible = bShowThreeDEllipgridFrames
			.txtThreeDEllipgridEllipseZLength.Visible = bShowThreeDEllipgridFrames
			.txtThreeDEllipgridNumberOfSimulations.Visible = bShowThreeDEllipgridFrames
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'GRID SPECIFICATIONS FRAME
			'----------------------------------------------------------------------------------------------
			bShowGridSpecFrame = alSampleChoice = 30 Or
				alSampleChoice = 13 Or
				alSampleChoice = 29
			.frameGridSpec.Visible = bShowGridSpecFrame
			.optGridSpecBySize.Visible = bShowGridSpecFrame
			.optGridSpecByNumber.Visible = bShowGridSpecFrame
			.lblEasting.Visible = bShowGridSpecFrame
			.lblNorthing.Visible = bShowGridSpecFrame
			.txtSizeEasting.Visible = bShowGridSpecFrame
			.txtSizeNorthing.Visible = bShowGridSpecFrame
			.txtNumberEasting.Visible = bShowGridSpecFrame
			.txtNumberNorthing.Visible = bShowGridSpecFrame
			.frameGridSpec.Left = lGridControlTop
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'CONCENTRIC ELLIPTICAL GRID CONTROL DISPLAY
			'----------------------------------------------------------------------------------------------
			.cmbxGridType.Visible = (alSampleChoice = 25 Or
									 alSampleChoice = 11 Or
									 alSampleChoice = 12 Or
									 alSampleChoice = 18)
			.frameElipgrid.Visible = (alSampleChoice = 25 Or
									  alSampleChoice = 11 Or
									  alSampleChoice = 18 Or
									  alSampleChoice = 12)
			.frameGridAngle.Visible = (alSampleChoice = 25 Or
									   alSampleChoice = 11 Or
									   alSampleChoice = 18 Or
									   alSampleChoice = 12)
			.frameGridDefinition.Visible = (alSampleChoice = 25 Or
										   alSampleChoice = 11 Or
										   alSampleChoice = 18 Or
										   alSampleChoice = 12)
			' Excludes 11, matching the placement block for 11 that skips the hotspot definition
			' frame.
			.frameHotSpotDefinition.Visible = (alSampleChoice = 25 Or
											 alSampleChoice = 18 Or
											 alSampleChoice = 12)
			.frameHotSpotShape.Visible = (alSampleChoice = 25 Or
										 alSampleChoice = 11 Or
										 alSampleChoice = 18 Or
										 alSampleChoice = 12)
			' Excludes 12, matching the placement block for 12 that skips the probability frame.
			.frameProbability.Visible = (alSampleChoice = 25 Or
										alSampleChoice = 11 Or
										alSampleChoice = 18)
			.frameShape.Visible = (alSampleChoice = 25 Or
								   alSampleChoice = 11 Or
								   alSampleChoice = 18 Or
								   alSampleChoice = 12)
			.iGridType.Visible = (alSampleChoice = 25 Or
								  alSampleChoice = 11 Or
								  alSampleChoice = 18 Or
								  alSampleChoice = 12)
			.pbxElipse.Visible = (alSampleChoice = 25 Or
								  alSampleChoice = 11 Or
								  alSampleChoice = 18 Or
								  alSampleChoice = 12)
			.rbtnDegree.Visible = (alSampleChoice = 25 Or
								   alSampleChoice = 11 Or
								   alSampleChoice = 18 Or
								   alSampleChoice = 12)
			.rbtnRandom.Visible = (alSampleChoice = 25 Or
								   alSampleChoice = 11 Or
								   alSampleChoice = 18 Or
								   alSampleChoice = 12)
			.txtbxDegrees.Visible = (alSampleChoice = 25 Or
									 alSampleChoice = 11 Or
									 alSampleChoice = 18 Or
									 alSampleChoice = 12)
			.txtbxHotSpotArea.Visible = (alSampleChoice = 25 Or
										alSampleChoice = 18 Or
										alSampleChoice = 12)
			.txtbxHotSpotAxisLength.Visible = (alSampleChoice = 25 Or
										alSampleChoice = 18 Or
										alSampleChoice = 12)
			.txtbxHotSpotShape.Visible = (alSampleChoice = 25 Or
										alSampleChoice = 11 Or
										alSampleChoice = 18 Or
										alSampleChoice = 12)
			.txtbxProbabilityGoal.Visible = (alSampleChoice = 25 Or
											 alSampleChoice = 25 Or
											 alSampleChoice = 11 Or
											 alSampleChoice = 18)
			.txtbxRatio.Visible = (alSampleChoice = 25 Or
								 alSampleChoice = 11 Or
								 alSampleChoice = 18 Or
								 alSampleChoice = 12)
			.txtbxXlength.Visible = (alSampleChoice = 25 Or
									alSampleChoice = 11 Or
									alSampleChoice = 18 Or
									alSampleChoice = 12)
			.txtbxYLength.Visible = (alSampleChoice = 25 Or
									alSampleChoice = 18 Or
									alSampleChoice = 11 Or
									alSampleChoice = 12)
			.txtGridType.Visible = (alSampleChoice = 25 Or
									alSampleChoice = 11 Or
									alSampleChoice = 18 Or
									alSampleChoice = 12)
			.txtPercentage.Visible = (alSampleChoice = 25 Or
									  alSampleChoice = 11 Or
									  alSampleChoice = 18)
			.txtProbabilityGoal.Visible = (alSampleChoice = 25 Or
										   alSampleChoice = 11 Or
										   alSampleChoice = 18)
			.txtRatio.Visible = (alSampleChoice = 25 Or
								 alSampleChoice = 11 Or
								 alSampleChoice = 18 Or
								 alSampleChoice = 12)
			.txtShape.Visible = (alSampleChoice = 25 Or
								 alSampleChoice = 11 Or
								 alSampleChoice = 18 Or
								 alSampleChoice = 12)
			.txtXLength.Visible = (alSampleChoice = 25 Or
								   alSampleChoice = 11 Or
								   alSampleChoice = 18 Or
								   alSampleChoice = 12)
			.txtYLength.Visible = (alSampleChoice = 25 Or
								   alSampleChoice = 11 Or
								   alSampleChoice = 18 Or
								   alSampleChoice = 12)
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'TIE BREAKING OPTIONS
			'----------------------------------------------------------------------------------------------
			bTieBreakerQuestions = alSampleChoice = 3 Or
				alSampleChoice = 14 Or
				alSampleChoice = 15 Or
				alSampleChoice = 5 Or
				alSampleChoice = 21 Or
				alSampleChoice = 22 Or
				alSampleChoice = 23 Or
				alSampleChoice = 28 Or
				alSampleChoice = 27
			.optTieBreaker_MaximizeSpatialCoverage.Visible = bTieBreakerQuestions
			.optTieBreaker_Random.Visible = bTieBreakerQuestions
			.optTieBreaker_ClosestToCenter.Visible = bTieBreakerQuestions
			.lblRandomSeed.Visible = bTieBreakerQuestions
			.txtRandomSeedForTieBreaker.Visible = bTieBreakerQuestions
			.frameTieBreakOptions.Visible = bTieBreakerQuestions
			.frameTieBreakOptions.Left = lGridControlTop
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'SAVE RESULTS BUTTON
			'----------------------------------------------------------------------------------------------
			.cmdSaveResultAs.Top = nTopDistance
			
			.cmdSaveResultAs.Left = lGridControlTop
			.cmdSaveResultAs.Visible = True
			' Twice the button height is added, so a blank band one button tall sits between the
			' save and help buttons. For example, save at top 300 with height 23 puts help at 300
			' + 1 + 46 = 347.
			nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + (2 * .cmdSaveResultAs.Height)
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'HELP BUTTON
			'----------------------------------------------------------------------------------------------
			.cmdStepHelp.Top = nTopDistance
			.cmdStepHelp.Left = lGridControlTop
			.cmdStepHelp.Visible = True
			.frameCoreSampling.Left = lGridControlTop 'UPDATES IF HIGHER FRAMES CHANGED SIZE
			nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .cmdStepHelp.Height
			'----------------------------------------------------------------------------------------------
			
			
		End With
		Me.ResumeLayout()
		Me.AutoScrollPosition = New System.Drawing.Point(0, 0)
		
	End Sub
	
	''' <summary>
	''' Picks one context-help topic for the chosen design and applies it to the whole form, not per
	''' control.
	''' </summary>
	Public Sub SetHelpContextIdBasedOnSampleDesign(ByRef alSampleDesign As Integer)
		
		' This local is a fresh instance. Within this method it hides any outer mclsSADAConstants,
		' so the one read by the layout method is not touched.
		Dim mclsSADAConstants As clsSADAConstants
		Dim mclsSampleDesign As clsSampleDesigns
		Dim lHelpId As Integer
		
		mclsSADAConstants = New clsSADAConstants
		mclsSampleDesign = mclsSADAConstants.SamplingDesigns
		
		' Choices not listed here, along with 1 and 25, leave lHelpId at its Integer default of 0.
		' Some designs share a topic: 3 and 15 use 6526, and 21, 22 and 23 use 6529.
		Select Case alSampleDesign
			Case 1
				'Doesn't need an ID because it is take care of by turning off too many icons
			Case 3
				lHelpId = 6526
			Case 5
				lHelpId = 6522
			Case 6
				lHelpId = 6513
			Case 7
				lHelpId = 6514
			Case 8
				lHelpId = 6516
			Case 9
				lHelpId = 6521
			Case 11
				lHelpId = 6532
			Case 12
				lHelpId = 6533
			Case 13
				lHelpId = 6535
			Case 14
				lHelpId = 6523
			Case 15
				lHelpId = 6526
			Case 18
				lHelpId = 6531
			Case 19
				lHelpId = 6515
			Case 21
				lHelpId = 6529
			Case 22
				lHelpId = 6529
			Case 23
				lHelpId = 6529
			Case 26
				lHelpId = 6519
			Case 27
				lHelpId = 6524
			Case 28
				lHelpId = 6527
			Case 29
				lHelpId = 6517
			Case 30
				lHelpId = 6518
			Case 25
				lHelpId = 0
		End Select
		
		mclsSampleDesign = Nothing
		
		' The same id goes to every object on the form. What an id of 0 does is decided by
		' SetHelpContextIDForEveryObjectOnAForm.
		SetHelpContextIDForEveryObjectOnAForm(Me, lHelpId)
		
		
		mclsSADAConstants = Nothing
		
	End Sub
End Class
