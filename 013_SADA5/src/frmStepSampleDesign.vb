' Hosts the sample-design step form: it validates the design parameters, copies values between its
' controls and the parameter objects, and runs judgmental (user-clicked) sample editing. CheckForm
' picks the checks to run from the proposed design code, and each check reports through a ByRef
' abOk flag, stopping at the first failure. The Halfway* methods allow blank fields and store a
' placeholder such as -999 or MissingParameterValue for them. The Fill* methods turn those
' placeholders back into empty boxes, so a save followed by a reload shows the user the same form.
' The resize and move handlers keep all step windows at this form's bounds, and a shared default
' instance is created again whenever it is missing or disposed.
Partial Public Class frmStepSampleDesign
    Inherits System.Windows.Forms.Form

#Region "Controls"
#End Region

#Region "Default instance"
    Public Shared Property DefInstance() As frmStepSampleDesign
        Get
            ' A disposed form cannot be shown again, so a disposed instance is replaced just like
            ' a missing one.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag is raised only while the constructor runs, so code that reads it can
                ' tell this internal creation apart from other construction.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmStepSampleDesign()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmStepSampleDesign)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

#Region "Classes"
#End Region

#Region "Form-resizing code"
    'Handles the resizing of the form
    Private Sub ThisFormJustGotResized(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The global may still be Nothing when these events fire, and the guard skips the sync
        ' until it exists.
        If gclsStepForms IsNot Nothing Then
            With gclsStepForms
                ' Every step window gets these same bounds, so moving or resizing one step form
                ' moves or resizes all of them together.
                .SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
            End With
        End If
    End Sub

    'Handles the movement of the form
    Private Sub ThisFormJustGotMovede(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        If gclsStepForms IsNot Nothing Then
            With gclsStepForms
                .SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
            End With
        End If
    End Sub
#End Region
    Public Sub CheckUnalignedConstraintParameter(ByRef abOk As Boolean)

        'Check that this parameter is entered, is numeric, is between 1 and 99 inclusive

        Dim sMessage As String

        sMessage = "You must specify the sub-cell constraint for unaligned designs. This is the percentage of the grid cell that the randomization is limited too. Valid percentages range from 1 to 99."
        ' The result starts as failure, so each early exit reports failure and only a value that
        ' passes every test reaches the success branch.
        abOk = False

        If txtSubCellPercentage.Text = "" Then
            MsgBox(sMessage)
            Exit Sub
        End If

        ' Numeric text is confirmed before CDbl runs, because CDbl throws on text such as "abc".
        If IsNumeric(txtSubCellPercentage.Text) = False Then
            MsgBox(sMessage)
            Exit Sub
        End If

        ' The bounds are inclusive and fractions are allowed. For example, "1" and "99" pass,
        ' "50.5" passes, and "0.5" or "99.5" show the message.
        If (CDbl(txtSubCellPercentage.Text) < 1) Or (CDbl(txtSubCellPercentage.Text) > 99) Then
            MsgBox(sMessage)
            Exit Sub
        Else
            abOk = True
        End If

    End Sub
    Public Sub CheckForm(ByRef llProposedSampleDesign As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsStandardUserGridModel As clsStandardUserGridModel, ByRef abOk As Boolean, ByRef abUserChangedSiteboundaries As Boolean, ByRef abWarnUserAboutGridDensity As Boolean)
        Dim aclsSADAConstants As New clsSADAConstants
        Dim aclsSampleDesignConstants As clsSampleDesigns
        abOk = True

        aclsSampleDesignConstants = aclsSADAConstants.SamplingDesigns


        ' Design codes not listed below leave abOk at True, so they need no validation. Each case
        ' returns as soon as a check fails, so the user sees only the first problem.
        Select Case llProposedSampleDesign

            Case 1
                ' Only the "(none)" entry counts as having no stored designs.
                If cmbStoredDesigns.Items.Item(cmbStoredDesigns.SelectedIndex) = "(none)" Then
                    MsgBox("You don't have any previously stored sample designs.")
                    abOk = False
                    Exit Sub
                End If


            Case 29, 30
                ' The caller's abWarnUserAboutGridDensity value is passed through here. Case 13
                ' passes a literal True in that position instead.
                Call CheckGridSpecs(optGridSpecBySize.Checked, txtSizeEasting, txtSizeNorthing, txtNumberEasting, txtNumberNorthing, aclsSiteBoundaries, abOk, abUserChangedSiteboundaries, abWarnUserAboutGridDensity, False)
                If abOk = False Then Exit Sub


                'These are the grid type designs....
            Case 11, 12, 18, 25

                ' The 2-D ellipgrid parameters are processed before the hot-spot and Bayesian
                ' checks run, so those checks see the processed values.
                Call ProcessTwoDEllipgridParameters()
                Call CheckFormHotSpot(llProposedSampleDesign, abOk)

                If abOk = False Then Exit Sub

                Call CheckBayesianEllipGridUserModel(llProposedSampleDesign, aclsStandardUserGridModel, aclsSADAConstants, abOk)
                If abOk = False Then Exit Sub


            Case 13
                Call CheckGridSpecs(optGridSpecBySize.Checked, txtSizeEasting, txtSizeNorthing, txtNumberEasting, txtNumberNorthing, aclsSiteBoundaries, abOk, abUserChangedSiteboundaries, True, False)
                If abOk = False Then Exit Sub

                Call CheckThreeDEllipGridParameters(abOk)
                If abOk = False Then Exit Sub

            Case 9
                Call CheckRadialNestedParameters(abOk)
                If abOk = False Then Exit Sub

            Case 7
                Call CheckUserPicksNumberOfSamplesCriteria(abOk)
                If abOk = False Then Exit Sub

            Case 8, 19
                Call CheckUserPicksNumberOfSamplesCriteria(abOk)
                If abOk = False Then Exit Sub

                Call CheckUnalignedConstraintParameter(abOk)
                If abOk = False Then Exit Sub

            ' These designs let the user set a sample count, a minimum separation and a
            ' tie-breaker, and they are checked in that order.
            Case 3, 5, 14, 15, 21, 22, 23, 27, 28
                Call CheckUserPicksNumberOfSamplesCriteria(abOk)
                If abOk = False Then Exit Sub

                Call CheckSampleSeparationCriteria(abOk)
                If abOk = False Then Exit Sub

                Call CheckTieBreakerOptions(abOk)
                If abOk = False Then Exit Sub

        End Select

        aclsSampleDesignConstants = Nothing
    End Sub
    Public Sub CheckSampleSeparationCriteria(ByRef abOk As Boolean)

        abOk = True

        ' Nothing is checked when the checkbox is clear, so the distance box may then hold
        ' anything.
        If chkNewSampleSeparation.Checked = True Then
            ' OrElse stops after the first true test, so CDbl below only ever sees numeric text.
            If txtNewSampleSeparationDistance.Text = "" OrElse IsNumeric(txtNewSampleSeparationDistance.Text) = False Then
                MsgBox("When choosing to separate your new samples by a minimum distance, you must provide a valid minimum separation distance value .")
                abOk = False
                Exit Sub
            End If

            ' The distance must be strictly positive. For example, "0" and "-5" are rejected and
            ' "0.1" is accepted.
            If CDbl(txtNewSampleSeparationDistance.Text) <= 0 Then
                MsgBox("When choosing to separate your new samples by a minimum distance, you must provide a valid minimum separation distance value .")
                abOk = False
            Else
            End If

        Else
        End If

    End Sub
    Public Sub CheckUserPicksNumberOfSamplesCriteria(ByRef abOk As Boolean)

        Dim lTemp As Double
        abOk = True

        ' Checks run only when the user chose to set the count. Other count options pass with abOk
        ' True.
        If optNumberOfSamples_UserPicks.Checked Then
            If txtNumberOfNewSamples.Text = "" Then

                MsgBox("You must enter the number of new samples .")
                abOk = False
                Exit Sub
            End If

            If IsNumeric(txtNumberOfNewSamples.Text) = False Then

                MsgBox("You must enter the number of new samples.")
                abOk = False
                Exit Sub
            End If

            ' The text goes through CDbl so the integer test sees any fraction. CInt alone would
            ' round "2.5" to 2 and hide it.
            lTemp = CDbl(txtNumberOfNewSamples.Text)
            If IsInteger(lTemp) = False Then
                MsgBox("You must enter an integer value for the number of new samples.")
                abOk = False
                Exit Sub
            End If


            ' This runs only after the integer test, so CInt does not round here. "0" and "-3" are
            ' rejected.
            If CInt(txtNumberOfNewSamples.Text) <= 0 Then
                MsgBox("You must enter a positive value for the number of new samples.")
                abOk = False
            Else
            End If

        Else
        End If

    End Sub
    Public Sub ProcessUnalignmentPercentage()

        ' This runs without a message box: text that fails the helper is wiped, leaving the box
        ' empty for the strict check later.
        If (HalfwayCheckPassesForDoubleParameter(txtSubCellPercentage.Text) = False) Then
            txtSubCellPercentage.Text = ""
        End If


    End Sub
    Public Sub HalfwayCheckRandomSeed(ByRef abOk As Boolean)

        abOk = True
        ' An empty seed is valid at this stage and is stored as -999.0 by HalfwayLoadRandomSeed.
        If (txtRandomSeedForAllDesigns.Text = "") Then Exit Sub

        If IsNumeric(txtRandomSeedForAllDesigns.Text) = False Then
            ' Each failing test shows the same message, so the user is not told which rule failed.
            MsgBox("The random seed for random sample designs must be a positive integer greater than zero.(Step: Set Design Parameters).")
            abOk = False
        Else
            If IsInteger(CDbl(txtRandomSeedForAllDesigns.Text)) = False Then
                MsgBox("The random seed for random sample designs must be a positive integer greater than zero.(Step: Set Design Parameters).")
                abOk = False
            Else
                ' CDbl is used so that values outside the Integer range are rejected here instead
                ' of overflowing, since the seed is later stored with CInt.
                If CDbl(txtRandomSeedForAllDesigns.Text) <= 0 OrElse CDbl(txtRandomSeedForAllDesigns.Text) > Integer.MaxValue Then
                    MsgBox("The random seed for random sample designs must be a positive integer greater than zero.(Step: Set Design Parameters).")
                    abOk = False

                End If
            End If
        End If
    End Sub

    Public Sub HalfwayCheckTieBreakerOptions(ByRef abOk As Boolean)
        abOk = True
        ' This lighter check accepts any numeric text, such as "2.5" or "-1". The integer and
        ' positive rules are enforced only by CheckTieBreakerOptions.
        If txtRandomSeedForTieBreaker.Text = "" Then Exit Sub
        If IsNumeric(txtRandomSeedForTieBreaker.Text) = False Then
            MsgBox("Random seed for tie breaker must be numeric.")
            abOk = False
        End If
    End Sub

    Public Sub CheckTieBreakerOptions(ByRef abOk As Boolean)
        Dim aclsSADAConstants As New clsSADAConstants

        abOk = True
        'Check the "tie breaker" options.

        If optTieBreaker_Random.Checked Then
            ' With the random option chosen, an empty seed is allowed and
            ' HalfwayLoadTieBreakerOptions then records BreakTieWithRandom. Other tie-breaker
            ' options skip the seed checks entirely.
            If txtRandomSeedForTieBreaker.Text = "" Then
                Exit Sub
            Else
                If IsNumeric(txtRandomSeedForTieBreaker.Text) = False Then
                    MsgBox("Random seed for tie breaker must be an integer greater than zero.")
                    abOk = False
                Else
                    If IsInteger(txtRandomSeedForTieBreaker.Text) = False Then
                        MsgBox("Random seed for tie breaker must be an integer greater than zero.")
                        abOk = False
                    Else
                        ' CInt is reached only after the numeric and integer tests, and zero or
                        ' negative seeds are rejected.
                        If CInt(txtRandomSeedForTieBreaker.Text) <= 0 Then
                            MsgBox("Random seed for tie breaker must be an integer greater than zero.")
                            abOk = False
                        Else
                            'that's ok
                        End If
                    End If
                End If
            End If
        End If
        aclsSADAConstants = Nothing
    End Sub
    Public Sub HalfwayLoadRadialNestedParameters(ByRef aclsRadialNestedParameters As clsRadialSampleDesign)

        Dim aclsSADAConstants As New clsSADAConstants
        Dim aclsSampleDesignConstants As clsSampleDesigns
        aclsSampleDesignConstants = aclsSADAConstants.SamplingDesigns


        ' The radio buttons are mapped to RadialType codes 1 to 4. If none in the group is
        ' checked, RadialType keeps its earlier value.
        If rbtnCorners.Checked Then
            aclsRadialNestedParameters.RadialType = 1
        End If

        If rbtnNeighbors.Checked Then
            aclsRadialNestedParameters.RadialType = 2
        End If

        If rbtnBoth.Checked Then
            aclsRadialNestedParameters.RadialType = 3
        End If

        If rbtnUserDefined.Checked Then
            aclsRadialNestedParameters.RadialType = 4
        End If


        ' UserType is 1 for angle and 2 for sample number, and it is left unchanged when neither
        ' button is checked.
        If rbtnAngle.Checked Then
            aclsRadialNestedParameters.UserType = 1
        End If


        If rbtnSampleNum.Checked Then
            aclsRadialNestedParameters.UserType = 2
        End If

        ' An empty box leaves the existing property value untouched. It does not write -999, which
        ' FillInRadialNestedParameters treats as blank.
        If txtbxUserAngle.Text <> "" Then
            aclsRadialNestedParameters.UserDefinedRadialAngle = CDbl(txtbxUserAngle.Text)
        End If

        If txtbxUserNumber.Text <> "" Then
            ' CInt rounds fractional text, so "4.6" is stored as 5.
            aclsRadialNestedParameters.NumberOfSamples = CInt(txtbxUserNumber.Text)
        End If

        If txtbxDistFixed.Text <> "" Then
            aclsRadialNestedParameters.Distance = CDbl(txtbxDistFixed.Text)
        End If

        aclsSampleDesignConstants = Nothing
        aclsSADAConstants = Nothing

    End Sub

    Public Sub FillInRadialNestedParameters(ByRef aclsRadialNestedParameters As clsRadialSampleDesign)

        Dim aclsSADAConstants As New clsSADAConstants
        Dim aclsSampleDesignConstants As clsSampleDesigns
        aclsSampleDesignConstants = aclsSADAConstants.SamplingDesigns

        ' Each button is assigned a comparison result, so a RadialType outside 1 to 4 leaves all
        ' four unchecked.
        rbtnCorners.Checked = (aclsRadialNestedParameters.RadialType = 1)


        rbtnNeighbors.Checked = (aclsRadialNestedParameters.RadialType = 2)


        rbtnBoth.Checked = (aclsRadialNestedParameters.RadialType = 3)


        rbtnUserDefined.Checked = (aclsRadialNestedParameters.RadialType = 4)


        rbtnAngle.Checked = (aclsRadialNestedParameters.UserType = 1)


        rbtnSampleNum.Checked = (aclsRadialNestedParameters.UserType = 2)


        ' -999 is turned back into an empty box. Any other value is converted to text implicitly.
        If aclsRadialNestedParameters.UserDefinedRadialAngle <> -999 Then
            txtbxUserAngle.Text = aclsRadialNestedParameters.UserDefinedRadialAngle
        Else
            txtbxUserAngle.Text = ""
        End If

        If aclsRadialNestedParameters.NumberOfSamples <> -999 Then
            txtbxUserNumber.Text = aclsRadialNestedParameters.NumberOfSamples
        Else
            txtbxUserNumber.Text = ""
        End If

        If aclsRadialNestedParameters.Distance <> -999 Then
            txtbxDistFixed.Text = aclsRadialNestedParameters.Distance
        Else
            txtbxDistFixed.Text = ""
        End If
        aclsSampleDesignConstants = Nothing
        aclsSADAConstants = Nothing

    End Sub
    Public Sub HalfwayLoadRandomSeed(ByRef aclsSampleDesignParameters As clsSampleDesignParameters)
        If txtRandomSeedForAllDesigns.Text = "" Then
            ' A blank seed is stored as -999.0, the same value the Fill methods treat as empty.
            ' Otherwise CInt converts text that HalfwayCheckRandomSeed has already accepted.
            aclsSampleDesignParameters.RandomSeed = -999.0
        Else
            aclsSampleDesignParameters.RandomSeed = CInt(txtRandomSeedForAllDesigns.Text)
        End If

    End Sub

    Public Sub HalfwayLoadSubCellConstraint(ByRef aclsSampleDesignParameters As clsSampleDesignParameters)
        If txtSubCellPercentage.Text = "" Then
            ' A blank box becomes the shared missing-parameter value rather than zero, so it
            ' cannot pass for a real percentage.
            aclsSampleDesignParameters.UnAlignmentConstraintPercentage = mclsSADAConstants.MissingParameterValue
        Else
            aclsSampleDesignParameters.UnAlignmentConstraintPercentage = CDbl(txtSubCellPercentage.Text)
        End If
    End Sub

    Public Sub HalfwayLoadSimpleGridStyle(ByRef aclsSampleDesignParameters As clsSampleDesignParameters)
        ' Combo positions are zero-based and the style is one-based, so the first item is stored
        ' as 1. With no selection, SelectedIndex is -1 and the style becomes 0.
        aclsSampleDesignParameters.SimpleGridStyle = cmbSimpleGridStyle.SelectedIndex + 1
    End Sub

    Public Sub HalfwayLoadTieBreakerOptions(ByRef aclsNewSampleDesign As clsSampleDesignParameters)
        If optTieBreaker_Random.Checked Then
            ' Random tie-breaking has two codes, depending on whether a seed was typed.
            If txtRandomSeedForTieBreaker.Text = "" Then
                aclsNewSampleDesign.TieBreaker = clsSampleDesigns.BreakTieWithRandom
            Else
                aclsNewSampleDesign.TieBreaker = clsSampleDesigns.BreakTieWithRandomSeed
            End If

        End If

        ' These checks run one after another, so if more than one option were checked, the last
        ' one checked here would win.
        If optTieBreaker_ClosestToCenter.Checked Then
            aclsNewSampleDesign.TieBreaker = clsSampleDesigns.BreakTieWithClosestToCenter
        End If

        If optTieBreaker_MaximizeSpatialCoverage.Checked Then
            aclsNewSampleDesign.TieBreaker = clsSampleDesigns.BreakTieWithAdaptiveFill
        End If


        ' The seed is stored whichever option is chosen, and -999 marks an empty box.
        If txtRandomSeedForTieBreaker.Text <> "" Then
            aclsNewSampleDesign.TieBreakerSeed = CInt(txtRandomSeedForTieBreaker.Text)
        Else
            aclsNewSampleDesign.TieBreakerSeed = -999
        End If

    End Sub
    Public Sub FillTieBreakerOptions(ByRef aclsNewSampleDesign As clsSampleDesignParameters)

        Dim aclsSampleDesignConstants As clsSampleDesigns

        aclsSampleDesignConstants = aclsNewSampleDesign.SADASampleDesignConstants


        ' A TieBreaker value that matches none of these cases leaves all option buttons as they
        ' were.
        Select Case aclsNewSampleDesign.TieBreaker

            ' Both random codes select the random option. The seed text is restored separately
            ' from TieBreakerSeed.
            Case clsSampleDesigns.BreakTieWithRandom, clsSampleDesigns.BreakTieWithRandomSeed
                optTieBreaker_Random.Checked = True

            Case clsSampleDesigns.BreakTieWithClosestToCenter
                optTieBreaker_ClosestToCenter.Checked = True

            Case clsSampleDesigns.BreakTieWithAdaptiveFill
                optTieBreaker_MaximizeSpatialCoverage.Checked = True

        End Select

        ' -999 is shown as an empty box, the reverse of HalfwayLoadTieBreakerOptions.
        If (aclsNewSampleDesign.TieBreakerSeed = -999) Then
            txtRandomSeedForTieBreaker.Text = ""
        Else
            txtRandomSeedForTieBreaker.Text = CStr(aclsNewSampleDesign.TieBreakerSeed)
        End If

        aclsSampleDesignConstants = Nothing


    End Sub

    Public Sub HandleNewAndExistingJudgmentalEditing()
        Dim aclsSADAConstants As New clsSADAConstants
        Dim aclsErrorReport As New clsErrorReport
        Dim lUpperBound As Integer
        Dim frmDesignName As frmNewSampleDesignName
        Dim bNewDesign As Boolean

        ' The canvas flag decides the branch. When it is set, editing starts (creating a design if
        ' "(New)" is chosen). When it is clear, the edited points are saved and drawn.
        If gclsCanvasEvents.AddingJudgmentalPoints Then
            gclsNewSampleDesignParameters.CurrentUserDefinedSampleDesignName = cmbJudgementalDesign.Text
            'do they choose to add one ...
            If gclsNewSampleDesignParameters.CurrentUserDefinedSampleDesignName = "(New)" Then
                bNewDesign = True
                ' The name dialog gets the SADA file handle and returns the chosen name in
                ' DesignName. An empty name is treated as a cancel.
                frmDesignName = New frmNewSampleDesignName
                frmDesignName.SADAFile = gclsDataQueryTools.SADAFile
                frmDesignName.ShowTheForm()

                If frmDesignName.DesignName <> "" Then
                    ' The design is written to the SADA file first, and the in-memory list is only
                    ' updated after that succeeds.
                    Call AddNewUserDefinedSampleDesign(gclsDataQueryTools.SADAFile, frmDesignName.DesignName, aclsErrorReport)
                    If aclsErrorReport.ErrorID <> 0 Then
                        MsgBox("An error has occured " & aclsErrorReport.ErrorDescription & ") in storing the new sample design.  Try another name for the design.")
                        Exit Sub
                    End If

                    'It worked no problem
                    lUpperBound = UBound(gclsNewSampleDesignParameters.JudgmentalDesignNames)
                    ' The name array grows by one slot with ReDim Preserve, keeping the existing
                    ' names. For example, an upper bound of 2 becomes 3 and the new name goes in
                    ' index 3.
                    ReDim Preserve gclsNewSampleDesignParameters.JudgmentalDesignNames(lUpperBound + 1)
                    gclsNewSampleDesignParameters.JudgmentalDesignNames(lUpperBound + 1) = frmDesignName.DesignName
                    gclsNewSampleDesignParameters.CurrentUserDefinedSampleDesignName = frmDesignName.DesignName
                    Call FillInTheJudgementalComboBox(gclsNewSampleDesignParameters.JudgmentalDesignNames, gclsNewSampleDesignParameters.CurrentUserDefinedSampleDesignName)

                    ' The point arrays and count from the previous design are cleared, so the new
                    ' design starts with no samples.
                    Erase gclsNewSampleDesignParameters.NewSampleEasting
                    Erase gclsNewSampleDesignParameters.NewSampleNorthing
                    Erase gclsNewSampleDesignParameters.NewSampleDepth
                    Erase gclsNewSampleDesignParameters.CoreID

                    gclsNewSampleDesignParameters.NumberOfSuccessfulNewSamples = 0
                Else
                    'Remember the judgmental editing was already being done.
                    gclsCanvasEvents.AddingJudgmentalPoints = False
                    ' The flag is cleared when the user cancels, so the editing session never
                    ' starts.
                    Exit Sub
                End If
            End If


            ' After a successful creation the name is no longer "(New)", so a new design also
            ' reaches this block. A failed creation has already exited.
            If gclsNewSampleDesignParameters.CurrentUserDefinedSampleDesignName <> "(New)" Then
                MsgBox("Add your own sample locations by clicking on the picture. When you're done press the Done button. If you want to add more points later, just press Show The Results again.")
                glPictureContent = clsPictureTypes.NewSampleMap
                gclsCanvasEvents.AddingJudgmentalPoints = True
                cmdEditJudgmentalDesign.Text = "Done"
                gfrmGraphicsViewer.Refresh()

                If bNewDesign Then

                    ' A new design gets an empty sample collection, and the viewer adds clicked
                    ' points to it.
                    gclsNewSampleDesignParameters.UserDefinedSamples = New colUserSamples

                    ' On Error Resume Next stays in effect for the rest of this method, so an
                    ' error here or in a later call continues with the next statement.
                    On Error Resume Next
                    Err.Clear()
                    gfrmGraphicsViewer.AddJudgementalVertices(gclsNewSampleDesignParameters.NumberOfSuccessfulNewSamples, gclsNewSampleDesignParameters.NewSampleEasting, gclsNewSampleDesignParameters.NewSampleNorthing, gclsNewSampleDesignParameters.NewSampleDepth, gclsNewSampleDesignParameters.CoreID, gclsNewSampleDesignParameters.UserDefinedSamples, gbThreeDimensionalFramework)
                Else
                    gfrmStepsWindow.ShowResultsNow(aclsErrorReport)
                    ' The flag is set again after ShowResultsNow, so point adding is still on once
                    ' the results are shown.
                    gclsCanvasEvents.AddingJudgmentalPoints = True
                End If

                gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
            End If
        Else
            cmdEditJudgmentalDesign.Text = "Edit"
            ' A save error is reported, but the method does not stop, so the in-memory arrays and
            ' the map are still updated from the collection.
            Call UpdateUserDefinedSampleDesign(gclsDataQueryTools.SADAFile, gclsNewSampleDesignParameters.CurrentUserDefinedSampleDesignName, gclsNewSampleDesignParameters.UserDefinedSamples, aclsErrorReport)
            If aclsErrorReport.ErrorID <> 0 Then
                MsgBox("An error has occured (" & aclsErrorReport.ErrorDescription & ") in storing the sample locations of the design.")
            End If
            ' The collection is copied back into the parallel arrays and the count, which other
            ' code reads instead of the collection.
            gclsNewSampleDesignParameters.UserDefinedSamples.ReturnAllNewSamplesAsArrays(gclsNewSampleDesignParameters.NewSampleEasting, gclsNewSampleDesignParameters.NewSampleNorthing, gclsNewSampleDesignParameters.NewSampleDepth, gclsNewSampleDesignParameters.CoreID)
            gclsNewSampleDesignParameters.NumberOfSuccessfulNewSamples = gclsNewSampleDesignParameters.UserDefinedSamples.Count
            gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()


            ' The map and legend are redrawn last, after the arrays hold the final point set.
            Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

        End If

        aclsSADAConstants = Nothing
    End Sub

End Class
