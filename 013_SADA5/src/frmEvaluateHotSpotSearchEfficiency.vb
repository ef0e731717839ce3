' Collects the three radii of an ellipsoid, a simulation count and an upper limit on rotation
' about the z axis, then runs a hit simulation against the included sample points and reports the
' results. ShowTheForm stores the caller's parameter object and opens the form modally, and
' FillInTheForm copies stored values into the text boxes. Command1_Click drives the path
' LoadTheForm, then CheckTheForm, then ProcessTheForm, writes the validated values back into the
' stored object, and only then gathers the points and site bounds for Simulate3DEllipses. The
' stored parameter object is the shared state, so ShowTheForm must run before the button is used.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmEvaluateHotSpotSearchEfficiency
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by ShowTheForm; Command1_Click writes the validated entries into this object, so the
    ''' caller's object holds them after the dialog closes.
    ''' </summary>
    Private mclsThreeDEllipGridParameters As clsThreeDEllipGridParameters

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub ShowTheForm(ByRef aclsThreeDEllipGridParameters As clsThreeDEllipGridParameters)

        ' This is stored before ShowDialog because the button handler needs the object while the
        ' modal form is open.
        mclsThreeDEllipGridParameters = aclsThreeDEllipGridParameters

        ' ShowDialog blocks until the form is hidden, which mnuCancel_Click does.
        Me.ShowDialog()

    End Sub

    Public Sub FillInTheForm(ByRef aclsThreeDEllipGridParameters As clsThreeDEllipGridParameters, _
                                ByRef aclsSADAConstants As clsSADAConstants _
                                )

        ' Any stored value equal to this sentinel shows as a blank box rather than the sentinel
        ' number, so the user sees the field as unset; the integer simulation count is widened to
        ' Double for the same comparison.
        Dim dMissingParameterValue As Double = aclsSADAConstants.MissingParameterValue

        If aclsThreeDEllipGridParameters.EllipseXSize = dMissingParameterValue Then

            txtEllipseX.Text = ""

        Else

            txtEllipseX.Text = CStr(aclsThreeDEllipGridParameters.EllipseXSize)

        End If

        If aclsThreeDEllipGridParameters.EllipseYSize = dMissingParameterValue Then

            txtEllipseY.Text = ""

        Else

            txtEllipseY.Text = CStr(aclsThreeDEllipGridParameters.EllipseYSize)

        End If

        If aclsThreeDEllipGridParameters.EllipseZSize = dMissingParameterValue Then

            txtEllipseZ.Text = ""

        Else

            txtEllipseZ.Text = CStr(aclsThreeDEllipGridParameters.EllipseZSize)

        End If

        If aclsThreeDEllipGridParameters.NumberOfSimulations = dMissingParameterValue Then

            txtSimulation.Text = ""

        Else

            txtSimulation.Text = CStr(aclsThreeDEllipGridParameters.NumberOfSimulations)

        End If

        If aclsThreeDEllipGridParameters.UpperLimitOnZRotationInAngle = dMissingParameterValue Then

            txtZMaxAngle.Text = ""

        Else

            txtZMaxAngle.Text = CStr(aclsThreeDEllipGridParameters.UpperLimitOnZRotationInAngle)

        End If

        ' Clears results left over from an earlier run so they aren't shown against new inputs.
        lblResults.Text = ""

    End Sub

    ''' <summary>
    ''' A box whose text fails the helper check is blanked, so CheckTheForm only has to test for
    ''' empty text before converting with CDbl or CInt.
    ''' </summary>
    Public Sub ProcessTheForm()

        'Delete all data that are missing
        'Objective: Any bad number is deleted.

        If Not HalfwayCheckPassesForDoubleParameter(txtEllipseX.Text) Then

            txtEllipseX.Text = ""

        End If

        If Not HalfwayCheckPassesForDoubleParameter(txtEllipseY.Text) Then

            txtEllipseY.Text = ""

        End If

        If Not HalfwayCheckPassesForDoubleParameter(txtEllipseZ.Text) Then

            txtEllipseZ.Text = ""

        End If

        ' The simulation count goes through the integer check, while the radii and the angle go
        ' through the double check.
        If Not HalfwayCheckPassesForIntegerParameter(txtSimulation.Text) Then

            txtSimulation.Text = ""

        End If

        If Not HalfwayCheckPassesForDoubleParameter(txtZMaxAngle.Text) Then

            txtZMaxAngle.Text = ""

        End If

    End Sub

    ''' <summary>
    ''' Tests run in two passes, first all empty fields and then all ranges, and stop at the first
    ''' failure with a single message and abOk set to False. For example, an x radius of "0" passes
    ''' the empty test but fails the check for a value of zero or less.
    ''' </summary>
    Public Sub CheckTheForm(ByRef abOk As Boolean)

        Call ProcessTheForm()

        abOk = True

        If txtEllipseX.Text = "" Then

            MsgBox("You must provide positive value for the x radius.")

            abOk = False

            Exit Sub

        End If

        If txtEllipseY.Text = "" Then

            MsgBox("You must provide positive value for the y radius.")

            abOk = False

            Exit Sub

        End If

        If txtEllipseZ.Text = "" Then

            MsgBox("You must provide positive value for the z radius.")

            abOk = False

            Exit Sub

        End If

        If txtSimulation.Text = "" Then

            MsgBox("You must provide positive integer value for the number of simulations.")

            abOk = False

            Exit Sub

        End If


        If txtZMaxAngle.Text = "" Then

            MsgBox("You must provide a maximum rotation value for the z axis. This value must be between zero and 180")

            abOk = False

            Exit Sub

        End If

        If CDbl(txtEllipseX.Text) <= 0.0# Then

            MsgBox("You must provide positive value for the x radius.")

            abOk = False

            Exit Sub

        End If

        If CDbl(txtEllipseY.Text) <= 0.0# Then

            MsgBox("You must provide positive value for the y radius.")

            abOk = False

            Exit Sub

        End If

        If CDbl(txtEllipseZ.Text) <= 0.0# Then

            MsgBox("You must provide positive value for the z radius.")

            abOk = False

            Exit Sub

        End If

        If CInt(txtSimulation.Text) <= 0 Then

            MsgBox("You must provide positive value for the number of simulations.")

            abOk = False

            Exit Sub

        End If

        ' The range is inclusive, so 0 and 180 are accepted and 180.5 or -1 is rejected.
        If CDbl(txtZMaxAngle.Text) < 0.0# Or CDbl(txtZMaxAngle.Text) > 180 Then

            MsgBox("You must provide a maximum rotation value for the z axis. This value must be between zero and 180")

            abOk = False

            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' The parameter object is written only after every check passes, so a failed check leaves it
    ''' unchanged.
    ''' </summary>
    Public Sub LoadTheForm(ByRef aclsThreeDEllipGridParameters As clsThreeDEllipGridParameters, ByRef abOk As Boolean)

        Call CheckTheForm(abOk)

        If abOk = False Then Exit Sub

        With aclsThreeDEllipGridParameters

            .EllipseXSize = CDbl(txtEllipseX.Text)
            .EllipseYSize = CDbl(txtEllipseY.Text)
            .EllipseZSize = CDbl(txtEllipseZ.Text)
            .NumberOfSimulations = CInt(txtSimulation.Text)
            .UpperLimitOnZRotationInAngle = CDbl(txtZMaxAngle.Text)

        End With

    End Sub




    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click

        Dim bOK As Boolean

        Dim lReducedDataDomain As Integer

        Dim adReducedSampledValues() As Double
        Dim adReducedEasting() As Double
        Dim adReducedNorthing() As Double
        Dim adReducedDepth() As Double

        Dim dProbability As Double
        Dim dAverageNoHits As Double

        ' This default is always overwritten from the text box before it is used.
        Dim lNumberOfSimulations As Integer = 1000

        Dim objErrorReport As clsErrorReport

        Dim dZMaxAngle As Double
        Dim dEllipseX As Double
        Dim dEllipseY As Double
        Dim dEllipseZ As Double
        Dim dXmin As Double
        Dim dYmin As Double
        Dim dZmin As Double
        Dim dXmax As Double
        Dim dYmax As Double
        Dim dZmax As Double
        Dim colLayers As SADA5.colLayer


        objErrorReport = New clsErrorReport

        lblResults.Text = ""


        ' Validation failure ends the click here, so no simulation runs on bad input.
        LoadTheForm(mclsThreeDEllipGridParameters, bOK)

        If bOK = False Then Exit Sub

        ' Copies only the primary information set's sample points marked in Include into the
        ' reduced arrays, and lReducedDataDomain receives their count.
        Call ProduceArrayOfIncludedPointsFromCompleteSetOfPoints( _
                                        gcolInformationSets.PrimaryInformationSet().StandardSampledData.SampledValue, _
                                        gcolInformationSets.PrimaryInformationSet().StandardSampledData.Easting, _
                                        gcolInformationSets.PrimaryInformationSet().StandardSampledData.Northing, _
                                        gcolInformationSets.PrimaryInformationSet().StandardSampledData.Depth, _
                                        gcolInformationSets.PrimaryInformationSet().StandardSampledData.Include, _
                                        adReducedSampledValues, _
                                        adReducedEasting, _
                                        adReducedNorthing, _
                                        adReducedDepth, _
                                        True, _
                                        lReducedDataDomain, _
                                        objErrorReport)


        ' The text passes through CDbl before CInt, so the value is converted as a Double first.
        lNumberOfSimulations = CInt(CDbl(txtSimulation.Text))

        dEllipseX = CDbl(txtEllipseX.Text)
        dEllipseY = CDbl(txtEllipseY.Text)
        dEllipseZ = CDbl(txtEllipseZ.Text)

        ' Easting and northing bounds come from the site boundaries, while depth bounds come from
        ' the current layer design, whose layers are also passed to the simulation.
        dXmin = gclsSiteBoundaries.EastingMinimum
        dYmin = gclsSiteBoundaries.NorthingMinimum
        dZmin = gcolLayerDesigns.CurrentLayerDesign.Layers.VerticalMinimum
        dXmax = gclsSiteBoundaries.EastingMaximum
        dYmax = gclsSiteBoundaries.NorthingMaximum
        dZmax = gcolLayerDesigns.CurrentLayerDesign.Layers.VerticalMaximum

        colLayers = gcolLayerDesigns.CurrentLayerDesign.Layers

        dZMaxAngle = CDbl(txtZMaxAngle.Text)

        ' dProbability and dAverageNoHits receive the results of the simulation.
        Call Simulate3DEllipses(adReducedEasting, adReducedNorthing, adReducedDepth, lNumberOfSimulations, _
                dEllipseX, dEllipseY, dEllipseZ, dXmin, dYmin, dZmin, dXmax, dYmax, dZmax, dProbability, _
                                dAverageNoHits, colLayers, dZMaxAngle)

        ' Shows whatever value dZMaxAngle holds after the simulation call in the angle box.
        txtZMaxAngle.Text = CStr(dZMaxAngle)

        ' The same text is shown in the label and in a message box.
        lblResults.Text = "Probability of a hit = " & CStr(dProbability) & ". Average number of hits = " & CStr(dAverageNoHits) & "."

        MsgBox(lblResults.Text)


    End Sub

    Private Sub mnuCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCancel.Click
        ' Hides the form rather than closing it, which ends ShowDialog and keeps the instance for
        ' later use.
        Me.Hide()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' The help topic comes from the button's Tag.
        Call ShowHelpFile(Me, cmdHelp.Tag)
    End Sub
End Class
