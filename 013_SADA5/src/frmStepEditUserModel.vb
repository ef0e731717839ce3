' Lets the user change the categories of a user-defined grid model. The model is either a standard
' grid or a geobayesian alpha/beta model, and the form can add, edit, delete and recolour its
' categories, choose one to paint with, paint it onto nodes, and undo paint strokes. Ten radio
' buttons and ten colour labels are wired into 1-based arrays in the constructor. Each structural
' change follows the same path: change the model and its database table, rebuild the cached value
' and colour arrays with SetValueOptionsAndLabels, regenerate the legend, then redraw through
' RefreshThePicture. The caller must call UpdateFormWithSelectionPersistentParameters and
' UpdateFormWithSelectionSpecificParameters to seed the form before it is used. Every add, edit,
' delete and paint toggle discards the undo history.
Imports System.ComponentModel
Partial Public Class frmStepEditUserModel
    Inherits System.Windows.Forms.Form

    'PURPOSE: To Serve As GUI For Editing/Modifying a User-Defined Model
    Private Const mclHelpContextID As Integer = 3502
    ''' <summary>
    ''' While False, RefreshThePicture does nothing, so the Update methods can set controls without
    ''' triggering a redraw.
    ''' </summary>
    Public mbThisFormIsPermittedToRespondToEvents As Boolean
    Public SuppressAllFormsResizeEvent As Boolean = True
    Dim mclsSADAConstants As New clsSADAConstants
    ''' <summary>
    ''' Holds the ten category radio buttons at indexes 1 to 10. Index 0 is unused so that a 1-based
    ''' attribute index maps straight to its control.
    ''' </summary>
    Dim mrbtnRadioButtons() As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Holds the ten colour swatch labels, indexed the same way as the radio buttons.
    ''' </summary>
    Dim mlblColorLabels() As System.Windows.Forms.Label
    ''' <summary>
    ''' The 1-based index of the selected category, used by edit, delete and the paint colour. It is
    ''' reset to 1 each time SetValueOptionsAndLabels rebuilds the arrays.
    ''' </summary>
    Public CurrentAttributeIndex As Integer
    Public CurrentAttibuteColor As System.Drawing.Color
    ''' <summary>
    ''' These cached arrays are filled by ExtractAttributeValuesAndColors through ByRef parameters,
    ''' with index 0 unused. For a geobayesian model the first array holds probabilities and the
    ''' second holds variances.
    ''' </summary>
    Dim mdFirstAttributeValues() As Double
    Dim mdSecondAttributeValues() As Double
    ''' <summary>
    ''' Category colours as RGB integers. The label click handlers and cmdEdit read and write this
    ''' array by CurrentAttributeIndex.
    ''' </summary>
    Dim mlAttributeColors() As Integer
    Dim mclsColorConversion As New clsColorConversion
    ''' <summary>
    ''' Selects the paint tool: 1 to 4 for the small, medium, large and extra-large brushes, and 5
    ''' for the paint bucket.
    ''' </summary>
    Public PaintToolSelection As Integer
    Public PaintThroughAllLayers As Boolean
    ''' <summary>
    ''' Undo snapshots of per-node attribute indexes. cmdUndo looks them up under the string keys
    ''' "1" to "5", and a new empty collection replaces it after every structural change.
    ''' </summary>
    Public AttributeUndoCollection As colArrayClasses
    ''' <summary>
    ''' Counts undoable paint edits. cmdUndo uses it to pick the snapshot key and decrements it
    ''' after each undo. It is zeroed whenever the undo collection is replaced.
    ''' </summary>
    Public NumberOfUserModelEdits As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Docks the form inside the main MDI window.
        Me.MdiParent = gfrmTheMainForm
        ' ReDim(10) gives indexes 0 to 10, so slots 1 to 10 can hold the ten controls.
        ReDim mrbtnRadioButtons(10)
        ReDim mlblColorLabels(10)
        PaintToolSelection = 1
        CurrentAttributeIndex = 1
        mrbtnRadioButtons(1) = rbtnOne
        mrbtnRadioButtons(2) = rbtnTwo
        mrbtnRadioButtons(3) = rbtnThree
        mrbtnRadioButtons(4) = rbtnFour
        mrbtnRadioButtons(5) = rbtnFive
        mrbtnRadioButtons(6) = rbtnSix
        mrbtnRadioButtons(7) = rbtnSeven
        mrbtnRadioButtons(8) = rbtnEight
        mrbtnRadioButtons(9) = rbtnNine
        mrbtnRadioButtons(10) = rbtnTen
        mlblColorLabels(1) = lblOne
        mlblColorLabels(2) = lblTwo
        mlblColorLabels(3) = lblThree
        mlblColorLabels(4) = lblFour
        mlblColorLabels(5) = lblFive
        mlblColorLabels(6) = lblSix
        mlblColorLabels(7) = lblSeven
        mlblColorLabels(8) = lblEight
        mlblColorLabels(9) = lblNine
        mlblColorLabels(10) = lblTen
        CurrentAttributeIndex = 1
        ' Resize handling is turned back on only after every control has been wired into the
        ' arrays.
        SuppressAllFormsResizeEvent = False
    End Sub

    ''' <summary>
    ''' Cancels every close request, so the single form instance is never disposed and its state
    ''' survives between uses.
    ''' </summary>
    Private Sub frmStepEditUserModel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Resets the undo history and makes the paint button caption match whether canvas editing mode
    ''' is active. The event flag is cleared while this runs so nothing redraws.
    ''' </summary>
    Public Sub UpdateFormWithSelectionPersistentParameters(ByRef aclsCanvasEvents As clsCanvasEvents)
        mbThisFormIsPermittedToRespondToEvents = False
        NumberOfUserModelEdits = 0
        AttributeUndoCollection = New colArrayClasses
        If aclsCanvasEvents.InEditUserModelMode Then
            cmdPaint.Text = "Done"
        Else
            cmdPaint.Text = "Paint"
        End If
        chkPaintOnAllLayers.Checked = PaintThroughAllLayers
        mbThisFormIsPermittedToRespondToEvents = True
    End Sub

    ''' <summary>
    ''' Rebuilds the category controls for a newly selected model and turns off painting through all
    ''' layers. When the model is Nothing, the controls and the paint-through setting are left as
    ''' they were.
    ''' </summary>
    Public Sub UpdateFormWithSelectionSpecificParameters(ByRef aclsStandardUserGridModel As clsStandardUserGridModel)
        mbThisFormIsPermittedToRespondToEvents = False
        If aclsStandardUserGridModel IsNot Nothing Then
            SetValueOptionsAndLabels(aclsStandardUserGridModel, mdFirstAttributeValues, mdSecondAttributeValues, mlAttributeColors, mrbtnRadioButtons, mlblColorLabels, mclsSADAConstants)
            chkPaintOnAllLayers.Checked = False
            PaintThroughAllLayers = False
        End If
        mbThisFormIsPermittedToRespondToEvents = True
    End Sub
    ''' <summary>
    ''' Always reports success; this form has no halfway validation.
    ''' </summary>
    Public Sub HalfwayCheckForm(ByRef abOk As Boolean)
        abOk = True
    End Sub
    Public Sub HalfwayLoad(ByRef abOk As Boolean)
        abOk = True
    End Sub
    Public Sub LoadTheform()

    End Sub
    ''' <summary>
    ''' Always reports success; no fields are checked.
    ''' </summary>
    Public Sub CheckForm(ByRef abOK As Boolean)
        abOK = True
    End Sub
    Public Sub SetControlsEnabledProperty(ByRef abNoCanvasEventInProgress As Boolean)

    End Sub

    Private Sub frmStepEditUserModel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Fills the caller's value and colour arrays from the model and sets the radio captions,
    ''' visibility and swatch colours. It then selects category 1. The arrays are ByRef, so the
    ''' ReDim inside ExtractAttributeValuesAndColors replaces the caller's field arrays themselves.
    ''' A model that is neither geobayesian nor a standard grid exits early and leaves every control
    ''' unchanged.
    ''' </summary>
    Public Sub SetValueOptionsAndLabels(ByRef aclsStandardUserGridModel As clsStandardUserGridModel, ByRef adFirstAttribute() As Double, ByRef adSecondAttribute() As Double, _
                                        ByRef alColor() As Integer, ByRef arbtnRadioButtons() As System.Windows.Forms.RadioButton, ByRef alblColorLabels() As System.Windows.Forms.Label, ByRef aclsSADAConstants As clsSADAConstants)
        Dim llIndex As Integer
        Dim ldFirstAttribute() As Double
        Dim ldSecondAttribute() As Double
        With aclsSADAConstants.DataSubTypes
            If aclsStandardUserGridModel.IsGeobayesian Then
                ExtractAttributeValuesAndColors(adFirstAttribute, adSecondAttribute, alColor, aclsStandardUserGridModel.GeobayesianModel)
                ' These locals are assigned the caller's arrays rather than copies, so the
                ' rounding below goes through to the caller's data.
                ldFirstAttribute = adFirstAttribute
                ldSecondAttribute = adSecondAttribute
                For llIndex = 1 To aclsStandardUserGridModel.GeobayesianModel.AlphaBetaData.NumberOfValues
                    ' ldFirstAttribute refers to the same array as adFirstAttribute, so this
                    ' rounding also changes the caller's stored values, not just the captions. For
                    ' example, 0.456 formats as "0.46" and is stored back as 0.46.
                    ldFirstAttribute(llIndex) = CDbl(Format(ldFirstAttribute(llIndex), "0.##"))
                Next
                ' Only the first array becomes captions, so geobayesian buttons show the rounded
                ' probabilities.
                SetRadioCaptions(arbtnRadioButtons, ldFirstAttribute, ldSecondAttribute)
                SetValueOptionsAndLabelsVisibility(aclsStandardUserGridModel.GeobayesianModel)
            Else
                If aclsStandardUserGridModel.IsStandardGrid Then
                    ExtractAttributeValuesAndColors(adFirstAttribute, adSecondAttribute, alColor, aclsStandardUserGridModel.UserDefinedModel)
                    SetValueOptionsAndLabelsVisibility(aclsStandardUserGridModel.UserDefinedModel)
                Else
                    Exit Sub
                End If
                ' Standard grid captions show the raw first-attribute values without rounding.
                SetRadioCaptions(arbtnRadioButtons, adFirstAttribute, adSecondAttribute)
            End If
            SetLabelColors(alblColorLabels, alColor)
            ' CurrentAttributeIndex is set directly so that it agrees with the button that is now
            ' checked.
            rbtnOne.Checked = True
            CurrentAttributeIndex = 1
        End With
    End Sub

    ''' <summary>
    ''' Converts each stored RGB integer to an opaque ARGB colour (alpha 255) for the matching
    ''' label. The upper bound of alColors equals the number of attributes, so it must not exceed
    ''' 10, the number of labels. Nothing happens when the array is Nothing.
    ''' </summary>
    Public Sub SetLabelColors(ByRef alblColorLabels() As System.Windows.Forms.Label, ByRef alColors() As Integer)
        Dim llIndex As Integer
        Dim lclsColorConversion As New clsColorConversion
        If alColors Is Nothing Then
            Exit Sub
        End If
        For llIndex = 1 To alColors.GetUpperBound(0)
            alblColorLabels(llIndex).BackColor = System.Drawing.Color.FromArgb(lclsColorConversion.ConvertRGBValuesToARGBValues(alColors(llIndex), 255))
        Next
    End Sub
    ''' <summary>
    ''' Puts each first-attribute value into the matching radio button caption, using 1-based
    ''' indexes up to the array's upper bound. CStr follows the current culture's number format.
    ''' </summary>
    Public Sub SetRadioCaptions(ByRef arbtnRadioButtons() As System.Windows.Forms.RadioButton, ByRef adFirstAttribute() As Double, ByRef adSecondAttribute() As Double)
        Dim lIndex As Integer
        If adFirstAttribute Is Nothing Then
            Exit Sub
        End If
        For lIndex = 1 To adFirstAttribute.GetUpperBound(0)

            arbtnRadioButtons(lIndex).Text = CStr(adFirstAttribute(lIndex))
        Next
    End Sub
    ''' <summary>
    ''' Reads the probability, variance and colour of every alpha/beta value into new arrays.
    ''' ReDim(n) yields indexes 0 to n, so for n = 3 the data sits in slots 1 to 3 and slot 0 stays
    ''' zero. When n is 0, the arrays have a single element and the loop does not run.
    ''' </summary>
    Public Sub ExtractAttributeValuesAndColors(ByRef adFirstAttribute() As Double, ByRef adSecondAttribute() As Double, ByRef alColor() As Integer, _
                                                ByRef aclsGeobayesianModel As clsGeobayesianModel)
        Dim llIndexID As Integer
        Dim llNumberOfAttributes As Integer
        llNumberOfAttributes = aclsGeobayesianModel.AlphaBetaData.NumberOfValues
        ReDim adFirstAttribute(llNumberOfAttributes)
        ReDim adSecondAttribute(llNumberOfAttributes)
        ReDim alColor(llNumberOfAttributes)
        For llIndexID = 1 To llNumberOfAttributes
            adFirstAttribute(llIndexID) = aclsGeobayesianModel.AlphaBetaData.Probability(llIndexID)
            adSecondAttribute(llIndexID) = aclsGeobayesianModel.AlphaBetaData.Variance(llIndexID)
            alColor(llIndexID) = aclsGeobayesianModel.AlphaBetaData.color(llIndexID)
        Next
    End Sub

    ''' <summary>
    ''' The standard grid version of the same extraction. It reads the first attribute, second
    ''' attribute and colour of each user category into freshly sized 1-based arrays.
    ''' </summary>
    Public Sub ExtractAttributeValuesAndColors(ByRef adFirstAttribute() As Double, ByRef adSecondAttribute() As Double, ByRef alColor() As Integer, _
                                                 ByRef aclsStandardModel As clsUserDefinedMap)
        Dim llIndexID As Integer
        Dim llNumberOfAttributes As Integer
        llNumberOfAttributes = aclsStandardModel.StandardUserAttributes.NumberOfAttributes
        ReDim adFirstAttribute(llNumberOfAttributes)
        ReDim adSecondAttribute(llNumberOfAttributes)
        ReDim alColor(llNumberOfAttributes)
        For llIndexID = 1 To llNumberOfAttributes
            adFirstAttribute(llIndexID) = aclsStandardModel.StandardUserAttributes.FirstAttribute(llIndexID)
            adSecondAttribute(llIndexID) = aclsStandardModel.StandardUserAttributes.SecondAttribute(llIndexID)
            alColor(llIndexID) = aclsStandardModel.StandardUserAttributes.Color(llIndexID)
        Next

    End Sub

    ''' <summary>
    ''' Shows only as many controls as the geobayesian model has values.
    ''' </summary>
    Public Sub SetValueOptionsAndLabelsVisibility(ByRef aclsGeobayesianModel As clsGeobayesianModel)
        Dim llNumberOfAttributes As Integer
        llNumberOfAttributes = aclsGeobayesianModel.AlphaBetaData.NumberOfValues
        SetVisibleValueForValueOptionsAndLabels(llNumberOfAttributes)
    End Sub

    Public Sub SetValueOptionsAndLabelsVisibility(ByRef aclsStandardModel As clsUserDefinedMap)
        Dim llNumberOfAttributes As Integer
        llNumberOfAttributes = aclsStandardModel.StandardUserAttributes.NumberOfAttributes
        SetVisibleValueForValueOptionsAndLabels(llNumberOfAttributes)
    End Sub

    ''' <summary>
    ''' Shows controls 1 through alNumberOfAttributes and hides the rest. For example, with 4
    ''' attributes, controls 1 to 4 are visible and 5 to 10 are hidden. A count of 0 hides all ten.
    ''' </summary>
    Public Sub SetVisibleValueForValueOptionsAndLabels(ByRef alNumberOfAttributes As Integer)
        Dim llIndex As Integer

        For llIndex = 1 To 10
            mrbtnRadioButtons(llIndex).Visible = (alNumberOfAttributes >= llIndex)
            mlblColorLabels(llIndex).Visible = (alNumberOfAttributes >= llIndex)
        Next
    End Sub

    ''' <summary>
    ''' Each of the ten radio handlers records its fixed category index and refreshes the current
    ''' paint colour from the primary user-defined model.
    ''' </summary>
    Private Sub rbtnOne_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnOne.Click
        CurrentAttributeIndex = 1
        CurrentAttibuteColor = gcolInformationSets.PrimaryInformationSet.UserDefinedModel(CurrentAttributeIndex)
    End Sub
    Private Sub rbtnTwo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnTwo.Click
        CurrentAttributeIndex = 2
        CurrentAttibuteColor = gcolInformationSets.PrimaryInformationSet.UserDefinedModel(CurrentAttributeIndex)
    End Sub
    Private Sub rbtnThree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnThree.Click
        CurrentAttributeIndex = 3
        CurrentAttibuteColor = gcolInformationSets.PrimaryInformationSet.UserDefinedModel(CurrentAttributeIndex)
    End Sub
    Private Sub rbtnFour_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnFour.Click
        CurrentAttributeIndex = 4
        CurrentAttibuteColor = gcolInformationSets.PrimaryInformationSet.UserDefinedModel(CurrentAttributeIndex)
    End Sub
    Private Sub rbtnFive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnFive.Click
        CurrentAttributeIndex = 5
        CurrentAttibuteColor = gcolInformationSets.PrimaryInformationSet.UserDefinedModel(CurrentAttributeIndex)
    End Sub
    Private Sub rbtnSix_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnSix.Click
        CurrentAttributeIndex = 6
        CurrentAttibuteColor = gcolInformationSets.PrimaryInformationSet.UserDefinedModel(CurrentAttributeIndex)
    End Sub
    Private Sub rbtnSeven_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnSeven.Click
        CurrentAttributeIndex = 7
        CurrentAttibuteColor = gcolInformationSets.PrimaryInformationSet.UserDefinedModel(CurrentAttributeIndex)
    End Sub
    Private Sub rbtnEight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnEight.Click
        CurrentAttributeIndex = 8
        CurrentAttibuteColor = gcolInformationSets.PrimaryInformationSet.UserDefinedModel(CurrentAttributeIndex)
    End Sub
    Private Sub rbtnNine_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnNine.Click
        CurrentAttributeIndex = 9
        CurrentAttibuteColor = gcolInformationSets.PrimaryInformationSet.UserDefinedModel(CurrentAttributeIndex)
    End Sub
    Private Sub rbtnTen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rbtnTen.Click
        CurrentAttributeIndex = 10
        CurrentAttibuteColor = gcolInformationSets.PrimaryInformationSet.UserDefinedModel(CurrentAttributeIndex)
    End Sub

    ''' <summary>
    ''' Opens the colour dialog seeded with the category's current colour. On OK it stores the
    ''' choice back as RGB, repaints the swatches, saves the colours to the model and database,
    ''' rebuilds the legend and redraws. Cancelling changes nothing.
    ''' </summary>
    Public Sub SetAttributeIndexColor(ByRef adbSADAFile As DAO.Database, ByRef aclsStandardUserModel As clsStandardUserGridModel, ByRef alAttributeIndex As Integer, ByRef alblColorLabels() As System.Windows.Forms.Label, ByRef alColors() As Integer, ByRef acolLegends As colLegends)
        Dim lclsColorConversion As New clsColorConversion

        ColorDialog1.Color = Color.FromArgb(lclsColorConversion.ConvertRGBValuesToARGBValues(alColors(alAttributeIndex), 255))
        ColorDialog1.SolidColorOnly = False
        ColorDialog1.FullOpen = False

        If ColorDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' ToArgb includes alpha, so the colour is converted back to the RGB form used
            ' everywhere else in the arrays.
            alColors(alAttributeIndex) = lclsColorConversion.ConvertARGBValuesToRGBValues(ColorDialog1.Color.ToArgb)
            SetLabelColors(alblColorLabels, alColors)
            UpdateUserModelColors(adbSADAFile, aclsStandardUserModel, alColors)
            GenerateANewLegend(aclsStandardUserModel, acolLegends)
            RefreshThePicture()
        End If
    End Sub

    ''' <summary>
    ''' Writes the whole colour array through whichever model kind is active, persisting it through
    ''' the DAO database.
    ''' </summary>
    Public Sub UpdateUserModelColors(ByRef adbSADAFile As DAO.Database, ByRef aclsStandardUserModel As clsStandardUserGridModel, ByRef alColors() As Integer)
        If aclsStandardUserModel.IsGeobayesian Then
            aclsStandardUserModel.GeobayesianModel.UpdateAttributeColorsViaAnArray(adbSADAFile, alColors)
        End If
        If aclsStandardUserModel.IsStandardGrid Then
            aclsStandardUserModel.UserDefinedModel.UpdateAttributeColorsViaAnArray(adbSADAFile, alColors)
        End If
    End Sub

    ''' <summary>
    ''' Each swatch click opens the colour picker for its fixed category index on the primary model,
    ''' using this form's cached colour array.
    ''' </summary>
    Private Sub lblOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOne.Click
        SetAttributeIndexColor(gclsDataQueryTools.SADAFile, gcolInformationSets.PrimaryInformationSet.UserDefinedModel, 1, mlblColorLabels, mlAttributeColors, gcolLegends)
    End Sub

    Private Sub lblTwo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTwo.Click
        SetAttributeIndexColor(gclsDataQueryTools.SADAFile, gcolInformationSets.PrimaryInformationSet.UserDefinedModel, 2, mlblColorLabels, mlAttributeColors, gcolLegends)
    End Sub

    Private Sub lblThree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblThree.Click
        SetAttributeIndexColor(gclsDataQueryTools.SADAFile, gcolInformationSets.PrimaryInformationSet.UserDefinedModel, 3, mlblColorLabels, mlAttributeColors, gcolLegends)
    End Sub

    Private Sub lblFour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFour.Click
        SetAttributeIndexColor(gclsDataQueryTools.SADAFile, gcolInformationSets.PrimaryInformationSet.UserDefinedModel, 4, mlblColorLabels, mlAttributeColors, gcolLegends)
    End Sub

    Private Sub lblFive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFive.Click
        SetAttributeIndexColor(gclsDataQueryTools.SADAFile, gcolInformationSets.PrimaryInformationSet.UserDefinedModel, 5, mlblColorLabels, mlAttributeColors, gcolLegends)
    End Sub

    Private Sub lblSix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSix.Click
        SetAttributeIndexColor(gclsDataQueryTools.SADAFile, gcolInformationSets.PrimaryInformationSet.UserDefinedModel, 6, mlblColorLabels, mlAttributeColors, gcolLegends)
    End Sub

    Private Sub lblSeven_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSeven.Click
        SetAttributeIndexColor(gclsDataQueryTools.SADAFile, gcolInformationSets.PrimaryInformationSet.UserDefinedModel, 7, mlblColorLabels, mlAttributeColors, gcolLegends)
    End Sub

    Private Sub lblEight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblEight.Click
        SetAttributeIndexColor(gclsDataQueryTools.SADAFile, gcolInformationSets.PrimaryInformationSet.UserDefinedModel, 8, mlblColorLabels, mlAttributeColors, gcolLegends)
    End Sub

    Private Sub lblNine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNine.Click
        SetAttributeIndexColor(gclsDataQueryTools.SADAFile, gcolInformationSets.PrimaryInformationSet.UserDefinedModel, 9, mlblColorLabels, mlAttributeColors, gcolLegends)
    End Sub

    Private Sub lblTen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTen.Click
        SetAttributeIndexColor(gclsDataQueryTools.SADAFile, gcolInformationSets.PrimaryInformationSet.UserDefinedModel, 10, mlblColorLabels, mlAttributeColors, gcolLegends)
    End Sub

    ''' <summary>
    ''' Adds a category. A standard grid asks for one value through the cutoff editor, and a
    ''' geobayesian model asks for two values through the beta distribution dialog. The new category
    ''' gets a default colour, and then the model table, cached arrays, legend and picture are
    ''' rebuilt. An early exit on the cap, a duplicate or a browse-only dialog leaves the undo
    ''' history in place.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Dim llIndex As Integer
        Dim lbCancelSelected As Boolean
        Dim lbJustBrowsing As Boolean
        Dim ldFirstAttribute, ldSecondAttribute As Double
        Dim lfrmCutoffEditor As New frmEditCutoff
        Dim lnewColor As Integer
        Dim lfrmBetaDistributionChoices As frmBetaDistributionChoices

        ' Both values start at the same large negative literal before a dialog returns the user's
        ' entries.
        ldFirstAttribute = -1.0E+20

        ldSecondAttribute = -1.0E+20
        If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.IsStandardGrid Then
            ' The count is compared for equality with the configured maximum, so adding stops once
            ' that maximum is reached.
            If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UserDefinedModel.StandardUserAttributes.NumberOfAttributes = mclsSADAConstants.DataManagementConstants.MaximumNumberOfUserCategories Then
                MsgBox("You can have at most " & mclsSADAConstants.DataManagementConstants.MaximumNumberOfUserCategories & " values.")
                Exit Sub
            Else
                lfrmCutoffEditor.ShowCutoffEditor("New category", ldFirstAttribute, lbJustBrowsing)
                If Not lbJustBrowsing Then
                    For llIndex = 1 To gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UserDefinedModel.StandardUserAttributes.NumberOfAttributes
                        ' Duplicates are detected by exact Double equality, so 0.5 and 0.50000001
                        ' count as distinct values.
                        If ldFirstAttribute = gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UserDefinedModel.StandardUserAttributes.FirstAttribute(llIndex) Then
                            MsgBox("You are already using this value.")
                            Exit Sub
                        End If
                    Next
                    ' For a standard grid, the second attribute always mirrors the first.
                    ldSecondAttribute = ldFirstAttribute
                    ' RGB(0, 0, 255) gives pure blue as the starting colour. The user can change
                    ' it afterwards through the swatch.
                    lnewColor = RGB(0, 0, 255)
                    gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UserDefinedModel.AddANewAttribute(gclsDataQueryTools.SADAFile, ldFirstAttribute, ldSecondAttribute, lnewColor)
                    ' The attributes table is rebuilt only after the attribute has been added to
                    ' the model, so the table includes the new row.
                    gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UserDefinedModel.ConstructUserDefinedAttributesTable(gclsDataQueryTools.SADAFile, lbCancelSelected)
                    SetValueOptionsAndLabels(gcolInformationSets.PrimaryInformationSet.UserDefinedModel, mdFirstAttributeValues, mdSecondAttributeValues, mlAttributeColors, mrbtnRadioButtons, mlblColorLabels, mclsSADAConstants)
                    GenerateANewLegend(gcolInformationSets.PrimaryInformationSet.UserDefinedModel, gcolLegends)
                    RefreshThePicture()
                End If
            End If
        End If

        If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.IsGeobayesian Then
            ' Geobayesian models are capped at 10 values here, matching the ten radio buttons and
            ' labels.
            If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.GeobayesianModel.AlphaBetaData.NumberOfValues = 10 Then
                MsgBox("You can have at most 10 values.")
                Exit Sub
            End If
            lfrmBetaDistributionChoices = New frmBetaDistributionChoices
            lfrmBetaDistributionChoices.ShowTheForm(ldFirstAttribute, ldSecondAttribute, lbJustBrowsing)

            If Not lbJustBrowsing Then
                lnewColor = RGB(0, 0, 255)
                gcolInformationSets.PrimaryInformationSet.UserDefinedModel.GeobayesianModel.AddANewAttribute(gclsDataQueryTools.SADAFile, ldFirstAttribute, ldSecondAttribute, lnewColor)
                gcolInformationSets.PrimaryInformationSet.UserDefinedModel.GeobayesianModel.UpdateAlphaAndBetaAttributeTable(gclsDataQueryTools.SADAFile)
                SetValueOptionsAndLabels(gcolInformationSets.PrimaryInformationSet.UserDefinedModel, mdFirstAttributeValues, mdSecondAttributeValues, mlAttributeColors, mrbtnRadioButtons, mlblColorLabels, mclsSADAConstants)
                GenerateANewLegend(gcolInformationSets.PrimaryInformationSet.UserDefinedModel, gcolLegends)
                RefreshThePicture()
            End If
        End If
        ' The attribute list changed, so undo snapshots taken against the old list are discarded.
        AttributeUndoCollection = New colArrayClasses
        NumberOfUserModelEdits = 0
    End Sub

    ''' <summary>
    ''' Replaces the model's legend in the collection: the old entry is removed by name, then the
    ''' regenerated legend is added under its own key. A geobayesian model keeps two legends,
    ''' probability and variance, and both are replaced.
    ''' </summary>
    Public Sub GenerateANewLegend(ByRef aclsCurrentStandardUserGrid As clsStandardUserGridModel, ByRef acolLegends As colLegends)
        Dim lclsLegend As clsLegend
        lclsLegend = New clsLegend
        If aclsCurrentStandardUserGrid.IsStandardGrid Then
            acolLegends.Remove(aclsCurrentStandardUserGrid.UserDefinedModel.MyLegendName)
            lclsLegend = aclsCurrentStandardUserGrid.UserDefinedModel.GenerateLegendBasedOnAttributeValues()
            acolLegends.Add(lclsLegend, lclsLegend.Key)
        End If
        If aclsCurrentStandardUserGrid.IsGeobayesian Then
            acolLegends.Remove(aclsCurrentStandardUserGrid.GeobayesianModel.MyProbabilityLegendName)
            acolLegends.Remove(aclsCurrentStandardUserGrid.GeobayesianModel.MyVarianceLegendName)

            lclsLegend = aclsCurrentStandardUserGrid.GeobayesianModel.GenerateProbabilityLegendBasedOnAttributeValues()
            acolLegends.Add(lclsLegend, lclsLegend.Key)
            lclsLegend = aclsCurrentStandardUserGrid.GeobayesianModel.GenerateVarianceLegendBasedOnAttributeValues()
            acolLegends.Add(lclsLegend, lclsLegend.Key)
        End If
    End Sub

    ''' <summary>
    ''' Edits the selected category. A standard grid edits its single value through the cutoff
    ''' editor; a geobayesian model edits its probability and beta pair. The category keeps its
    ''' current colour, the node values and attribute table are recomputed, and then the form,
    ''' legend and picture refresh.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim llIndex As Integer
        Dim lbCancelSelected As Boolean
        Dim lbJustBrowsing As Boolean
        Dim ldFirstAttribute, ldSecondAttribute As Double
        Dim lfrmCutoffEditor As New frmEditCutoff
        Dim lfrmBetaDistributionChoices As frmBetaDistributionChoices
        Dim lclsGeobayesianModel As clsGeobayesianModel

        If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.IsStandardGrid Then
            Dim lclsUserDefinedMap As clsUserDefinedMap
            lclsUserDefinedMap = gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UserDefinedModel
            ' The dialog is seeded with the selected category's current value.
            ldFirstAttribute = lclsUserDefinedMap.StandardUserAttributes.FirstAttribute(CurrentAttributeIndex)
' Execution returns here when the entered value is out of range, so the user is asked again until
' the value is valid or the dialog is closed in browse mode.
TryAgain:
            lfrmCutoffEditor.ShowCutoffEditor("New category", ldFirstAttribute, lbJustBrowsing)

            If Not lbJustBrowsing Then
                ' Subtypes 2 and 9 are the ones the messages tie to probability and habitat
                ' quality maps. Both accept only values from 0 to 1, so for example 1.2 loops back
                ' to the editor.
                Select Case gcolInformationSets.PrimaryInformationSet.UserDefinedModel.DataSubtype
                    Case 2
                        If ldFirstAttribute < 0 Or ldFirstAttribute > 1 Then
                            MsgBox("You must choose a value between 0 to 1 for probability maps.")
                            GoTo TryAgain
                        End If

                    Case 9
                        If ldFirstAttribute < 0 Or ldFirstAttribute > 1 Then
                            MsgBox("You must choose a value between 0 to 1 for habitat quality maps.")
                            GoTo TryAgain
                        End If
                End Select

                ldSecondAttribute = ldFirstAttribute
                For llIndex = 1 To lclsUserDefinedMap.StandardUserAttributes.NumberOfAttributes
                    ' The selected category is skipped, so re-entering its own value does not
                    ' count as a duplicate.
                    If ldFirstAttribute = lclsUserDefinedMap.StandardUserAttributes.FirstAttribute(llIndex) And Not llIndex = CurrentAttributeIndex Then
                        MsgBox("This attribute value already exists.")
                        Exit Sub
                    End If
                Next
                ' When nothing changed, the handler exits before any database write. That also
                ' keeps the existing undo history.
                If ldFirstAttribute = lclsUserDefinedMap.StandardUserAttributes.FirstAttribute(CurrentAttributeIndex) And ldSecondAttribute = lclsUserDefinedMap.StandardUserAttributes.SecondAttribute(CurrentAttributeIndex) Then
                    Exit Sub
                End If

                ' Passes the existing colour so that only the values change.
                lclsUserDefinedMap.EditAnAttribute(gclsDataQueryTools.SADAFile, ldFirstAttribute, ldSecondAttribute, mlAttributeColors(CurrentAttributeIndex), CurrentAttributeIndex)
                ' Node values are refreshed before the table is rebuilt, so both reflect the
                ' edited category.
                lclsUserDefinedMap.UpdateNodeAttributeValues()
                lclsUserDefinedMap.ConstructUserDefinedAttributesTable(gclsDataQueryTools.SADAFile, lbCancelSelected)
                SetValueOptionsAndLabels(gcolInformationSets.PrimaryInformationSet.UserDefinedModel, mdFirstAttributeValues, mdSecondAttributeValues, mlAttributeColors, mrbtnRadioButtons, mlblColorLabels, mclsSADAConstants)
                GenerateANewLegend(gcolInformationSets.PrimaryInformationSet.UserDefinedModel, gcolLegends)
                RefreshThePicture()
            End If
        End If

        If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.IsGeobayesian Then
            lclsGeobayesianModel = gcolInformationSets.PrimaryInformationSet.UserDefinedModel.GeobayesianModel

            lfrmBetaDistributionChoices = New frmBetaDistributionChoices
            ' The dialog is seeded with the current probability and beta of the selected category.
            ldFirstAttribute = lclsGeobayesianModel.AlphaBetaData.Probability(CurrentAttributeIndex)

            ldSecondAttribute = lclsGeobayesianModel.AlphaBetaData.beta(CurrentAttributeIndex)
            lfrmBetaDistributionChoices.ShowTheForm(ldFirstAttribute, ldSecondAttribute, lbJustBrowsing)
            ' The unchanged check runs before the browse check, so closing the dialog with
            ' untouched values exits here in either case.
            If ldFirstAttribute = lclsGeobayesianModel.AlphaBetaData.Probability(CurrentAttributeIndex) And ldSecondAttribute = lclsGeobayesianModel.AlphaBetaData.beta(CurrentAttributeIndex) Then
                Exit Sub
            End If
            If Not lbJustBrowsing Then
                ' After editing the attribute, the per-node probability and variance are
                ' recomputed, and then the alpha/beta table is written.
                lclsGeobayesianModel.EditAnAttribute(gclsDataQueryTools.SADAFile, ldFirstAttribute, ldSecondAttribute, mlAttributeColors(CurrentAttributeIndex), CurrentAttributeIndex)
                lclsGeobayesianModel.UpdateProbabilityAndVarianceForEachNode()
                lclsGeobayesianModel.UpdateAlphaAndBetaAttributeTable(gclsDataQueryTools.SADAFile)
                SetValueOptionsAndLabels(gcolInformationSets.PrimaryInformationSet.UserDefinedModel, mdFirstAttributeValues, mdSecondAttributeValues, mlAttributeColors, mrbtnRadioButtons, mlblColorLabels, mclsSADAConstants)
                GenerateANewLegend(gcolInformationSets.PrimaryInformationSet.UserDefinedModel, gcolLegends)
                RefreshThePicture()
            End If
        End If
        AttributeUndoCollection = New colArrayClasses
        NumberOfUserModelEdits = 0
    End Sub

    ''' <summary>
    ''' Deletes the selected category after a confirmation and the choice of a replacement category,
    ''' then refreshes the model tables, form, legend and picture. Each model kind requires more
    ''' than 2 values, so a model with 3 values can drop to 2 but no lower.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim llReplacementIndex, lnRet As Integer
        Dim lbCancelSelected As Boolean
        Dim lclsAlphaBetaData As clsAlphaBetaData
        Dim lclsGeobayesianModel As clsGeobayesianModel
        Dim lfrmChooseReplacementValue As frmChooseReplacementValue
        If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.IsStandardGrid Then
            If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UserDefinedModel.StandardUserAttributes.NumberOfAttributes <= 2 Then
                MsgBox("You must have at least 2 values.")
                Exit Sub
            End If
            ' The prompt shows the cached first value of the category, which for a geobayesian
            ' model is the rounded probability.
            lnRet = MsgBox("Are you sure you wish to delete attribute = " & CStr(mdFirstAttributeValues(CurrentAttributeIndex)) & "?", MsgBoxStyle.YesNo)
            If lnRet = MsgBoxResult.No Then
                Exit Sub
            End If
            lfrmChooseReplacementValue = New frmChooseReplacementValue
            ' The dialog returns the chosen replacement index through llReplacementIndex. That
            ' index is passed to DeleteAnAttribute together with the deleted index.
            lfrmChooseReplacementValue.ShowTheForm(gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UserDefinedModel.StandardUserAttributes, CurrentAttributeIndex, llReplacementIndex, gfrmTheMainForm)
            gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UserDefinedModel.DeleteAnAttribute(gclsDataQueryTools.SADAFile, CurrentAttributeIndex, llReplacementIndex)
            gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UserDefinedModel.ConstructUserDefinedAttributesTable(gclsDataQueryTools.SADAFile, lbCancelSelected)
            ' After the attributes table is rebuilt, the map index table is written so stored node
            ' indexes match the shortened list.
            gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UserDefinedModel.UpdateMapIndexTable(gclsDataQueryTools.SADAFile, lbCancelSelected)

        End If
        If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.IsGeobayesian Then

            If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.GeobayesianModel.AlphaBetaData.NumberOfValues <= 2 Then
                MsgBox("You must have at least 2 values.")
                Exit Sub
            End If
            lnRet = MsgBox("Are you sure you wish to delete attribute = " & CStr(mdFirstAttributeValues(CurrentAttributeIndex)) & "?", MsgBoxStyle.YesNo)
            If lnRet = MsgBoxResult.No Then
                Exit Sub
            End If
            lfrmChooseReplacementValue = New frmChooseReplacementValue
            lclsGeobayesianModel = gcolInformationSets.PrimaryInformationSet.UserDefinedModel.GeobayesianModel
            lclsAlphaBetaData = lclsGeobayesianModel.AlphaBetaData
            lfrmChooseReplacementValue.ShowTheForm(lclsAlphaBetaData, CurrentAttributeIndex, llReplacementIndex, gfrmTheMainForm)
            ' The alpha/beta data passed to the dialog is assigned back to the model before the
            ' delete runs.
            lclsGeobayesianModel.AlphaBetaData = lclsAlphaBetaData
            gcolInformationSets.PrimaryInformationSet.UserDefinedModel.GeobayesianModel.DeleteAnAttribute(gclsDataQueryTools.SADAFile, CurrentAttributeIndex, llReplacementIndex)
            gcolInformationSets.PrimaryInformationSet.UserDefinedModel.GeobayesianModel.UpdateProbabilityAndVarianceForEachNode()
            gcolInformationSets.PrimaryInformationSet.UserDefinedModel.GeobayesianModel.UpdateAlphaAndBetaAttributeTable(gclsDataQueryTools.SADAFile)
        End If

        ' This rebuild runs for both model kinds. It runs only when no early exit happened above.
        SetValueOptionsAndLabels(gcolInformationSets.PrimaryInformationSet.UserDefinedModel, mdFirstAttributeValues, mdSecondAttributeValues, mlAttributeColors, mrbtnRadioButtons, mlblColorLabels, mclsSADAConstants)
        GenerateANewLegend(gcolInformationSets.PrimaryInformationSet.UserDefinedModel, gcolLegends)
        RefreshThePicture()
        AttributeUndoCollection = New colArrayClasses
        NumberOfUserModelEdits = 0
    End Sub

    ''' <summary>
    ''' Redraws the user-defined model plot through the main form, but only while the event flag
    ''' allows it. Before drawing, it points the legend key for this plot and ChemicalID at the
    ''' model's legend; a geobayesian model uses its probability legend.
    ''' </summary>
    Public Sub RefreshThePicture()
        If mbThisFormIsPermittedToRespondToEvents Then
            Dim lPictureContent As Integer
            lPictureContent = clsPictureTypes.UserDefinedModelPlot
            If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.IsStandardGrid Then
                gsLegendKey(lPictureContent, ChemicalID) = gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UserDefinedModel.MyLegendName
            End If
            If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.IsGeobayesian Then
                gsLegendKey(lPictureContent, ChemicalID) = gcolInformationSets.PrimaryInformationSet.UserDefinedModel.GeobayesianModel.MyProbabilityLegendName
            End If
            ' The main form's mapping routine does the full redraw, and the steps window then
            ' updates its document format controls.
            gfrmTheMainForm.InitiateMajorMappingFunctions(lPictureContent, Nothing, gcolResultDocuments.TemporaryLogFile, glPreviousPictureContent)
            gfrmStepsWindow.SetDocumentFormatEnabledProperties(glPictureContent, gbANullPictureIsPresent)
        End If
    End Sub

    ''' <summary>
    ''' Toggles canvas paint mode, and each toggle starts a fresh undo history. Entering the mode
    ''' redraws, takes the current paint colour and enables Undo. Leaving it writes the map index
    ''' table, recomputes node attribute values and redraws, so painted changes are stored only when
    ''' the user presses Done.
    ''' </summary>
    Private Sub cmdPaint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPaint.Click
        gclsCanvasEvents.InEditUserModelMode = Not gclsCanvasEvents.InEditUserModelMode
        gclsCanvasEvents.EditingUserModelInProgress = False
        AttributeUndoCollection = New colArrayClasses
        NumberOfUserModelEdits = 0
        If gclsCanvasEvents.InEditUserModelMode Then
            RefreshThePicture()
            CurrentAttibuteColor = gcolInformationSets.PrimaryInformationSet.UserDefinedModel(CurrentAttributeIndex)
            cmdUndo.Enabled = True
            cmdPaint.Text = "Done"
        Else
            cmdPaint.Text = "Paint"
            cmdUndo.Enabled = False
            gclsCanvasEvents.EditingUserModelInProgress = False
            gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UpdateMapIndexTable(gclsDataQueryTools.SADAFile)
            gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UpdateTheNodeAttributeValues()
            RefreshThePicture()
        End If
        ' The main form's menus and toolbar follow the new mode.
        gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
    End Sub

    Private Sub rbtnSmallBrush_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnSmallBrush.Click
        ' Value 1 matches the constructor default, so the small brush is selected when the form
        ' opens.
        PaintToolSelection = 1
    End Sub
    Private Sub rbtnMediumBrush_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnMediumBrush.Click
        PaintToolSelection = 2
    End Sub

    Private Sub rbtnLargeBrush_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnLargeBrush.Click
        PaintToolSelection = 3
    End Sub
    Private Sub rbtnXLargeBrush_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnXLargeBrush.Click
        PaintToolSelection = 4
    End Sub

    Private Sub rbtnPaintBucket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnPaintBucket.Click
        PaintToolSelection = 5
    End Sub

    ''' <summary>
    ''' Restores the most recent paint snapshot. The snapshot key cycles through "1" to "5" as
    ''' NumberOfUserModelEdits Mod 5, with 0 mapped to 5. For example, after 7 edits the key is "2",
    ''' and after 5 edits it is "5". Nothing happens when the collection is empty.
    ''' </summary>
    Private Sub cmdUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUndo.Click
        If AttributeUndoCollection.Count > 0 Then
            Dim lsKey As String
            Dim llLastID As Integer
            llLastID = NumberOfUserModelEdits Mod 5
            If llLastID = 0 Then
                llLastID = 5
            End If

            If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.IsGeobayesian Then
                ' The model receives a clone, so it owns an array separate from the snapshot that
                ' is about to be removed.
                gcolInformationSets.PrimaryInformationSet.UserDefinedModel.GeobayesianModel.AttributeIndexesForEachNode = CType(AttributeUndoCollection(CStr(llLastID)).ArrayValues.Clone, Integer())
            End If
            If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.IsStandardGrid Then

                gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UserDefinedModel.AttributeIndexesForEachNode = CType(AttributeUndoCollection(CStr(llLastID)).ArrayValues.Clone, Integer())
            End If
            lsKey = CStr(llLastID)
            AttributeUndoCollection.Remove(lsKey)
            ' Lowering the count makes the next undo use the previous key in the cycle.
            NumberOfUserModelEdits = NumberOfUserModelEdits - 1
            If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.IsGeobayesian Then
                gcolInformationSets.PrimaryInformationSet.UserDefinedModel.GeobayesianModel.UpdateProbabilityAndVarianceForEachNode()
            End If

            If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.IsStandardGrid Then
                gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UserDefinedModel.UpdateNodeAttributeValues()
            End If
            Dim lclsSpatialMapper As clsSpatialMapper
            lclsSpatialMapper = New clsSpatialMapper
            ' Only the current layer is redrawn onto the viewer bitmap, not the whole picture
            ' through RefreshThePicture.
            RefreshJustThisLayer(lclsSpatialMapper, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gcolInformationSets.PrimaryInformationSet.UserDefinedModel, gfrmGraphicsViewer.GraphicsPicturebox, gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayerZOrder)
        End If
    End Sub

    ''' <summary>
    ''' Draws one rectangle per grid block of the given layer, so NumberOfX times NumberOfY
    ''' rectangles in all. For each row and column it finds the node's slot in the flat node array
    ''' and that node's attribute index, looks up the category colour, and paints the block's bounds
    ''' with it at alpha 255.
    ''' </summary>
    Public Sub RefreshJustThisLayer(ByRef aclsSpatialMapper As clsSpatialMapper, ByRef aBitmapToDrawOn As System.Drawing.Bitmap, ByRef aAssociatedGraphics As System.Drawing.Graphics, ByRef aclsCurrentStandardGrid As clsStandardUserGridModel, ByRef apbxPictureBox As System.Windows.Forms.PictureBox, ByRef alLayerId As Integer)
        Dim llIndexInSingleArray As Integer
        Dim ltempRow, ltempCol As Integer
        Dim ltempColor As Integer
        Dim lclsColorConversion As New clsColorConversion
        Dim lcolor As System.Drawing.Color
        Dim ltempBounds As System.Drawing.RectangleF
        With aclsCurrentStandardGrid
            For ltempRow = 1 To .GridDefinition.NumberOfY
                For ltempCol = 1 To .GridDefinition.NumberOfX
                    llIndexInSingleArray = .GridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(alLayerId, ltempRow, ltempCol)
                    ltempBounds = .GridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(ltempRow, ltempCol)
                    If .IsGeobayesian Then
                        ' The node's stored attribute index selects the colour entry, so indexes
                        ' must stay within 1 to the attribute count.
                        ltempColor = .GeobayesianModel.AlphaBetaData.color(aclsCurrentStandardGrid.GeobayesianModel.AttributeIndexesForEachNode(llIndexInSingleArray))
                    End If
                    If .IsStandardGrid Then
                        ltempColor = .UserDefinedModel.StandardUserAttributes.Color(aclsCurrentStandardGrid.UserDefinedModel.AttributeIndexesForEachNode(llIndexInSingleArray))
                    End If

                    lcolor = Color.FromArgb(lclsColorConversion.ConvertRGBValuesToARGBValues(ltempColor, 255))
                    aclsSpatialMapper.DrawARectangleOnACurrentBitmapWithItsAssociatedGraphicsCanvas(aBitmapToDrawOn, aAssociatedGraphics, ltempBounds, apbxPictureBox, lcolor)
                Next ltempCol
            Next ltempRow
        End With
    End Sub

    ''' <summary>
    ''' Click fires only on user interaction, so the Update methods set PaintThroughAllLayers
    ''' themselves when they change the box in code.
    ''' </summary>
    Private Sub chkPaintOnAllLayers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPaintOnAllLayers.Click
        PaintThroughAllLayers = chkPaintOnAllLayers.Checked
    End Sub

    ''' <summary>
    ''' Resizing passes this form's geometry to every step window so they all share one size and
    ''' position.
    ''' </summary>
    Private Sub frmStepEditUserModel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If (gclsStepForms IsNot Nothing) Then
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If

    End Sub

    ''' <summary>
    ''' Moving the form passes the same geometry so the other step windows follow it.
    ''' </summary>
    Private Sub ThisFormJustGotMovede(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        If (gclsStepForms IsNot Nothing) Then
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub

    '   PURPOSE:  To call the on-line help routine and display the appropriate help file
    '       when the user clicks on the help button.  Program calls
    '       modHelpManagement subroutine ShowHelpFile to find and display the proper
    '       help resource file, depending upon the value of the CommandButton Tag
    '       property (for point and click help)
    '       See modHelpManagement for further information
    Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        Call ShowHelpFile(Me, cmdHelp.Tag)

    End Sub

End Class
