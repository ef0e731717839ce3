''' <summary>
''' Step window for map algebra on the current model map. It works from two parallel ID arrays whose
''' positions match the combo box items, so an ID is always looked up with the box's SelectedIndex.
''' </summary>
Public Class frmStepMapAlgebra
    Inherits System.Windows.Forms.Form
    '
    Public mbThisFormIsPermittedToRespondToEvents As Boolean
    ''' <summary>
    ''' This flag is True from just before InitializeComponent until after the MDI parent is
    ''' assigned.
    ''' </summary>
    Public SuppressAllFormsResizeEvent As Boolean
    ''' <summary>
    ''' This array is 1-based: slot 0 is unused, and slot k holds the ChemicalId of cmbStoreModels
    ''' item k-1. Every lookup therefore uses SelectedIndex + 1.
    ''' </summary>
    Private mlChemicalIDs() As Integer
    ''' <summary>
    ''' Position i is the two-map function ID for cmbActionToTake item i. It is Nothing when the two
    ''' maps do not share a grid and layers, and callers test for that before indexing.
    ''' </summary>
    Private mlTwoMapAlgebraFunctionIDs() As Integer
    ''' <summary>
    ''' Position i is the one-map function ID for cmbThisMapFunctions item i, from 0 to 12.
    ''' </summary>
    Private mlThisMapAlgebraFunctionIds() As Integer

    'constants class
    Private mclsSADAConstants As New clsSADAConstants

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        SuppressAllFormsResizeEvent = True
        InitializeComponent()
        ' The form becomes an MDI child of the main form before the suppression flag is cleared.
        Me.MDIParent = gfrmTheMainForm
        SuppressAllFormsResizeEvent = False
    End Sub

    ''' <summary>
    ''' Event handling is switched off while the one-map list is rebuilt, so the
    ''' SelectedIndexChanged raised by refilling the box does no work.
    ''' </summary>
    Public Sub UpdateFormWithSelectionPersistentParameters()
        'to ensure that the map algebra constants are initialized whenever
        'a new project has been opened
        '
        mbThisFormIsPermittedToRespondToEvents = False
        '
        UpdateThisMapAlgebraFunctions(mclsSADAConstants.MapAlgebraConstants, mlThisMapAlgebraFunctionIds)
        '
        mbThisFormIsPermittedToRespondToEvents = True
        '
    End Sub

    ''' <summary>
    ''' All step windows share one size and position, so resizing this one resizes the rest.
    ''' gclsStepForms can still be Nothing while windows are being created.
    ''' </summary>
    Private Sub ThisFormJustGotResized(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Not gclsStepForms Is Nothing Then
            With Me
                gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(.Left, .Top, .Width, .Height)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Moving this window moves every step window the same way as a resize does.
    ''' </summary>
    Private Sub ThisFormJustGotMovede(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        If Not gclsStepForms Is Nothing Then
            With Me
                gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(.Left, .Top, .Width, .Height)
            End With
        End If
        '
    End Sub

    ''' <summary>
    ''' Replaces the caller's array and rebuilds the one-map list. Each Add must be followed by the
    ''' ID for the same position, or selections will map to the wrong function.
    ''' </summary>
    Public Sub UpdateThisMapAlgebraFunctions(ByRef aclsMapAlgebraConstants As clsMapAlgebraConstants, ByRef alThisMapAlgebraFunctionIds() As Integer)
        'This procedure fills the box with constants
        '
        'Arguments: aclsMapAlgebraConstants - the constants
        '           alThisMapAlgebraFunctionIds - the known IDs
        '
        alThisMapAlgebraFunctionIds = Nothing
        cmbThisMapFunctions.Items.Clear()
        ' This gives 13 slots (0 to 12), one for each item added below. Adding or removing a
        ' function means changing this bound.
        ReDim alThisMapAlgebraFunctionIds(12)
        '
        With aclsMapAlgebraConstants
            cmbThisMapFunctions.Items.Add(.Item(.AddTo))
            alThisMapAlgebraFunctionIds(0) = .AddTo
            cmbThisMapFunctions.Items.Add(.Item(.SubtractFrom))
            alThisMapAlgebraFunctionIds(1) = .SubtractFrom
            cmbThisMapFunctions.Items.Add(.Item(.MultiplyBy))
            alThisMapAlgebraFunctionIds(2) = .MultiplyBy
            cmbThisMapFunctions.Items.Add(.Item(.DivideBy))
            alThisMapAlgebraFunctionIds(3) = .DivideBy
            cmbThisMapFunctions.Items.Add(.Item(.NaturalLog))
            alThisMapAlgebraFunctionIds(4) = .NaturalLog
            cmbThisMapFunctions.Items.Add(.Item(.AntiNaturalLog))
            alThisMapAlgebraFunctionIds(5) = .AntiNaturalLog
            cmbThisMapFunctions.Items.Add(.Item(.LogBase10))
            alThisMapAlgebraFunctionIds(6) = .LogBase10
            cmbThisMapFunctions.Items.Add(.Item(.AntiBase10Log))
            alThisMapAlgebraFunctionIds(7) = .AntiBase10Log
            cmbThisMapFunctions.Items.Add(.Item(.RaiseToPower))
            alThisMapAlgebraFunctionIds(8) = .RaiseToPower
            cmbThisMapFunctions.Items.Add(.Item(.TwoAndAHalfDSmoothing))
            alThisMapAlgebraFunctionIds(9) = .TwoAndAHalfDSmoothing
            cmbThisMapFunctions.Items.Add(.Item(.ThreeDSmoothing))
            alThisMapAlgebraFunctionIds(10) = .ThreeDSmoothing
            cmbThisMapFunctions.Items.Add(.Item(.ContinuousToCategory))
            alThisMapAlgebraFunctionIds(11) = .ContinuousToCategory
            cmbThisMapFunctions.Items.Add(.Item(.CutAwayUsingThresholdInterval))
            alThisMapAlgebraFunctionIds(12) = .CutAwayUsingThresholdInterval
            '
        End With
        '
        cmbThisMapFunctions.SelectedIndex = 0
        ' Setting SelectedIndex to 0 raises SelectedIndexChanged, but that handler may be blocked
        ' by the event flag. The enabled state is therefore set here directly.
        SetControlsEnabledProperty()
    End Sub

    ''' <summary>
    ''' The two-map functions are offered only when both stored models have equivalent grids and
    ''' structurally identical layers. aclsCoSelectedStoredModel must not be Nothing, because its
    ''' grid and layers are read directly.
    ''' </summary>
    Public Sub UpdateTwoMapAlgebraFunctions(ByRef aclsMapAlgebraConstants As clsMapAlgebraConstants, ByRef alTwoMapAlgebraFunctionIds() As Integer, ByRef aclsTheMainStoredModel As clsSimpleSpatialModelResult, ByRef aclsCoSelectedStoredModel As clsSimpleSpatialModelResult)
        'This procedure fills the box with constants
        '
        'Arguments: aclsMapAlgebraConstants - the constants
        '           alTwoMapAlgebraFunctionIds - the known IDs
        '
        Dim bLayersAndGridsAreTheSame As Boolean
        '
        alTwoMapAlgebraFunctionIds = Nothing
        '
        bLayersAndGridsAreTheSame = False
        '
        If Not aclsTheMainStoredModel Is Nothing Then
            ' The list is only rebuilt when a main model exists. Otherwise the previous items stay
            ' in place.
            cmbActionToTake.Items.Clear()
            'confirm that grid is the same
            With aclsTheMainStoredModel.BasicParameters
                ' A mismatch leaves alTwoMapAlgebraFunctionIds as Nothing, and the box gets a
                ' single message item in place of functions.
                If .GridDefinition.GridsAreEquivalent(aclsCoSelectedStoredModel.BasicParameters.GridDefinition) Then
                    If .Layers.LayerCollectionsAreStructurallyIdentical(aclsCoSelectedStoredModel.BasicParameters.Layers) Then
                        bLayersAndGridsAreTheSame = True
                    End If
                End If
            End With
            '
            If bLayersAndGridsAreTheSame Then
                '
                With aclsMapAlgebraConstants
                    ' This gives six slots (0 to 5), matching the six Adds below.
                    ReDim alTwoMapAlgebraFunctionIds(5)
                    cmbActionToTake.Items.Add(.Item(.Add))
                    alTwoMapAlgebraFunctionIds(0) = .Add
                    cmbActionToTake.Items.Add(.Item(.Subtract))
                    alTwoMapAlgebraFunctionIds(1) = .Subtract
                    cmbActionToTake.Items.Add(.Item(.Multiply))
                    alTwoMapAlgebraFunctionIds(2) = .Multiply
                    cmbActionToTake.Items.Add(.Item(.Divide))
                    alTwoMapAlgebraFunctionIds(3) = .Divide
                    cmbActionToTake.Items.Add(.Item(.CutAwayBySecondMapValues))
                    alTwoMapAlgebraFunctionIds(4) = .CutAwayBySecondMapValues
                    cmbActionToTake.Items.Add(.Item(.CutAwayAndCombineWithSecondMapValues))
                    alTwoMapAlgebraFunctionIds(5) = .CutAwayAndCombineWithSecondMapValues
                End With
            Else
                ' grids/layers are not equivalent
                cmbActionToTake.Items.Add("Grids/Layers are not equivalent.")
                '
            End If 'grids are equivalent
            '
            cmbActionToTake.SelectedIndex = 0
            ' Refreshing here enables the action box only when real functions were listed. The
            ' message item alone gives Count = 1, which keeps the box disabled.
            SetControlsEnabledProperty()
            '
        End If
        '
    End Sub

    ''' <summary>
    ''' Refills the second-map list from the stored results and rebuilds the two-map functions for
    ''' the first entry. Events stay blocked throughout so partially filled arrays are never read.
    ''' </summary>
    Public Sub UpdateFormWithSelectionSpecificParameters(ByRef acolSimpleModelResults As colSimpleSpatialModelResults, ByRef aclsMapAlgebraConstants As clsMapAlgebraConstants, ByRef alChemicalID As Integer)

        mbThisFormIsPermittedToRespondToEvents = False

        Dim clsSimpleModelResult As clsSimpleSpatialModelResult
        Dim lIndex As Integer
        Dim clsModelForm As clsSimpleSpatialModelResult
        Dim clsCannedModelForm As clsSimpleSpatialModelResult
        '
        cmbStoreModels.Items.Clear()
        If acolSimpleModelResults.Count > 0 Then
            ' The index starts at 0 and is incremented before use, so the first model lands in
            ' slot 1.
            lIndex = 0
            '
            ReDim mlChemicalIDs(acolSimpleModelResults.Count)
            '
            For Each clsSimpleModelResult In acolSimpleModelResults
                '
                lIndex = lIndex + 1
                'store only the model name in the combo box (make the user choose a model name)
                cmbStoreModels.Items.Add(clsSimpleModelResult.BasicParameters.ModelResultsName)
                mlChemicalIDs(lIndex) = clsSimpleModelResult.BasicParameters.ChemicalId
                '
            Next clsSimpleModelResult
            '
            cmbStoreModels.SelectedIndex = 0
            ' The first map is chosen by alChemicalID. The second map defaults to the first stored
            ' model in the list.
            clsModelForm = acolSimpleModelResults.Item(alChemicalID) 'set pointer
            clsCannedModelForm = acolSimpleModelResults.Item(mlChemicalIDs(cmbStoreModels.SelectedIndex + 1)) 'set pointer
            '
            Call UpdateTwoMapAlgebraFunctions(aclsMapAlgebraConstants, mlTwoMapAlgebraFunctionIDs, clsModelForm, clsCannedModelForm)
            '
        Else
            'there are no stored model data runs to be called the sencond map
            ReDim mlChemicalIDs(0)
            ' With no stored models, the chemical ID array keeps one unused slot and the two-map IDs
            ' are Nothing, so callers skip the two-map lookups.
            mlTwoMapAlgebraFunctionIDs = Nothing
            '
            Call SetControlsEnabledProperty()
            '
        End If
        '
        mbThisFormIsPermittedToRespondToEvents = True
        '
    End Sub

    ''' <summary>
    ''' Non-numeric text is blanked so that the later CDbl calls only ever see numbers or "". For
    ''' example, "abc" becomes "" and then MissingParameterValue.
    ''' </summary>
    Public Sub HalfwayCheckForm()
        'Purpose: Checks for general form data errors
        '
        If Not IsNumeric(txtParameter.Text) Then txtParameter.Text = ""
        If Not IsNumeric(txtLowerCuttingValue.Text) Then txtLowerCuttingValue.Text = ""
        If Not IsNumeric(txtUpperCuttingValue.Text) Then txtUpperCuttingValue.Text = ""
        '
    End Sub

    ''' <summary>
    ''' An empty box, or text blanked by the check above, is stored as MissingParameterValue and not
    ''' as zero.
    ''' </summary>
    Public Sub HalfwayLoad(ByRef aclsGeospatialParameters As clsGeospatialParameters)
        'Purpose: Loads the minimum parameters necessary for generating a deterministic model
        '
        'Arguments: clsGeospatialParameters - geospatial parameter class
        '
        Call HalfwayCheckForm()
        '
        If txtParameter.Text <> "" Then
            '
            aclsGeospatialParameters.MapAlgebra.MapParameter = CDbl(txtParameter.Text)
            '
        Else
            '
            aclsGeospatialParameters.MapAlgebra.MapParameter = mclsSADAConstants.MissingParameterValue
            '
        End If
        '
        If txtLowerCuttingValue.Text <> "" Then
            '
            aclsGeospatialParameters.MapAlgebra.LowerCuttingThreshold = CDbl(txtLowerCuttingValue.Text)
            '
        Else
            '
            aclsGeospatialParameters.MapAlgebra.LowerCuttingThreshold = mclsSADAConstants.MissingParameterValue
            '
        End If
        '
        If txtUpperCuttingValue.Text <> "" Then
            '
            aclsGeospatialParameters.MapAlgebra.UpperCuttingThreshold = CDbl(txtUpperCuttingValue.Text)
            '
        Else
            '
            aclsGeospatialParameters.MapAlgebra.UpperCuttingThreshold = mclsSADAConstants.MissingParameterValue
            '
        End If
        '
    End Sub

    ''' <summary>
    ''' SecondMap and TwoMapFunction are set only when stored models exist. TwoMapFunction also
    ''' requires the two-map ID array to exist, so on other paths they keep their earlier values.
    ''' </summary>
    Public Sub LoadTheform(ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef alChemicalID As Integer, ByRef acolSimpleSpatialResults As colSimpleSpatialModelResults)
        'Purpose: Loads the minimum parameters necessary for generating a deterministic model
        '
        'Arguments: clsGeospatialParameters - geospatial parameter class
        '           alChemicalID - the id of the storage model
        '
        aclsGeospatialParameters.MapAlgebra.OneMapFunction = mlThisMapAlgebraFunctionIds(cmbThisMapFunctions.SelectedIndex)
        '
        aclsGeospatialParameters.MapAlgebra.FirstMap = acolSimpleSpatialResults.Item(alChemicalID)
        '
        'get the map parameter (ie. raise to power value)
        If txtParameter.Text <> "" Then
            '
            aclsGeospatialParameters.MapAlgebra.MapParameter = CDbl(txtParameter.Text)
            '
        Else
            '
            aclsGeospatialParameters.MapAlgebra.MapParameter = mclsSADAConstants.MissingParameterValue
            '
        End If
        '
        'get the second map and two map function
        If cmbStoreModels.Items.Count > 0 Then
            '
            aclsGeospatialParameters.MapAlgebra.SecondMap = acolSimpleSpatialResults.Item(mlChemicalIDs(cmbStoreModels.SelectedIndex + 1))
            '
            If Not mlTwoMapAlgebraFunctionIDs Is Nothing Then
                '
                'TwoMap depends on the list box selection
                aclsGeospatialParameters.MapAlgebra.TwoMapFunction = mlTwoMapAlgebraFunctionIDs(cmbActionToTake.SelectedIndex)
            End If 'two map function ids are not nothing
        End If 'model stored within acolSimpleModelResults
        '
    End Sub

    ''' <summary>
    ''' A value of 0 in alMapTypeFunctionID needs no checks, 1 checks the one-map function and 2
    ''' checks the two-map function. Each failed check leaves through Exit Sub with abOk still
    ''' False. Any path that reaches the end sets abOk to True, including IDs other than 0, 1 and 2.
    ''' </summary>
    Public Sub CheckForm(ByRef abOk As Boolean, ByRef adbSADAFile As DAO.Database, ByRef aclsSADAConstants As clsSADAConstants, ByRef aclsMainStoredResults As clsSimpleSpatialModelResult, ByRef alMapTypeFunctionID As Integer)
        'Purpose: Checks for form device error and missing information
        '
        '  Returns: abOK - True IF no error
        '
        Dim clsErrorReport As New clsErrorReport
        '
        Dim dUncertainty() As Double
        ' dUncertainty is filled by RecoverModelResults and read from index 1 upward.
        Dim lIndex As Integer
        '
        Dim dParameterValue As Double
        Dim I As Integer
        '
        abOk = False
        '
        'make sure that all of the cutting values are filled out.
        '
        'map function id
        If alMapTypeFunctionID = 0 Then
            ' we already know that it is set
        ElseIf alMapTypeFunctionID = 2 Then
            ' this is a two map function
            If mlTwoMapAlgebraFunctionIDs Is Nothing Then
                ' they have not selected a
                ' function yet.
            Else
                With aclsSADAConstants.MapAlgebraConstants
                    I = mlTwoMapAlgebraFunctionIDs(cmbActionToTake.SelectedIndex)
                    ' The cut functions need both thresholds, with lower <= upper. Equal values
                    ' pass, for example 5 and 5.
                    If I = .CutAwayAndCombineWithSecondMapValues Or I = .CutAwayBySecondMapValues Or I = .CutAwayUsingThresholdInterval Then
                        If txtLowerCuttingValue.Text = "" Then
                            MsgBox("You must provide a valid number for the lower cutting threshold value.")
                            Exit Sub
                        End If
                        '
                        If txtUpperCuttingValue.Text = "" Then
                            MsgBox("You must provide a valid number for the upper cutting threshold value.")
                            Exit Sub
                        End If
                        '
                        If CDbl(txtLowerCuttingValue.Text) > CDbl(txtUpperCuttingValue.Text) Then
                            MsgBox("The lower cutting value must be less than or equal to the upper" & " cutting value.")
                            Exit Sub
                        End If
                    Else
                        ' something else was selected.
                    End If
                End With
            End If
            abOk = True
        ElseIf alMapTypeFunctionID = 1 Then
            ' must be one map selected
            ' if cutting threshold then lower and upper bounds are required. values
            ' must be numeric and ordered and provided.
            '
            ' cutting threshold (two parameters threshold and upper bound)
            With aclsSADAConstants.MapAlgebraConstants
                ' Only the one-map selection is checked on this path. The two-map box is ignored
                ' here.
                I = mlThisMapAlgebraFunctionIds(cmbThisMapFunctions.SelectedIndex)
                If I = .CutAwayUsingThresholdInterval Then
                    If txtLowerCuttingValue.Text = "" Then
                        MsgBox("You must provide a valid number for the lower cutting threshold value.")
                        Exit Sub
                    End If
                    '
                    If txtUpperCuttingValue.Text = "" Then
                        MsgBox("You must provide a valid number for the upper cutting threshold value.")
                        Exit Sub
                    End If
                    '
                    If CDbl(txtLowerCuttingValue.Text) > CDbl(txtUpperCuttingValue.Text) Then
                        MsgBox("The lower cutting value must be less than or equal to the upper" & " cutting value.")
                        Exit Sub
                    End If
                ElseIf I = .TwoAndAHalfDSmoothing Then
                    'Make sure that the radius is set properly
                    If txtParameter.Text = "" Then
                        '
                        MsgBox("You must provide an integer value for the parameter in the map algebra " & "parameter window.")
                        Exit Sub
                        '
                    ElseIf Not IsNumeric(txtParameter.Text) Then
                        '
                        MsgBox("You must provide an integer value for the parameter in the map algebra " & "parameter window.")
                        Exit Sub
                        '
                    Else
                        '
                        dParameterValue = CDbl(txtParameter.Text)
                        ' Smoothing takes a whole-number parameter. For example, 3 or 3.0 passes,
                        ' but 2.5 is rejected.
                        If Not IsInteger(dParameterValue) Then
                            '
                            MsgBox("You must provide an integer value for the parameter in the map algebra " & "parameter window.")
                            Exit Sub
                            '
                        End If
                        '
                    End If
                ElseIf I = .ThreeDSmoothing Then
                    'Make sure that the radius is set properly
                    If txtParameter.Text = "" Then
                        '
                        MsgBox("You must provide an integer value for the parameter in the map algebra " & "parameter window.")
                        Exit Sub
                        '
                    ElseIf Not IsNumeric(txtParameter.Text) Then
                        '
                        MsgBox("You must provide an integer value for the parameter in the map algebra " & "parameter window.")
                        Exit Sub
                        '
                    Else
                        '
                        dParameterValue = CDbl(txtParameter.Text)
                        If Not IsInteger(dParameterValue) Then
                            '
                            MsgBox("You must provide an integer value for the parameter in the map algebra " & "parameter window.")
                            Exit Sub
                            '
                        End If
                        '
                    End If
                ElseIf ((I = .RaiseToPower) Or (I = .AddTo) Or (I = .DivideBy) Or (I = .MultiplyBy) Or (I = .SubtractFrom)) Then
                    'Make sure that the exponent is set properly
                    If txtParameter.Text = "" Then
                        '
                        MsgBox("You must provide a numerical value for the parameter in the map algebra " & "parameter window.")
                        Exit Sub
                        '
                    ElseIf Not IsNumeric(txtParameter.Text) Then
                        '
                        MsgBox("You must provide a numerical value for the parameter in the map algebra " & "parameter window.")
                        Exit Sub
                        '
                    End If 'there is no parameter value
                ElseIf ((I = .NaturalLog) Or (I = .LogBase10)) Then
                    ' Logs need every value to be strictly positive. The values are only checked
                    ' when this call is the one that recovers them, and that recovery also loads
                    ' them into the main results.
                    If Not aclsMainStoredResults.ModelResultsHaveBeenRecovered Then
                        '
                        aclsMainStoredResults.RecoverModelResults(adbSADAFile, dUncertainty, clsErrorReport)
                        ' A recovery error stops validation before any values are inspected.
                        If clsErrorReport.ErrorID <> clsErrorReport.ErrorConstants.NoErrors Then
                            MsgBox("Error occured (" & clsErrorReport.ErrorDescription & ") while processing " & "model results.")
                            abOk = False
                            Exit Sub
                            '
                        Else
                            '
                            For lIndex = 1 To dUncertainty.GetUpperBound(0)
                                ' A single value of zero or below, such as 0 or -0.2, rejects the
                                ' whole log operation.
                                If dUncertainty(lIndex) <= 0 Then
                                    MsgBox("At least one value in your model is less than or equal to zero. " & "SADA cannot perform take the log.")
                                    abOk = False
                                    Exit Sub
                                End If
                            Next lIndex
                        End If 'there were no errors recovering the main model results
                    End If 'main model results have not been recovered
                End If
            End With
            '
            abOk = True
        End If
        '
        abOk = True
        '
    End Sub

    ''' <summary>
    ''' This is the one place that decides which inputs are usable. While a canvas event is in
    ''' progress, the model list, the action box and the parameter box are all disabled.
    ''' </summary>
    Public Sub SetControlsEnabledProperty()
        'Purpose: This sub sets controls enabled properties.  This way all of the once to visible
        'and enabled controls are set in one place.

        'enables the action to take on combo box
        cmbStoreModels.Enabled = ((cmbStoreModels.Items.Count > 0) And (gclsCanvasEvents.CanvasEventInProgress = False) = True)
        ' The action box requires more than one item, so the single "not equivalent" message can
        ' never be selected.
        cmbActionToTake.Enabled = (cmbStoreModels.Enabled And (cmbActionToTake.Items.Count > 1))
        'see if should enable parameter text box
        txtParameter.Enabled = ((((((((mlThisMapAlgebraFunctionIds(cmbThisMapFunctions.SelectedIndex) = mclsSADAConstants.MapAlgebraConstants.TwoAndAHalfDSmoothing) Or (mlThisMapAlgebraFunctionIds(cmbThisMapFunctions.SelectedIndex) = mclsSADAConstants.MapAlgebraConstants.ThreeDSmoothing)) Or (mlThisMapAlgebraFunctionIds(cmbThisMapFunctions.SelectedIndex) = mclsSADAConstants.MapAlgebraConstants.RaiseToPower)) Or (mlThisMapAlgebraFunctionIds(cmbThisMapFunctions.SelectedIndex) = mclsSADAConstants.MapAlgebraConstants.AddTo)) Or (mlThisMapAlgebraFunctionIds(cmbThisMapFunctions.SelectedIndex) = mclsSADAConstants.MapAlgebraConstants.DivideBy)) Or (mlThisMapAlgebraFunctionIds(cmbThisMapFunctions.SelectedIndex) = mclsSADAConstants.MapAlgebraConstants.MultiplyBy)) Or (mlThisMapAlgebraFunctionIds(cmbThisMapFunctions.SelectedIndex) = mclsSADAConstants.MapAlgebraConstants.SubtractFrom)) And (gclsCanvasEvents.CanvasEventInProgress = False) = True)
        ' Only smoothing, raise-to-power and the four arithmetic functions take a parameter. The
        ' logs, anti-logs and category conversion do not.
        lblParameter.Enabled = txtParameter.Enabled
        'see if should enable cutting texxt box
        Dim bControlsEnabled As Boolean
        ' The cutting group is enabled for the one-map threshold interval, or for either two-map
        ' cut function.
        bControlsEnabled = False
        If mlThisMapAlgebraFunctionIds(cmbThisMapFunctions.SelectedIndex) = mclsSADAConstants.MapAlgebraConstants.CutAwayUsingThresholdInterval Then
            bControlsEnabled = True
        End If
        If bControlsEnabled = False Then
            If Not mlTwoMapAlgebraFunctionIDs Is Nothing Then
                If cmbActionToTake.SelectedIndex <> -1 Then 'SelectedIndex changed called when items are added
                    'otherwise an error which is not trappable was occurring.
                    'the following string of statements correspers to:
                    'if (cmbActionToTake.SelectedIndex = CutAwayAndCombineWithSecondMapValues) Or cmbActionToTake.SelectedIndex = CutAwayBySecondMapValues then
                    '
                    bControlsEnabled = ((((mlTwoMapAlgebraFunctionIDs(cmbActionToTake.SelectedIndex) = mclsSADAConstants.MapAlgebraConstants.CutAwayAndCombineWithSecondMapValues) Or mlTwoMapAlgebraFunctionIDs(cmbActionToTake.SelectedIndex) = mclsSADAConstants.MapAlgebraConstants.CutAwayBySecondMapValues)))
                End If
            Else
                ' Without two-map IDs, only the one-map threshold can enable cutting.
                bControlsEnabled = False
            End If 'mlTwoMapAlgebraFunctionIDs Is Nothing = false
        End If 'bControlsEnabled = false
        grpCutting.Enabled = bControlsEnabled
        '
    End Sub

    ''' <summary>
    ''' Choosing a different second map rechecks grid and layer equivalence and rebuilds the action
    ''' list. This handler is skipped while the form is being refilled.
    ''' </summary>
    Private Sub cmbStoreModels_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbStoreModels.SelectedIndexChanged
        'Purpose: Fill the list box for use
        '
        If mbThisFormIsPermittedToRespondToEvents Then
            Call UpdateTwoMapAlgebraFunctions(mclsSADAConstants.MapAlgebraConstants, mlTwoMapAlgebraFunctionIDs, gclsStoredModelResults.SimpleSpatialModelResults.Item(ChemicalID), gclsStoredModelResults.SimpleSpatialModelResults.Item(mlChemicalIDs(cmbStoreModels.SelectedIndex + 1)))
        End If
        '
    End Sub

    ''' <summary>
    ''' This runs unguarded, including while items are added. That is why SetControlsEnabledProperty
    ''' tests for SelectedIndex -1.
    ''' </summary>
    Private Sub cmbActionToTake_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbActionToTake.SelectedIndexChanged
        SetControlsEnabledProperty()
    End Sub

    ''' <summary>
    ''' Runs the selected two-map function through the main mapping routine. The picture content is
    ''' only recorded if no error was reported.
    ''' </summary>
    Private Sub cmdCalculate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalculateTwoModels.Click
        'perform returns through the step forms object
        'Close this current form
        '
        Dim clsErrorReport As clsErrorReport
        Dim lPictureContent As Integer
        '
        lPictureContent = clsPictureTypes.MapMath
        ' make sure that we use a different function '
        gcolGeospatialParameters.Item(CStr(ChemicalID)).MapAlgebra.PerformTwoMapFunction = True
        ' The selection state is 2 only for the duration of the mapping call and is reset to 0
        ' afterwards.
        gclsSelectionState.MapAlgebraSelectedFunctionID = 2
        gfrmTheMainForm.InitiateMajorMappingFunctions(lPictureContent, clsErrorReport, gcolResultDocuments.TemporaryLogFile, glPreviousPictureContent)
        gclsSelectionState.MapAlgebraSelectedFunctionID = 0
        If clsErrorReport.ErrorID = clsErrorReport.ErrorConstants.NoErrors Then
            ' 49 is also the key that cmdReset uses to find the result document whose values it
            ' restores.
            glPictureContent = lPictureContent
        End If 'there were no errors
        '
    End Sub

    Private Sub cmbThisMapFunctions_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbThisMapFunctions.SelectedIndexChanged
        'Purpose: Fill the list box for use
        '
        If mbThisFormIsPermittedToRespondToEvents Then
            SetControlsEnabledProperty()
        End If
        '
    End Sub

    ''' <summary>
    ''' Runs the selected one-map function. Category conversion first needs the category dialog to
    ''' be confirmed.
    ''' </summary>
    Private Sub cmdCalculateOneModel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalculateOneModel.Click
        'perform returns through the step forms object
        'Close this current form
        'do not reinitialize this class.
        'This class is autoinitialized by the .Net framework
        '
        Dim bOK As Boolean
        Dim clsErrorReport As clsErrorReport
        ' if the continuous to categorical is selected then present the continuous to
        ' categorical dialog box then store the results for use in mapping the 
        ' categories.
        If mlThisMapAlgebraFunctionIds(cmbThisMapFunctions.SelectedIndex) = mclsSADAConstants.MapAlgebraConstants.ContinuousToCategory Then
            Dim frmContinuousToCategorical As New frmContinuousToCategorical
            frmContinuousToCategorical.ShowTheForm(mclsSADAConstants, gcolContinuousToCategory, bOK, gclsDataQueryTools.SADAFile, gfrmTheMainForm)
            ' Cancelling the dialog stops before any parameters or mapping are touched.
            If bOK = False Then Exit Sub ' user chose cancel.
        End If ' left a dialog box result from the form.
        '
        Dim lPictureContent As Integer
        '
        lPictureContent = clsPictureTypes.MapMath
        'prevent a one map function from using the more than one map selected function id
        gcolGeospatialParameters.Item(CStr(ChemicalID)).MapAlgebra.PerformTwoMapFunction = False
        ' PerformTwoMapFunction was just cleared so this run cannot pick up a two-map function
        ' left from an earlier run.
        gclsSelectionState.MapAlgebraSelectedFunctionID = 1
        gfrmTheMainForm.InitiateMajorMappingFunctions(lPictureContent, clsErrorReport, gcolResultDocuments.TemporaryLogFile, glPreviousPictureContent)
        gclsSelectionState.MapAlgebraSelectedFunctionID = 0
        If clsErrorReport.ErrorID = clsErrorReport.ErrorConstants.NoErrors Then
            glPictureContent = lPictureContent
        End If 'there were no errors
        '
    End Sub

    ''' <summary>
    ''' Every close request is cancelled, so this instance and its selections persist for the life
    ''' of the main form.
    ''' </summary>
    Private Sub frmStepMapAlgebra_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'The form is cancel closing the form with this message
        eventArgs.Cancel = True
    End Sub

    Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click
        ' The Tag holds the help page name that is passed to ShowHelpFile.
        ShowHelpFile(Me, cmdStepHelp.Tag) 'where steps uses images as buttons and these cannot use a tooltip
    End Sub

    ''' <summary>
    ''' Reset only takes effect after the user confirms. It copies the final map values of result
    ''' document 49 back into the primary information set, then returns the steps window to its base
    ''' picture.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
        'Purpose: Perform the previous step
        '
        If MsgBox("Reset returns you to the original map values and erases any previous map operations. Do you wish to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            'Go back to the orignial model criteria
            gcolInformationSets.PrimaryInformationSet().ReturnValuesAsArrayCopy(gcolResultDocuments.Item(CStr(49)).MapResult.FinalMapValues)
            Call gfrmStepsWindow.ReturnToBasePicture()
        End If
        '
    End Sub
End Class
