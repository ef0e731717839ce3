' Lays out and shows the step form's controls for one chosen sample design, and picks a help
' context id for that design. OrganizeFormForSpecificSampleDesign works in two passes over the
' same design codes. The first pass stacks the applicable frames in a single column below the
' design selector frame by moving a running Top down the form. The second pass sets Visible on
' every optional frame and its child controls, whatever the design. The design lists in the two
' passes match, and they must keep matching: a frame placed but hidden leaves a gap, and a frame
' shown but not placed keeps its old position. SetHelpContextIdBasedOnSampleDesign turns a numeric
' design code into a help id with literal numbers and passes it to a form-wide helper; Option
' Strict Off lets the Double layout arithmetic be stored straight into the Integer Top and Left
' properties.
Option Strict Off
Option Explicit On
Partial Public Class frmStepSampleDesign
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Takes a design code that is compared against the clsSampleDesigns constants; the code is
	''' only read and never assigned, despite ByRef. A code that matches none of the lists keeps
	''' only the selector frame and the save and help buttons in view, because every optional group
	''' below is explicitly set hidden. Frames are positioned before visibility is set, and both
	''' steps run while layout is suspended, so the form lays itself out once at the end instead of
	''' after each move.
	''' </summary>
	Public Sub OrganizeFormForSpecificSampleDesign(ByRef alSampleChoice As Integer)
		
		Dim mclsSampleDesign As clsSampleDesigns
		Dim lMiscellaneousTopPosition As Double
		' Gap in form units left below each stacked frame. It is set to 1 below, so the frames in
		' the column sit almost flush against each other.
		Dim iVerticalSpacingBetweenFrames As Double
		Dim lGridControlTop As Double
		Dim iCurrentHeight As Double
		Dim nLeftDistance As Double
		' Running Top of the next free slot in the column. Each frame that is placed takes this
		' value as its Top and then pushes it down by its own height plus the gap, so the order of
		' the blocks below is the top-to-bottom order on screen.
		Dim nTopDistance As Double
		' One flag for the core sampling frame and both of its check boxes, so the three appear
		' and disappear together.
		Dim bShowMiscellaneousFrame As Boolean
		' Covers the three designs that place frameGridSpec in the first pass, and drives the
		' frame together with all its size and number inputs.
		Dim bShowGridSpecFrame As Boolean
		' Declared as Object but holds the Boolean result of a comparison, which Option Strict Off
		' allows.
		Dim bShowSimulatedSamplingOption As Object
		' True for the same nine codes that show the tie-break options.
		Dim bShowNewSampleSeparationOption As Boolean
		' Number-of-samples flag. It lists the twelve codes that place frameNumberOfSamples in the
		' first pass.
		Dim bShowUserInputRequirement As Boolean
		' Random seed flag. It covers the four codes whose branch above places frameRandomSeed.
		Dim bShowRandomSeedRequirement As Boolean
		' Set only for the three-dimensional ellipgrid code, and drives that design's two frames
		' together with their labels and text boxes.
		Dim bShowThreeDEllipgridFrames As Boolean
		' Tie-break flag, true for the nine codes whose branch above places frameTieBreakOptions.
		Dim bTieBreakerQuestions As Boolean
		
		mclsSampleDesign = mclsSADAConstants.SamplingDesigns
		' lGridControlTop takes the design frame's Left and is the left edge given to every
		' stacked frame and button. nLeftDistance takes its Top and seeds the running position.
		' Under Mono each move lays the form out again, which scrolls the focused design list into
		' view and moves the frames already placed, so layout waits until every frame is placed, and
		' the form then shows its left edge.
		Me.SuspendLayout()
		lGridControlTop = SamplingDesignFrame.Left
		nLeftDistance = SamplingDesignFrame.Top
		' With the gap at 1, a frame of Height 100 placed at Top 111 moves the cursor to 212.
		iVerticalSpacingBetweenFrames = 1
		iCurrentHeight = 1
		
		With Me
			
			' The column starts at the design frame's own Top, not below it. The next step adds
			' that frame's height, so the first optional frame lands just under it. For example,
			' with the design frame at Top 10 and Height 100, the first optional frame goes to Top
			' 111.
			nTopDistance = nLeftDistance
			
			'----------------------------------------------------------------------------------------------
			'SAMPLE GOAL SPECIFICS
			'----------------------------------------------------------------------------------------------
			.SamplingDesignFrame.Visible = True
			' The design selector frame, its combo box and its description are shown
			' unconditionally, so every design keeps them in view, including a code that matches
			' no list.
			.cmbSampleDesigns.Visible = True
			.lblSampleDesignDescription.Visible = True
			' The design frame is never moved here, but its height is counted so that optional
			' frames start below it.
			nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .SamplingDesignFrame.Height
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'STORED SAMPLE DESIGNS MISC
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = clsSampleDesigns.StoredSampleDesign Then
				' Stored designs frame is the first optional frame under the selector. Only the
				' stored design code takes this branch, and the matching Visible line comes in the
				' second pass.
				.grpStoredDesigns.Top = nTopDistance
				.grpStoredDesigns.Left = lGridControlTop
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .grpStoredDesigns.Height
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'CORE SAMPLING OPTIONS
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = clsSampleDesigns.SimpleEstimateRank Or
				alSampleChoice = clsSampleDesigns.SimpleAOCBoundaryDesign Or
				alSampleChoice = clsSampleDesigns.AOCBoundaryDesign Or
				alSampleChoice = clsSampleDesigns.AdaptiveFill Or
				alSampleChoice = clsSampleDesigns.SimpleRandomDesign Or
				alSampleChoice = clsSampleDesigns.SimpleUnAlignedGrid Or
				alSampleChoice = clsSampleDesigns.SimpleGrid Or
				alSampleChoice = clsSampleDesigns.StandardGridSampleDesign Or
				alSampleChoice = clsSampleDesigns.StandardUnalignedGridSampleDesign Or
				alSampleChoice = clsSampleDesigns.JudgementalDesign Or
				alSampleChoice = clsSampleDesigns.RadialNested Or
				alSampleChoice = clsSampleDesigns.RipleysKSampleDesign Or
				alSampleChoice = clsSampleDesigns.MoransISampleDesign Or
				alSampleChoice = clsSampleDesigns.GearysCSampleDesign Or
				alSampleChoice = clsSampleDesigns.AOCBoundaryDesignSoftDataOnly Or
				alSampleChoice = clsSampleDesigns.EstimateRankSoftDataOnly Then
				' Placed for the same sixteen codes that later make bShowMiscellaneousFrame true.
				' A code added to one list but not the other would either leave an empty band or
				' show the frame at a stale position.
				.frameCoreSampling.Top = nTopDistance
				.frameCoreSampling.Left = lGridControlTop
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameCoreSampling.Height
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'RADIAL
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = clsSampleDesigns.RadialNested Then
				' Radial frame comes after core sampling, since RadialNested is in both lists, and
				' before the buttons.
				.frameRadial.Left = lGridControlTop
				.frameRadial.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameRadial.Height
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'JUDGMENTAL SAMPLE DESIGN
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = clsSampleDesigns.JudgementalDesign Then
				' The judgmental design also appears in the core sampling list, so its custom
				' design frame stacks directly under the core sampling frame.
				.frameCustomSampleDesigns.Top = nTopDistance
				.frameCustomSampleDesigns.Left = lGridControlTop
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameCustomSampleDesigns.Height
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'NUMBER OF SAMPLES FRAME
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = clsSampleDesigns.SimpleEstimateRank Or
				alSampleChoice = clsSampleDesigns.SimpleAOCBoundaryDesign Or
				alSampleChoice = clsSampleDesigns.AOCBoundaryDesign Or
				alSampleChoice = clsSampleDesigns.AdaptiveFill Or
				alSampleChoice = clsSampleDesigns.SimpleRandomDesign Or
				alSampleChoice = clsSampleDesigns.SimpleUnAlignedGrid Or
				alSampleChoice = clsSampleDesigns.SimpleGrid Or
				alSampleChoice = clsSampleDesigns.RipleysKSampleDesign Or
				alSampleChoice = clsSampleDesigns.MoransISampleDesign Or
				alSampleChoice = clsSampleDesigns.GearysCSampleDesign Or
				alSampleChoice = clsSampleDesigns.AOCBoundaryDesignSoftDataOnly Or
				alSampleChoice = clsSampleDesigns.EstimateRankSoftDataOnly Then
				
				' Twelve codes. StandardGridSampleDesign, StandardUnalignedGridSampleDesign,
				' JudgementalDesign and RadialNested get core sampling but not this frame. The set
				' matches bShowUserInputRequirement below.
				.frameNumberOfSamples.Top = nTopDistance
				.frameNumberOfSamples.Left = lGridControlTop
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameNumberOfSamples.Height
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'RANDOM SEED and ALIGNMENT CONSTRAINTS for rectangular grid, hex grid, simple random sampling of n, adaptive cluster sampling with systematic initial design, random sampling within strata, simple random sampling of n within strata plus random sampling within strata
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = clsSampleDesigns.SimpleRandomDesign Or
				alSampleChoice = clsSampleDesigns.SimpleUnAlignedGrid Or
				alSampleChoice = clsSampleDesigns.SimpleGrid Or
				alSampleChoice = clsSampleDesigns.StandardUnalignedGridSampleDesign Then
				
				' Same four codes as bShowRandomSeedRequirement. For SimpleUnAlignedGrid the seed
				' frame sits between the number-of-samples and unalignment frames. For
				' StandardUnalignedGridSampleDesign it follows core sampling directly, because
				' that design has no number-of-samples frame.
				.frameRandomSeed.Top = nTopDistance
				.frameRandomSeed.Left = lGridControlTop
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameRandomSeed.Height
				
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'UNALIGNMENT CONSTRAINTS FRAME
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = clsSampleDesigns.SimpleUnAlignedGrid Or
				alSampleChoice = clsSampleDesigns.StandardUnalignedGridSampleDesign Then
				
				' Only the two unaligned grid codes take this branch. For
				' StandardUnalignedGridSampleDesign this frame lands between the random seed frame
				' and the grid spec frame placed further down.
				.grpUnalignmentConstraints.Top = nTopDistance
				.grpUnalignmentConstraints.Left = lGridControlTop
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .grpUnalignmentConstraints.Height
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'FRAME THAT DESCRIBES THE GRID STYLE FOR SIMPLE GRID SAMPLING
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = clsSampleDesigns.SimpleGrid Then
				.frameSimpleGridStyle.Left = lGridControlTop
				.frameSimpleGridStyle.Top = nTopDistance
				' Height and gap are added in the other order here; the sum is the same, so the
				' cursor moves exactly as in the other blocks.
				nTopDistance = nTopDistance + .frameSimpleGridStyle.Height + iVerticalSpacingBetweenFrames
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'FRAMES FOR SYSTEMATIC SAMPLING WITHIN A 3D ELLIPSE
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = clsSampleDesigns.ThreeDimensionalEllipgrid Then
				' The 3D design stacks two frames: its own frame first, then the grid spec frame
				' directly under it. Both advance the cursor.
				.frameThreeDEllipgrid.Left = lGridControlTop
				.frameThreeDEllipgrid.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameThreeDEllipgrid.Height
				
				' frameGridSpec is placed in three branches: 3D ellipgrid, standard grid and
				' standard unaligned grid. Only one design code can match, so it is placed at most
				' once per call.
				.frameGridSpec.Top = nTopDistance
				.frameGridSpec.Left = lGridControlTop
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameGridSpec.Height
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'FRAME FOR Simple Gird Sampling Within Strata 
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = clsSampleDesigns.StandardGridSampleDesign Then
				' Left is set after the cursor moves. The order makes no difference, because Left
				' does not depend on nTopDistance.
				.frameGridSpec.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameGridSpec.Height
				.frameGridSpec.Left = lGridControlTop
				
				
			End If
			'----------------------------------------------------------------------------------------------
			'FRAME FOR OPTIMZATION SAMPLES WITHIN GIVEN BOUNDARIES
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = clsSampleDesigns.StandardUnalignedGridSampleDesign Then
				
				' For the standard unaligned grid, grid spec ends up below core sampling, random
				' seed and unalignment constraints, in that order.
				.frameGridSpec.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameGridSpec.Height
				.frameGridSpec.Left = lGridControlTop
				
			End If
			'----------------------------------------------------------------------------------------------
			
			'----------------------------------------------------------------------------------------------
			'STANDARD ELLIPTICAL GRID
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Then
				
				lMiscellaneousTopPosition = 20
				nLeftDistance = lMiscellaneousTopPosition
				
				' Only frameElipgrid joins the main column. The shape, hotspot definition and
				' probability frames are stacked from frameGridDefinition, which this method never
				' moves, so they follow wherever that frame already sits.
				.frameElipgrid.Left = lGridControlTop
				.frameElipgrid.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameElipgrid.Height
				
				.frameShape.Left = .frameGridDefinition.Left
				' Shape frame goes one gap below the grid definition frame. For example, with grid
				' definition at Top 30 and Height 60, the shape frame goes to Top 91.
				.frameShape.Top = .frameGridDefinition.Top + .frameGridDefinition.Height + iVerticalSpacingBetweenFrames
				
				.frameHotSpotDefinition.Left = .frameGridDefinition.Left
				' The chain continues downward: hotspot definition under shape, then probability
				' under hotspot definition, each one gap apart.
				.frameHotSpotDefinition.Top = .frameShape.Top + .frameShape.Height + iVerticalSpacingBetweenFrames
				
				.frameProbability.Left = .frameShape.Left
				.frameProbability.Top = .frameHotSpotDefinition.Top + .frameHotSpotDefinition.Height + iVerticalSpacingBetweenFrames
				' Each hotspot branch writes its own wording into this label, so text left from an
				' earlier design is replaced before the label is shown.
				.txtProbabilityGoal.Text = "Probability of finding existing hotspot"
				
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'Double ELLIPTICAL GRID
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = clsSampleDesigns.BayesianEllipgrid Then
				
				lMiscellaneousTopPosition = 20
				nLeftDistance = lMiscellaneousTopPosition
				
				' Same stacking as the previous hotspot design.
				.frameElipgrid.Left = lGridControlTop
				.frameElipgrid.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameElipgrid.Height
				
				.frameShape.Left = .frameGridDefinition.Left
				.frameShape.Top = .frameGridDefinition.Top + .frameGridDefinition.Height + iVerticalSpacingBetweenFrames
				
				' Aligned on frameShape.Left, which was just set equal to
				' frameGridDefinition.Left, so it lands in the same column as the other hotspot
				' branches.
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
			If alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Then
				
				lMiscellaneousTopPosition = 20
				nLeftDistance = lMiscellaneousTopPosition
				
				.frameElipgrid.Left = lGridControlTop
				' This design places no hotspot definition frame. That matches the second pass,
				' where frameHotSpotDefinition and its area and axis inputs leave this code out.
				.frameElipgrid.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameElipgrid.Height
				
				.frameShape.Left = .frameGridDefinition.Left
				.frameShape.Top = .frameGridDefinition.Top + .frameGridDefinition.Height + iVerticalSpacingBetweenFrames
				
				.frameProbability.Left = .frameGridDefinition.Left
				' The probability frame moves up into the slot under the shape frame that the
				' hotspot definition frame takes in the other hotspot branches.
				.frameProbability.Top = .frameShape.Top + .frameShape.Height + iVerticalSpacingBetweenFrames
				nLeftDistance = .frameProbability.Top + .frameProbability.Height + iVerticalSpacingBetweenFrames
				
				.txtProbabilityGoal.Text = "Probability of finding hotspot"
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'ADAPTIVE CLUSTER SAMPLING OF MANY PHASES
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability Then
				
				lMiscellaneousTopPosition = 20
				nLeftDistance = lMiscellaneousTopPosition
				
				' This design places the hotspot definition frame but no probability frame. That
				' matches frameProbability's visibility list below, which leaves this code out.
				.frameElipgrid.Left = lGridControlTop
				.frameElipgrid.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameElipgrid.Height
				
				.frameShape.Left = .frameGridDefinition.Left
				.frameShape.Top = .frameGridDefinition.Top + .frameGridDefinition.Height + iVerticalSpacingBetweenFrames
				
				.frameHotSpotDefinition.Left = .frameGridDefinition.Left
				.frameHotSpotDefinition.Top = .frameShape.Top + .frameShape.Height + iVerticalSpacingBetweenFrames
				
				.txtProbabilityGoal.Text = "Probability of finding hotspot"
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'FRAME FOR TIE BREAKING OPTIONS
			'----------------------------------------------------------------------------------------------
			If alSampleChoice = clsSampleDesigns.SimpleEstimateRank Or
				alSampleChoice = clsSampleDesigns.AOCBoundaryDesign Or
				alSampleChoice = clsSampleDesigns.SimpleAOCBoundaryDesign Or
				alSampleChoice = clsSampleDesigns.AdaptiveFill Or
				alSampleChoice = clsSampleDesigns.RipleysKSampleDesign Or
				alSampleChoice = clsSampleDesigns.MoransISampleDesign Or
				alSampleChoice = clsSampleDesigns.GearysCSampleDesign Or
				alSampleChoice = clsSampleDesigns.AOCBoundaryDesignSoftDataOnly Or
				alSampleChoice = clsSampleDesigns.EstimateRankSoftDataOnly Then
				' Tie-break frame is the last stacked frame before the buttons. It uses the same
				' nine codes as bTieBreakerQuestions and the sample separation option.
				.frameTieBreakOptions.Left = lGridControlTop
				.frameTieBreakOptions.Top = nTopDistance
				nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .frameTieBreakOptions.Height
			End If
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'CORE SAMPLING
			'----------------------------------------------------------------------------------------------
			bShowMiscellaneousFrame = alSampleChoice = clsSampleDesigns.SimpleEstimateRank Or
				alSampleChoice = clsSampleDesigns.SimpleAOCBoundaryDesign Or
				alSampleChoice = clsSampleDesigns.AOCBoundaryDesign Or
				alSampleChoice = clsSampleDesigns.AdaptiveFill Or
				alSampleChoice = clsSampleDesigns.SimpleRandomDesign Or
				alSampleChoice = clsSampleDesigns.SimpleUnAlignedGrid Or
				alSampleChoice = clsSampleDesigns.SimpleGrid Or
				alSampleChoice = clsSampleDesigns.StandardGridSampleDesign Or
				alSampleChoice = clsSampleDesigns.StandardUnalignedGridSampleDesign Or
				alSampleChoice = clsSampleDesigns.JudgementalDesign Or
				alSampleChoice = clsSampleDesigns.RadialNested Or
				alSampleChoice = clsSampleDesigns.RipleysKSampleDesign Or
				alSampleChoice = clsSampleDesigns.MoransISampleDesign Or
				alSampleChoice = clsSampleDesigns.GearysCSampleDesign Or
				alSampleChoice = clsSampleDesigns.AOCBoundaryDesignSoftDataOnly Or
				alSampleChoice = clsSampleDesigns.EstimateRankSoftDataOnly
			' The visibility pass starts here. Unlike placement, it runs for every code, so a
			' frame that is not needed is hidden explicitly instead of keeping whatever visibility
			' an earlier call gave it.
			.frameCoreSampling.Visible = bShowMiscellaneousFrame
			.chkCoreSample.Visible = bShowMiscellaneousFrame
			.chkShowSamplesOnOtherLayers.Visible = bShowMiscellaneousFrame
			' Left is reset whatever the design, so even a hidden frame moves to the column edge.
			' Top is changed only in the placing branch above.
			.frameCoreSampling.Left = lGridControlTop
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'RADIAL DESIGN
			'----------------------------------------------------------------------------------------------
			.frameRadial.Visible = alSampleChoice = clsSampleDesigns.RadialNested
			' Every radial control uses the same RadialNested test. A control added to this group
			' needs the same expression, or it would show or hide out of step with the rest.
			.frameType.Visible = alSampleChoice = clsSampleDesigns.RadialNested
			.rbtnCorners.Visible = alSampleChoice = clsSampleDesigns.RadialNested
			.rbtnNeighbors.Visible = alSampleChoice = clsSampleDesigns.RadialNested
			.rbtnBoth.Visible = alSampleChoice = clsSampleDesigns.RadialNested
			.rbtnUserDefined.Visible = alSampleChoice = clsSampleDesigns.RadialNested
			.frameUserDefined.Visible = alSampleChoice = clsSampleDesigns.RadialNested
			.rbtnSampleNum.Visible = alSampleChoice = clsSampleDesigns.RadialNested
			.txtbxUserAngle.Visible = alSampleChoice = clsSampleDesigns.RadialNested
			.txtbxUserNumber.Visible = alSampleChoice = clsSampleDesigns.RadialNested
			.txtDistFixed.Visible = alSampleChoice = clsSampleDesigns.RadialNested
			.txtbxDistFixed.Visible = alSampleChoice = clsSampleDesigns.RadialNested
			.rbtnAngle.Visible = alSampleChoice = clsSampleDesigns.RadialNested
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'JUDGMENTAL SAMPLE DESIGN
			'----------------------------------------------------------------------------------------------
			.frameCustomSampleDesigns.Visible = alSampleChoice = clsSampleDesigns.JudgementalDesign
			' The label, combo box and edit and delete buttons for judgmental designs follow the
			' same test as their frame.
			.lblJudgmentalDesignNames.Visible = alSampleChoice = clsSampleDesigns.JudgementalDesign
			.cmbJudgementalDesign.Visible = alSampleChoice = clsSampleDesigns.JudgementalDesign
			.cmdEditJudgmentalDesign.Visible = alSampleChoice = clsSampleDesigns.JudgementalDesign
			.cmdDeleteJudgmentalDesign.Visible = alSampleChoice = clsSampleDesigns.JudgementalDesign
			' Left is reset again for all designs; the judgmental branch above has already set it
			' when that design is chosen.
			.frameCustomSampleDesigns.Left = lGridControlTop
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'UNALIGNMENT CONSTRAINT USER INPUTS
			'----------------------------------------------------------------------------------------------
			.grpUnalignmentConstraints.Visible =
				alSampleChoice = clsSampleDesigns.StandardUnalignedGridSampleDesign Or
				alSampleChoice = clsSampleDesigns.SimpleUnAlignedGrid
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'NUMBER OF SAMPLES
			'----------------------------------------------------------------------------------------------
			bShowUserInputRequirement = alSampleChoice = clsSampleDesigns.SimpleEstimateRank Or
				alSampleChoice = clsSampleDesigns.SimpleAOCBoundaryDesign Or
				alSampleChoice = clsSampleDesigns.AOCBoundaryDesign Or
				alSampleChoice = clsSampleDesigns.AdaptiveFill Or
				alSampleChoice = clsSampleDesigns.SimpleRandomDesign Or
				alSampleChoice = clsSampleDesigns.SimpleUnAlignedGrid Or
				alSampleChoice = clsSampleDesigns.SimpleGrid Or
				alSampleChoice = clsSampleDesigns.RipleysKSampleDesign Or
				alSampleChoice = clsSampleDesigns.MoransISampleDesign Or
				alSampleChoice = clsSampleDesigns.GearysCSampleDesign Or
				alSampleChoice = clsSampleDesigns.AOCBoundaryDesignSoftDataOnly Or
				alSampleChoice = clsSampleDesigns.EstimateRankSoftDataOnly
			
			' The number-of-samples frame, its three option buttons and the count text box all
			' follow one flag.
			.frameNumberOfSamples.Visible = bShowUserInputRequirement
			.optNumberOfSamples_UserPicks.Visible = bShowUserInputRequirement
			.optNumberOfSamples_SignTest.Visible = bShowUserInputRequirement
			.optNumberOfSamples_Wilcoxon.Visible = bShowUserInputRequirement
			.txtNumberOfNewSamples.Visible = bShowUserInputRequirement
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'SETUP RANDOM SEED FRAME
			'----------------------------------------------------------------------------------------------
			bShowRandomSeedRequirement = alSampleChoice = clsSampleDesigns.SimpleRandomDesign Or
				alSampleChoice = clsSampleDesigns.SimpleUnAlignedGrid Or
				alSampleChoice = clsSampleDesigns.SimpleGrid Or
				alSampleChoice = clsSampleDesigns.StandardUnalignedGridSampleDesign
			' The seed frame, its two labels and its text box appear together only for the four
			' random or unaligned grid codes.
			.frameRandomSeed.Visible = bShowRandomSeedRequirement
			.lblRandomSeedForAllRandomDesigns.Visible = bShowRandomSeedRequirement
			.lblRandomSeedExplanation.Visible = bShowRandomSeedRequirement
			.txtRandomSeedForAllDesigns.Visible = bShowRandomSeedRequirement
			' Left is set whatever the design, as for the other frames in this pass.
			.frameRandomSeed.Left = lGridControlTop
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'SIMULATED RANDOM SAMPLING
			'----------------------------------------------------------------------------------------------
			bShowSimulatedSamplingOption = alSampleChoice = clsSampleDesigns.AOCBoundaryDesign
			' This check box stays hidden whatever the design code.
			.chkSimulatedSampling.Visible = False
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'SAMPLE SEPARATION DISTANCE USER INPUTS
			'----------------------------------------------------------------------------------------------
			bShowNewSampleSeparationOption = alSampleChoice = clsSampleDesigns.AOCBoundaryDesign Or
				alSampleChoice = clsSampleDesigns.AdaptiveFill Or
				alSampleChoice = clsSampleDesigns.SimpleEstimateRank Or
				alSampleChoice = clsSampleDesigns.SimpleAOCBoundaryDesign Or
				alSampleChoice = clsSampleDesigns.RipleysKSampleDesign Or
				alSampleChoice = clsSampleDesigns.MoransISampleDesign Or
				alSampleChoice = clsSampleDesigns.GearysCSampleDesign Or
				alSampleChoice = clsSampleDesigns.AOCBoundaryDesignSoftDataOnly Or
				alSampleChoice = clsSampleDesigns.EstimateRankSoftDataOnly
			
			' The check box and distance box cover the same nine codes as the tie-break options.
			' No frame is placed for them in the first pass.
			.chkNewSampleSeparation.Visible = bShowNewSampleSeparationOption
			.txtNewSampleSeparationDistance.Visible = bShowNewSampleSeparationOption
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'FRAME THAT DESCRIBES THE GRID STYLE FOR SIMPLE GRID SAMPLING
			'----------------------------------------------------------------------------------------------
			.frameSimpleGridStyle.Visible = alSampleChoice = clsSampleDesigns.SimpleGrid
			' Grid style frame and its combo box appear only for SimpleGrid, the one code that
			' placed the frame.
			.cmbSimpleGridStyle.Visible = alSampleChoice = clsSampleDesigns.SimpleGrid
			.frameSimpleGridStyle.Left = lGridControlTop
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'This frame shows for a stored sample design
			'----------------------------------------------------------------------------------------------
			.grpStoredDesigns.Visible = alSampleChoice = clsSampleDesigns.StoredSampleDesign
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'FRAMES FOR SYSTEMATIC SAMPLING WITHIN A 3D ELLIPSE
			'----------------------------------------------------------------------------------------------
			bShowThreeDEllipgridFrames = alSampleChoice = clsSampleDesigns.ThreeDimensionalEllipgrid
			' For the 3D design, its frame, the ellipse specification frame, the four labels and
			' the four text boxes all follow one flag.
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
			bShowGridSpecFrame = alSampleChoice = clsSampleDesigns.StandardUnalignedGridSampleDesign Or
				alSampleChoice = clsSampleDesigns.ThreeDimensionalEllipgrid Or
				alSampleChoice = clsSampleDesigns.StandardGridSampleDesign
			' Shown for the three codes that placed it. The by-size and by-number text boxes are
			' both shown, whichever of the two option buttons is selected.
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
			.cmbxGridType.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
									 alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
									 alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability Or
									 alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef)
			' Shown for the four hotspot codes whose branches placed it in the column. Most
			' controls in this group use the same four codes.
			.frameElipgrid.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
									  alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
									  alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
									  alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			.frameGridAngle.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
									   alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
									   alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
									   alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			.frameGridDefinition.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
										   alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
										   alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
										   alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			' The hotspot definition frame leaves out HotSpotSearchWithUnknownHotSpot, whose
			' branch above stacks no hotspot definition frame.
			.frameHotSpotDefinition.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
											 alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
											 alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			.frameHotSpotShape.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
										 alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
										 alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
										 alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			' The probability frame leaves out HotSpotSearchCalculateProbability, whose branch
			' above places no probability frame.
			.frameProbability.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
										alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
										alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef)
			.frameShape.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
								   alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
								   alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
								   alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			.iGridType.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
								  alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
								  alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
								  alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			.pbxElipse.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
								  alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
								  alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
								  alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			.rbtnDegree.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
								   alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
								   alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
								   alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			.rbtnRandom.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
								   alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
								   alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
								   alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			.txtbxDegrees.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
									 alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
									 alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
									 alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			' Area and axis length inputs follow the three codes of frameHotSpotDefinition, since
			' they belong to the hotspot definition.
			.txtbxHotSpotArea.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
										alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
										alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			.txtbxHotSpotAxisLength.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
										alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
										alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			.txtbxHotSpotShape.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
										alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
										alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
										alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			' Shown for the same three designs as frameProbability.
			.txtbxProbabilityGoal.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
											 alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
											 alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
											 alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef)
			.txtbxRatio.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
								 alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
								 alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
								 alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			.txtbxXlength.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
									alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
									alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
									alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			.txtbxYLength.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
									alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
									alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
									alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			.txtGridType.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
									alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
									alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
									alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			' Percentage and probability goal text follow frameProbability's three codes, so the
			' probability inputs stay hidden for HotSpotSearchCalculateProbability.
			.txtPercentage.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
									  alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
									  alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef)
			.txtProbabilityGoal.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
										   alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
										   alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef)
			.txtRatio.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
								 alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
								 alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
								 alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			.txtShape.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
								 alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
								 alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
								 alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			.txtXLength.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
								   alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
								   alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
								   alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			.txtYLength.Visible = (alSampleChoice = clsSampleDesigns.BayesianEllipgrid Or
								   alSampleChoice = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot Or
								   alSampleChoice = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef Or
								   alSampleChoice = clsSampleDesigns.HotSpotSearchCalculateProbability)
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'TIE BREAKING OPTIONS
			'----------------------------------------------------------------------------------------------
			bTieBreakerQuestions = alSampleChoice = clsSampleDesigns.AOCBoundaryDesign Or
				alSampleChoice = clsSampleDesigns.SimpleEstimateRank Or
				alSampleChoice = clsSampleDesigns.SimpleAOCBoundaryDesign Or
				alSampleChoice = clsSampleDesigns.AdaptiveFill Or
				alSampleChoice = clsSampleDesigns.RipleysKSampleDesign Or
				alSampleChoice = clsSampleDesigns.MoransISampleDesign Or
				alSampleChoice = clsSampleDesigns.GearysCSampleDesign Or
				alSampleChoice = clsSampleDesigns.AOCBoundaryDesignSoftDataOnly Or
				alSampleChoice = clsSampleDesigns.EstimateRankSoftDataOnly
			' The three tie-break option buttons and the tie-break seed follow one flag for the
			' nine codes that placed the frame.
			.optTieBreaker_MaximizeSpatialCoverage.Visible = bTieBreakerQuestions
			.optTieBreaker_Random.Visible = bTieBreakerQuestions
			.optTieBreaker_ClosestToCenter.Visible = bTieBreakerQuestions
			.lblRandomSeed.Visible = bTieBreakerQuestions
			' This seed box is separate from txtRandomSeedForAllDesigns. The two code sets share
			' no design, so the two seed boxes are never visible at the same time.
			.txtRandomSeedForTieBreaker.Visible = bTieBreakerQuestions
			.frameTieBreakOptions.Visible = bTieBreakerQuestions
			.frameTieBreakOptions.Left = lGridControlTop
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'SAVE RESULTS BUTTON
			'----------------------------------------------------------------------------------------------
			.cmdSaveResultAs.Top = nTopDistance
			
			' Save button always goes directly below the last frame shown. For StoredSampleDesign,
			' for example, only grpStoredDesigns lies between it and the selector frame.
			.cmdSaveResultAs.Left = lGridControlTop
			.cmdSaveResultAs.Visible = True
			' Twice the button height is added, which leaves an empty band one button high above
			' the help button. With save at Top 400 and Height 23, help goes to Top 447.
			nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + (2 * .cmdSaveResultAs.Height)
			'----------------------------------------------------------------------------------------------
			
			
			'----------------------------------------------------------------------------------------------
			'HELP BUTTON
			'----------------------------------------------------------------------------------------------
			.cmdStepHelp.Top = nTopDistance
			' The help button is shown for every design and is the last item in the column.
			.cmdStepHelp.Left = lGridControlTop
			.cmdStepHelp.Visible = True
			.frameCoreSampling.Left = lGridControlTop 'UPDATES IF HIGHER FRAMES CHANGED SIZE
			nTopDistance = nTopDistance + iVerticalSpacingBetweenFrames + .cmdStepHelp.Height
			'----------------------------------------------------------------------------------------------
			
			
		End With
		Me.ResumeLayout()
		' Setting (0, 0) scrolls both axes back to the origin, so the column is shown from its top
		' as well as from its left edge.
		Me.AutoScrollPosition = New System.Drawing.Point(0, 0)
		
	End Sub
	
	''' <summary>
	''' Maps design codes to help ids with literal case numbers, not the clsSampleDesigns constants.
	''' Code 25, code 1 and any code with no case, such as 2 or 4, leave lHelpId at 0, the default
	''' of an Integer local.
	''' </summary>
	Public Sub SetHelpContextIdBasedOnSampleDesign(ByRef alSampleDesign As Integer)
		
		' This local hides the class-level field of the same name for the rest of the method, so
		' that field is neither read nor changed here. A new instance is created on each call and
		' released at the end.
		Dim mclsSADAConstants As clsSADAConstants
		Dim mclsSampleDesign As clsSampleDesigns
		Dim lHelpId As Integer
		
		mclsSADAConstants = New clsSADAConstants
		mclsSampleDesign = mclsSADAConstants.SamplingDesigns
		
		' Several codes share an id: 3 and 15 both give 6526, and 21, 22 and 23 all give 6529. The
		' order of the cases does not matter, since each code appears once.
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
		
		' Reached for every code, including those left at 0, so each call hands the form exactly
		' one id.
		SetHelpContextIDForEveryObjectOnAForm(Me, lHelpId)
		
		
		mclsSADAConstants = Nothing
		
	End Sub
End Class
