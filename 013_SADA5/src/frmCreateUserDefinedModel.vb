' Runs a modal dialog that collects a new model's name, a layer design and grid specs, then
' returns them through the ByRef arguments of ShowTheForm. ShowTheForm keeps the caller's grid
' definition, site boundaries and layer designs, fills the controls and blocks in ShowDialog. The
' OK handler validates the input and loads the grid specs into the kept objects, while Cancel only
' hides. Both buttons hide rather than close the form, so ShowTheForm can still read mbCanceled
' and the controls afterward.
Option Strict Off
Option Explicit On

Friend Class frmCreateUserDefinedModel
    Inherits System.Windows.Forms.Form

    Const mclHelpContextID As Integer = 1502
    Private mbAllowUnload As Boolean
    Private msNewDataName As String
    ''' <summary>
    ''' Set False only after the OK handler's checks all pass; ShowTheForm copies it out once the
    ''' dialog returns.
    ''' </summary>
    Private mbCanceled As Boolean
    ''' <summary>
    ''' Kept so the combo handler can look up the selected design's layers by name.
    ''' </summary>
    Private mcolLayerDesigns As colLayerDesigns

    Private mclsGridDefinition As clsGridDefinition
    Private mclsSiteBoundaries As clsDataSpatialExtent
    Private mclsSADAConstants As New clsSADAConstants

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The checks run in order: empty, longer than 25 characters, then illegal characters. The
    ''' first failure shows a message and leaves abOk False. For example, a 26-character name stops
    ''' at the length check.
    ''' </summary>
    Private Sub CheckTheForm(ByRef abOk As Boolean)

        abOk = False

        If txtName.Text = "" Then
            MsgBox("You must enter a valid name.")
            txtName.Focus()
            Exit Sub
        End If

        If Len(txtName.Text) > 25 Then
            MsgBox("Name cannot exceed 25 characters.")
            txtName.Focus()
            Exit Sub
        End If

        ' The extra parentheses pass a copy of the text, so the callee cannot change the text box.
        If Not StringFragmentCanBeValidAsPartOfAnAccessTableName((txtName.Text)) Then
            MsgBox("Name contains illegal characters such a period, exclamation point, accent grave(`), brackets, quotation, or leading spaces.")
            Exit Sub
        End If

        CleanUpGridSpecs(txtSizeEasting, txtSizeNorthing, txtNumberEasting, txtNumberNorthing)
        abOk = True

    End Sub

    Public Sub ShowTheForm(ByRef asName As String, ByRef aclsGridDefinition As clsGridDefinition, ByRef acolLayerDesigns As colLayerDesigns, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef asLayerDesignToBeUsed As String, ByRef abCanceled As Boolean, ByRef asTitle As String)

        abCanceled = True

        mcolLayerDesigns = acolLayerDesigns

        mclsGridDefinition = aclsGridDefinition
        mclsSiteBoundaries = aclsSiteBoundaries

        FillInGridSpecs(aclsGridDefinition, optGridSpec.Item(0), optGridSpec.Item(1), txtSizeEasting, txtSizeNorthing, txtNumberEasting, txtNumberNorthing)

        txtName.Text = asName
        PopulateLayerDesignComboBox(acolLayerDesigns, cmbLayerDesigns, True, acolLayerDesigns.CurrentLayerDesignName, Nothing)

        ' Errors from setting the title or showing the dialog are ignored, so mbCanceled is still
        ' read.
        On Error Resume Next
        Me.Text = asTitle
        Me.ShowDialog()

        abCanceled = mbCanceled

        ' In a single-line If, both statements after Then run only when the dialog was not
        ' canceled.
        If Not abCanceled Then asLayerDesignToBeUsed = cmbLayerDesigns.Text : asName = txtName.Text

    End Sub
    Public Sub UnloadTheForm()
        mbAllowUnload = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' An empty box fails before IsNumeric is called, so only non-empty numeric text returns True.
    ''' </summary>
    Private Function ValidNumericalValue(ByRef atxtTextBox As System.Windows.Forms.TextBox) As Boolean

        ValidNumericalValue = False

        If atxtTextBox.Text <> "" Then

            If IsNumeric(atxtTextBox.Text) Then ValidNumericalValue = True

        End If

    End Function


    Private Sub cmbLayerDesigns_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbLayerDesigns.SelectedIndexChanged

        PopulateDataIntervalListBox(mcolLayerDesigns.Item(cmbLayerDesigns.Text).Layers, IntervaList)

    End Sub


    Private Sub cmdCancelButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelButton.Click

        mbCanceled = True
        Me.Hide()

    End Sub


    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click

        ShowHelpFile((Me), cmdHelp.Tag)

    End Sub


    ''' <summary>
    ''' OK is reused as the result of each step. If CheckGridSpecs made adjustments, the step form's
    ''' user-defined extents are refilled before the grid definition is loaded.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click

        Dim OK As Boolean

        CheckTheForm(OK) : If Not OK Then Exit Sub

        Dim AdjustmentsMade As Boolean

        HalfwayLoadGridSpecs(txtSizeEasting, txtSizeNorthing, txtNumberEasting, txtNumberNorthing, mclsGridDefinition, OK)
        CheckGridSpecs(optGridSpec.Item(0).Checked, txtSizeEasting, txtSizeNorthing, txtNumberEasting, txtNumberNorthing, mclsSiteBoundaries, OK, AdjustmentsMade, True, False)

        If OK Then
            If AdjustmentsMade Then gclsStepForms.SetEmptyFileExtents.FillInUserDefinedExtents(mclsSiteBoundaries)
            LoadGridSpecs(optGridSpec.Item(0).Checked, txtSizeEasting, txtSizeNorthing, txtNumberEasting, txtNumberNorthing, mclsGridDefinition, mclsSiteBoundaries)
            mbCanceled = False
            Me.Hide()
        End If

    End Sub

    ''' <summary>
    ''' Empty, because all setup happens in ShowTheForm before ShowDialog.
    ''' </summary>
    Private Sub frmProfessionalProbabilisticData_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub


End Class
