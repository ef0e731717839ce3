' Shows and edits the search neighborhood settings for a geospatial model step: search radii,
' angles, minimum and maximum data and helper data counts, and the number of simulated nodes.
' UpdateFormWithSelectionSpecificParameters copies a clsGeospatialParameters object into the text
' boxes. HalfwayCheckParameterValues blanks or rejects bad entries, and HalfwayLoadParameterValues
' then writes every box back, storing an empty box as the missing value. For pooled data, a grid
' lists each contaminant in alphabetical order and shows whether it is registered for the
' analysis. Moving or resizing the form pushes its bounds to gclsStepForms, and every close
' request is cancelled.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class frmStepSearchNeighborhood
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to False while code fills the form and back to True at the end of each update, so
    ''' handlers that check it can ignore text changes that the code itself makes.
    ''' </summary>
    Public mbThisFormIsPermittedToRespondToEvents As Boolean = False
    Public SuppressAllFormsResizeEvent As Boolean = True 'Starts out true so that all resize events are ignored
    Private mclsSADAConstants As clsSADAConstants = New clsSADAConstants() 'So function forms can access public constants
    Private Const mclHelpContextID As Integer = 3510

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The form opens as a child window of the main MDI form.
        Me.MdiParent = gfrmTheMainForm

        'This must come after initialize component because the resize event starts all kinds of code running that requires things on the form.
        SuppressAllFormsResizeEvent = False

    End Sub

	''' <summary>
	''' Every resize passes this form's position and size on to the step-form manager; the test
	''' skips the call while gclsStepForms is Nothing.
	''' </summary>
	Private Sub ThisFormJustGotResized(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		If Not (gclsStepForms Is Nothing) Then gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
	End Sub

	''' <summary>
	''' Handles moves the same way as the resize handler, passing the new bounds through the same
	''' call.
	''' </summary>
	Private Sub ThisFormJustGotMovede(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
		If Not (gclsStepForms Is Nothing) Then gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch: row 0 holds the headers, then one row is added per entry of
    ''' glTableIndexersCorrespondingToAlphabetizedNames from index 1 upward, so entry 0 is never
    ''' shown. Each entry maps an alphabetical position to the contaminant's own index, and that
    ''' index picks both the name and the registration flag.
    ''' </summary>
    Public Sub FillTheMultipleModelGrid()

        Dim lBeginningIndex As Integer
        Dim lVariableOfInterestIndex As Integer
        Dim lEndingIndex As Integer
        Dim lAlphabetizingIndex As Integer
        Dim lActualContaminantIndex As Integer

        'Initialize the multiple response grid
        MultipleModelGrid.Cols = 2
        MultipleModelGrid.FixedCols = 0
        ' Resetting to one row drops the rows of any earlier fill before the new ones are
        ' appended.
        MultipleModelGrid.Rows = 1
        MultipleModelGrid.set_TextMatrix(0, 0, "Name")
        MultipleModelGrid.set_TextMatrix(0, 1, "Matched")

        lBeginningIndex = 1
        ' UBound gives the last index, so an array holding only index 0 makes the loop run from 1
        ' to 0, which leaves just the header row.
        lEndingIndex = UBound(glTableIndexersCorrespondingToAlphabetizedNames)
        For lVariableOfInterestIndex = lBeginningIndex To lEndingIndex
            lActualContaminantIndex = glTableIndexersCorrespondingToAlphabetizedNames(lVariableOfInterestIndex)

            'Add a new row to the table to accommodate more available Concurrent Constituent data
            MultipleModelGrid.Rows = MultipleModelGrid.Rows + 1

            MultipleModelGrid.set_TextMatrix(MultipleModelGrid.Rows - 1, 0, gclsDataQueryTools.ContaminantNames(lActualContaminantIndex))

            If gbContaminantIsRegisteredForCurrentAnalysis(lActualContaminantIndex) = True Then
                MultipleModelGrid.set_TextMatrix(MultipleModelGrid.Rows - 1, 1, "Yes")
            Else
                MultipleModelGrid.set_TextMatrix(MultipleModelGrid.Rows - 1, 1, "No")
            End If
        Next
        ' The columns split the grid width 60/40. The width is in pixels and ColWidth takes twips,
        ' hence the conversion; a grid 500 pixels wide gets columns of 300 and 200 pixels.
        MultipleModelGrid.set_ColWidth(0, Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(0.6 * MultipleModelGrid.Width))
        MultipleModelGrid.set_ColWidth(1, Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(0.4 * MultipleModelGrid.Width))
    End Sub

    ''' <summary>
    ''' Works in two passes. The first pass blanks any box whose text IsNumeric rejects, so the
    ''' later checks and HalfwayLoadParameterValues treat it as empty; each of its abOk assignments
    ''' replaces the previous one, and abOk is reset to True before the range checks. The second
    ''' pass stops at the first bad entry, shows a message and returns abOk = False. Empty boxes
    ''' always pass.
    ''' </summary>
    Public Sub HalfwayCheckParameterValues(ByRef abOk As Boolean)

        'First, and each time, replace possible nonnumeric data with an empty string so that it can be rejected.
        abOk = Not (ParameterExistsButIsNotNumeric(txtSearchNeighborhoodMajorRadius.Text))
        If abOk = False Then txtSearchNeighborhoodMajorRadius.Text = ""
        abOk = Not (ParameterExistsButIsNotNumeric(txtSearchNeighborhoodMinorRadius.Text))
        If abOk = False Then txtSearchNeighborhoodMinorRadius.Text = ""
        abOk = Not (ParameterExistsButIsNotNumeric(txtSearchNeighborhoodMaxData.Text))
        If abOk = False Then txtSearchNeighborhoodMaxData.Text = ""
        abOk = Not (ParameterExistsButIsNotNumeric(txtSearchNeighborhoodMinData.Text))
        If abOk = False Then txtSearchNeighborhoodMinData.Text = ""
        abOk = Not (ParameterExistsButIsNotNumeric(txtSearchNeighborhoodRotation.Text))
        If abOk = False Then txtSearchNeighborhoodRotation.Text = ""
        abOk = Not (ParameterExistsButIsNotNumeric(txtSearchNeighborhoodVerticalRadius.Text))
        If abOk = False Then txtSearchNeighborhoodVerticalRadius.Text = ""
        abOk = Not (ParameterExistsButIsNotNumeric(txtSearchNeighborhoodXYAngle.Text))
        If abOk = False Then txtSearchNeighborhoodXYAngle.Text = ""
        abOk = Not (ParameterExistsButIsNotNumeric(txtSearchNeighborhoodZAngle.Text))
        If abOk = False Then txtSearchNeighborhoodZAngle.Text = ""
        abOk = Not (ParameterExistsButIsNotNumeric(txtMaxHelperData.Text))
        If abOk = False Then txtMaxHelperData.Text = ""
        abOk = Not (ParameterExistsButIsNotNumeric(txtMinHelperData.Text))
        If abOk = False Then txtMinHelperData.Text = ""

        'Next, determine if each required parameter is included
        'No required parameters need to be checked for having been included
        'Now find if all included parameters are legal values

        abOk = True
        ' These two values are only used to test whether the entries are whole numbers; they are
        ' never compared with each other.
        Dim lMinData, lMaxData As Integer

        'First find if it can be done with integer math because this is potentially dealing with longs
        If txtSearchNeighborhoodMinData.Text <> "" Then
            ' The text is compared as a Double first because CInt would overflow above the Integer
            ' maximum of 2147483647.
            If CDbl(txtSearchNeighborhoodMinData.Text) > 2147483647 Then
                MsgBox("The largest value possible for minimum number of data is 2147483647.")
                abOk = False
                Exit Sub
            End If
            ' CInt rounds, so a fractional entry differs from its Double value. For example, "7.5"
            ' becomes 8, the difference of 0.5 is above zero and the entry is rejected, while "7"
            ' or "7.0" passes.
            lMinData = CInt(txtSearchNeighborhoodMinData.Text)
            If Math.Abs(lMinData - CDbl(txtSearchNeighborhoodMinData.Text)) > 0 Then
                MsgBox("You must enter an integer value for the minimum data.")
                abOk = False
                Exit Sub
            End If
        End If

        If txtSearchNeighborhoodMaxData.Text <> "" Then
            If CDbl(txtSearchNeighborhoodMaxData.Text) > 2147483647 Then
                MsgBox("The largest value possible for maximum number of data is 2147483647.")
                abOk = False
                Exit Sub
            End If
            ' Applies the same whole-number test to the maximum; 20.3 rounds to 20, leaves a
            ' difference of 0.3 and is rejected.
            lMaxData = CInt(txtSearchNeighborhoodMaxData.Text)
            If Math.Abs(lMaxData - CDbl(txtSearchNeighborhoodMaxData.Text)) > 0 Then
                MsgBox("You must enter an integer value for the maximum number of data.")
                abOk = False
                Exit Sub
            End If
        End If

        ' An empty radius is allowed and is stored as missing. Text that IsNumeric rejects, or a
        ' horizontal radius not greater than zero, stops the check here. The vertical radius may be
        ' 0, the default for data without depth.
        If txtSearchNeighborhoodMajorRadius.Text <> "" Then
            If Not (IsNumeric(txtSearchNeighborhoodMajorRadius.Text)) OrElse CDbl(txtSearchNeighborhoodMajorRadius.Text) <= 0 Then
                MsgBox("You must enter values greater than zero for each search radius.")
                abOk = False
                Exit Sub
            End If
        End If
        If txtSearchNeighborhoodMinorRadius.Text <> "" Then
            If Not (IsNumeric(txtSearchNeighborhoodMinorRadius.Text)) OrElse CDbl(txtSearchNeighborhoodMinorRadius.Text) <= 0 Then
                MsgBox("You must enter values greater than zero for each search radius.")
                abOk = False
                Exit Sub
            End If
        End If
        If txtSearchNeighborhoodVerticalRadius.Text <> "" Then
            If Not (IsNumeric(txtSearchNeighborhoodVerticalRadius.Text)) Then
                MsgBox("You must enter values greater than zero for each search radius.")
                abOk = False
                Exit Sub
            End If
        End If

        ' The node count is judged by HalfwayCheckPassesForIntegerParameter. When that check
        ' fails, the box is cleared rather than rejected, so the method still ends with abOk =
        ' True.
        If Not HalfwayCheckPassesForIntegerParameter(txtNumberOfSimulatedNodesToUse.Text) Then txtNumberOfSimulatedNodesToUse.Text = ""


        'Now assume everthing entered is OK
        abOk = True

    End Sub


    ''' <summary>
    ''' Fills the boxes from aclsGeospatialParameters and skips any value equal to
    ''' MissingParameterValue, so a missing value leaves whatever text the box already held. The
    ''' node count is the exception: a missing count clears its box. abPooledData decides whether
    ''' the contaminant grid is shown, and it is only read here.
    ''' </summary>
    Public Sub UpdateFormWithSelectionSpecificParameters(ByVal aclsGeospatialParameters As clsGeospatialParameters, ByRef abPooledData As Boolean)

        mbThisFormIsPermittedToRespondToEvents = False
        Dim lMissingParameterValue As Integer = mclsSADAConstants.MissingParameterValue

        With aclsGeospatialParameters
            'Recall that .lSomethingMissingParameterValue does not exist in SADA 3.26 (no missing value was used then) 
            'so this "If" can never throw an error when reading SADA 3.26 stored values.
            If .SearchRadiusAlongMajorAxis <> lMissingParameterValue Then
                txtSearchNeighborhoodMajorRadius.Text = CStr(.SearchRadiusAlongMajorAxis)
            End If
            If .MinimumData <> lMissingParameterValue Then
                txtSearchNeighborhoodMinData.Text = CStr(.MinimumData)
            End If
            If .MaximumData <> lMissingParameterValue Then
                txtSearchNeighborhoodMaxData.Text = CStr(.MaximumData)
            End If
            If .MajorAxisHorizontalSearchAngle <> lMissingParameterValue Then
                txtSearchNeighborhoodXYAngle.Text = CStr(.MajorAxisHorizontalSearchAngle)
            End If
            If .SearchRadiusAlongMinorAxis <> lMissingParameterValue Then
                txtSearchNeighborhoodMinorRadius.Text = CStr(.SearchRadiusAlongMinorAxis)
            End If
            If .MajorAxisVerticalSearchAngle <> lMissingParameterValue Then
                txtSearchNeighborhoodZAngle.Text = CStr(.MajorAxisVerticalSearchAngle)
            End If
            If .VerticalSearchRadius <> lMissingParameterValue Then
                txtSearchNeighborhoodVerticalRadius.Text = CStr(.VerticalSearchRadius)
            End If
            If .RotationAngleAboutMajorAxis <> lMissingParameterValue Then
                txtSearchNeighborhoodRotation.Text = CStr(.RotationAngleAboutMajorAxis)
            End If
            If .MinimumNumberOfHelperData <> lMissingParameterValue Then
                txtMinHelperData.Text = CStr(.MinimumNumberOfHelperData)
            End If
            If .MaximumNumberOfHelperData <> lMissingParameterValue Then
                txtMaxHelperData.Text = CStr(.MaximumNumberOfHelperData)
            End If

            If abPooledData Then
                SearchDesignFrame.Text = "Registered Contaminants"
                ' The width is set before the fill because FillTheMultipleModelGrid derives the
                ' column widths from the grid width; the grid takes 95% of the frame's width.
                MultipleModelGrid.Width = 0.95 * SearchDesignFrame.Width
                Call FillTheMultipleModelGrid()
                MultipleModelGrid.Visible = True
            Else
                SearchDesignFrame.Text = "Geospatial Model Parameters"
                MultipleModelGrid.Visible = False
            End If

            If .NumberOfSimulatedNodesToUse <> mclsSADAConstants.MissingParameterValue Then
                txtNumberOfSimulatedNodesToUse.Text = CStr(.NumberOfSimulatedNodesToUse)
            Else
                txtNumberOfSimulatedNodesToUse.Text = ""
            End If

        End With

        Me.mbThisFormIsPermittedToRespondToEvents = True 'Now ready to respond to all applicable click and change events

    End Sub
    ''' <summary>
    ''' Loads no parameters. Lowering and then raising the flag leaves it True, so events are
    ''' permitted after this call.
    ''' </summary>
    Public Sub UpdateFormWithSelectionPersistentParameters()
        mbThisFormIsPermittedToRespondToEvents = False
        mbThisFormIsPermittedToRespondToEvents = True 'Now ready to respond to all applicable click and change events
    End Sub

    ''' <summary>
    ''' Every search entry follows abNoCanvasEventIsInProgres. Helper-data entries are also limited
    ''' to the interpolation choices that use helper data: cokriging, ClosestPoint and RegresssionKrige.
    ''' </summary>
    Public Sub SetEnabledValueOfControls(ByRef abNoCanvasEventIsInProgres As Boolean, ByRef aclsSelectionState As clsSelectionState)

        Dim lRowCounter As Integer
        Dim lColCounter As Integer
        Dim bEnable As Boolean
        Dim lCanvasNumber As Integer
        Dim lContamChosen As Integer

        Dim lmcsGeospatialConstants As clsGeospatialConstants = mclsSADAConstants.GeospatialConstants

        ' bEnable is True only for the three interpolation choices listed. It is combined with the
        ' canvas flag for the helper-data boxes and labels only.
        Select Case aclsSelectionState.GUISelectedInterpolationChoice
            Case lmcsGeospatialConstants.Cokriging, lmcsGeospatialConstants.ClosestPoint, lmcsGeospatialConstants.RegresssionKrige
                bEnable = True
            Case Else
                bEnable = False
        End Select

        ' Only the local reference is released; the constants it supplied have already been read
        ' into bEnable.
        lmcsGeospatialConstants = Nothing

        txtSearchNeighborhoodMajorRadius.Enabled = abNoCanvasEventIsInProgres
        txtSearchNeighborhoodMinorRadius.Enabled = abNoCanvasEventIsInProgres
        txtSearchNeighborhoodMaxData.Enabled = abNoCanvasEventIsInProgres
        txtSearchNeighborhoodMinData.Enabled = abNoCanvasEventIsInProgres
        txtSearchNeighborhoodRotation.Enabled = abNoCanvasEventIsInProgres
        txtSearchNeighborhoodVerticalRadius.Enabled = abNoCanvasEventIsInProgres
        txtSearchNeighborhoodXYAngle.Enabled = abNoCanvasEventIsInProgres
        txtSearchNeighborhoodZAngle.Enabled = abNoCanvasEventIsInProgres
        lblSearchNeighborhoodMajorRadius.Enabled = abNoCanvasEventIsInProgres
        lblSearchNeighborhoodMinorRadius.Enabled = abNoCanvasEventIsInProgres
        lblSearchNeighborhoodMaxData.Enabled = abNoCanvasEventIsInProgres
        lblSearchNeighborhoodMinData.Enabled = abNoCanvasEventIsInProgres
        lblSearchNeighborhoodRotation.Enabled = abNoCanvasEventIsInProgres
        lblSearchNeighborhoodVerticalRadius.Enabled = abNoCanvasEventIsInProgres
        lblSearchNeighborhoodXYAngle.Enabled = abNoCanvasEventIsInProgres
        lblSearchNeighborhoodZAngle.Enabled = abNoCanvasEventIsInProgres
        txtMaxHelperData.Enabled = abNoCanvasEventIsInProgres And bEnable
        txtMinHelperData.Enabled = abNoCanvasEventIsInProgres And bEnable
        lblMaximumHelperData.Enabled = abNoCanvasEventIsInProgres And bEnable
        lblMinHelperData.Enabled = abNoCanvasEventIsInProgres And bEnable

        ' Disabling a group box also disables every control inside it, whatever that control's own
        ' Enabled value is.
        SearchDesignFrame.Enabled = abNoCanvasEventIsInProgres
        grpSearchAngles.Enabled = abNoCanvasEventIsInProgres
        grpBoxPooled.Enabled = abNoCanvasEventIsInProgres
        grpRadii.Enabled = abNoCanvasEventIsInProgres

        ' The node-count controls depend only on the interview choice being KrigingAndSGSIMLoop,
        ' not on abNoCanvasEventIsInProgres, so they stay enabled for that choice even during a
        ' canvas event.
        lblNumberOfSimulatedNodesToUse.Enabled = aclsSelectionState.interview = mclsSADAConstants.KrigingAndSGSIMLoop
        txtNumberOfSimulatedNodesToUse.Enabled = aclsSelectionState.interview = mclsSADAConstants.KrigingAndSGSIMLoop
    End Sub
    ''' <summary>
    ''' Returns True only for nonempty text that IsNumeric rejects, so an empty box counts as
    ''' acceptable: "" gives False, "12" gives False and "12a" gives True.
    ''' </summary>
    Private Function ParameterExistsButIsNotNumeric(ByVal asParameter As String) As Boolean

        ParameterExistsButIsNotNumeric = False
        If asParameter <> "" Then
            If IsNumeric(asParameter) = False Then
                ParameterExistsButIsNotNumeric = True
            End If
        End If
    End Function

    Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click
        ' The help topic passed to ShowHelpFile comes from the button's Tag.
        Call ShowHelpFile(Me, cmdStepHelp.Tag)
    End Sub

    Private Sub frmStepSearchNeighborhood_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub frmStepSearchNeighborhood_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

    End Sub
    Private Sub frmStepSearchNeighborhood_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Because every Closing request is cancelled, the form instance and the text in its boxes
        ' survive a close by the user.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Writes every box back into aclsGeospatialParameters and stores MissingParameterValue for
    ''' each empty box. CDbl, CInt and CLng throw on nonnumeric text, so
    ''' HalfwayCheckParameterValues, which blanks such text, needs to run before this method.
    ''' </summary>
    Public Sub HalfwayLoadParameterValues(ByVal aclsGeospatialParameters As clsGeospatialParameters)
        'Load the relevant parameters back into memory

        'First load parameters into memory so that any parameters specific to a region can be re-entered
        'The parameters fouund on the form but not in the table will be preserved in memory

        Dim lMissingParameterValue As Integer = mclsSADAConstants.MissingParameterValue
        If txtSearchNeighborhoodVerticalRadius.Text <> "" Then
            aclsGeospatialParameters.VerticalSearchRadius = CDbl(txtSearchNeighborhoodVerticalRadius.Text)
        Else
            aclsGeospatialParameters.VerticalSearchRadius = lMissingParameterValue
        End If
        If txtMinHelperData.Text <> "" Then
            aclsGeospatialParameters.MinimumNumberOfHelperData = CDbl(txtMinHelperData.Text)
        Else
            aclsGeospatialParameters.MinimumNumberOfHelperData = lMissingParameterValue
        End If
        If txtMaxHelperData.Text <> "" Then
            aclsGeospatialParameters.MaximumNumberOfHelperData = CDbl(txtMaxHelperData.Text)
        Else
            aclsGeospatialParameters.MaximumNumberOfHelperData = lMissingParameterValue
        End If

        If txtSearchNeighborhoodMajorRadius.Text <> "" Then
            aclsGeospatialParameters.SearchRadiusAlongMajorAxis = CDbl(txtSearchNeighborhoodMajorRadius.Text)
        Else
            aclsGeospatialParameters.SearchRadiusAlongMajorAxis = lMissingParameterValue
        End If
        If txtSearchNeighborhoodMinData.Text <> "" Then
            ' Minimum and maximum data go through CInt, which rounds; the check pass rejects
            ' fractional entries, so no rounding is expected here.
            aclsGeospatialParameters.MinimumData = CInt(txtSearchNeighborhoodMinData.Text)
        Else
            aclsGeospatialParameters.MinimumData = lMissingParameterValue
        End If
        If txtSearchNeighborhoodMaxData.Text <> "" Then
            aclsGeospatialParameters.MaximumData = CInt(txtSearchNeighborhoodMaxData.Text)
        Else
            aclsGeospatialParameters.MaximumData = lMissingParameterValue
        End If
        If txtSearchNeighborhoodXYAngle.Text <> "" Then
            aclsGeospatialParameters.MajorAxisHorizontalSearchAngle = CDbl(txtSearchNeighborhoodXYAngle.Text)
        Else
            aclsGeospatialParameters.MajorAxisHorizontalSearchAngle = lMissingParameterValue
        End If
        If txtSearchNeighborhoodMinorRadius.Text <> "" Then
            aclsGeospatialParameters.SearchRadiusAlongMinorAxis = CDbl(txtSearchNeighborhoodMinorRadius.Text)
        Else
            aclsGeospatialParameters.SearchRadiusAlongMinorAxis = lMissingParameterValue
        End If
        If txtSearchNeighborhoodZAngle.Text <> "" Then
            aclsGeospatialParameters.MajorAxisVerticalSearchAngle = CDbl(txtSearchNeighborhoodZAngle.Text)
        Else
            aclsGeospatialParameters.MajorAxisVerticalSearchAngle = lMissingParameterValue
        End If
        If txtSearchNeighborhoodRotation.Text <> "" Then
            aclsGeospatialParameters.RotationAngleAboutMajorAxis = CDbl(txtSearchNeighborhoodRotation.Text)
        Else
            aclsGeospatialParameters.RotationAngleAboutMajorAxis = lMissingParameterValue
        End If
        If txtNumberOfSimulatedNodesToUse.Text <> "" Then
            aclsGeospatialParameters.NumberOfSimulatedNodesToUse = CLng(txtNumberOfSimulatedNodesToUse.Text)
        Else
            aclsGeospatialParameters.NumberOfSimulatedNodesToUse = mclsSADAConstants.MissingParameterValue
        End If
    End Sub

	''' <summary>
	''' Asks for confirmation first, then overwrites the stored parameters for the current
	''' ChemicalID with defaults and refills the form from them. An ID above NumberOfContaminants is
	''' passed as pooled data, which makes the contaminant grid appear.
	''' </summary>
	Private Sub cmdDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefault.Click
		If (MsgBox("SADA will now roughly calculate a default set of search parameters from which to begin your effort from. These values should not be considered the optimal values. Would you like to continue?", _
		MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
			Call CalculateDefaultSearchParameters(gclsSiteBoundaries, gcolGeospatialParameters(CStr(ChemicalID)))
			Call UpdateFormWithSelectionSpecificParameters(gcolGeospatialParameters(CStr(ChemicalID)), ChemicalID > gclsDataQueryTools.NumberOfContaminants)
			Me.Refresh()
		End If
	End Sub

    ''' <summary>
    ''' Sets fixed counts and zero angles, and derives the radii from the site extent. Half of the
    ''' larger of the easting and northing ranges becomes both horizontal radii, so the neighborhood
    ''' starts as a circle, and a tenth of the vertical range becomes the vertical radius.
    ''' NumberOfSimulatedNodesToUse is not touched.
    ''' </summary>
    Public Sub CalculateDefaultSearchParameters(ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsGeospatialParameters As clsGeospatialParameters)

        Dim lSearchRadius As Double


        With aclsGeospatialParameters
            .InverseDistancePower = 2.0#
            .MajorAxisHorizontalSearchAngle = 0.0#
            .MajorAxisVerticalSearchAngle = 0.0#
            .MaximumData = 20
            .MinimumData = 2
            .MaximumNumberOfHelperData = 20
            .MinimumNumberOfHelperData = 0
            .Octant = 0
            .RotationAngleAboutMajorAxis = 0.0#
            lSearchRadius = Math.Max(aclsSiteBoundaries.EastingRange, aclsSiteBoundaries.NorthingRange)
            ' Format "Fixed" rounds to two decimals, which could turn a very small radius into
            ' zero, so a larger range under 0.01 skips the rounding. For example, ranges of
            ' 1234.567 and 800 give 617.2835, which is stored as 617.28.
            If lSearchRadius < 0.01# Then
                .SearchRadiusAlongMajorAxis = lSearchRadius * 0.5
                .SearchRadiusAlongMinorAxis = .SearchRadiusAlongMajorAxis
            Else
                .SearchRadiusAlongMajorAxis = CDbl(Format(lSearchRadius * 0.5, "Fixed"))
                .SearchRadiusAlongMinorAxis = .SearchRadiusAlongMajorAxis
            End If
            ' The same two-decimal rounding applies to a tenth of the vertical range. A range of
            ' 37 gives 3.7, a range under 0.1 is kept unrounded, and a site with no vertical
            ' extent gives 0.
            If aclsSiteBoundaries.VerticalRange / 10 < 0.01# Then
                .VerticalSearchRadius = aclsSiteBoundaries.VerticalRange / 10
            Else
                .VerticalSearchRadius = CDbl(Format(aclsSiteBoundaries.VerticalRange / 10, "Fixed"))
            End If
        End With

    End Sub

End Class
