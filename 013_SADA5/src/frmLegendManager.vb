' Lets the user pick, create, delete and edit the color legends in a shared legend collection, and
' assign the chosen legend to the current picture and chemical slot. ShowTheForm stores the
' collection and the key matrix, then runs a fixed sequence: UpdateLegendNames fills the dropdown,
' GenerateFormView loads the selected legend, attaches the drawing surface and fills the controls,
' and SetFormControls shows and stacks the option groups for the legend's style. Before the form
' switches legends or applies one, UpdateCurrentLegend validates the fixed limits and copies the
' control values back into the legend. The dropdown always ends with four "(New ...)" entries, and
' GenerateFormView finds them by their offset from the end. mclsCurrentlySelectedLegend, mMyBitmap
' and mMyGraphicsCanvas are shared by most handlers.
Option Strict Off
Option Explicit On
Partial Friend Class frmLegendManager
	Inherits System.Windows.Forms.Form
    Const mclHelpContextID As Integer = 1016

    ''' <summary>
    ''' Dropdown index of the legend being shown. It is passed ByRef to GenerateFormView and
    ''' UpdateLegendNames, which may change it.
    ''' </summary>
    Private mlLegendId As Integer
    Private mbPaint As Boolean
    Private mlCategoryIndex As Integer
    Private mbDraggingTheColorBand As Boolean
    Private mdReferenceColor As Double
    Private mlReferenceCategory As Integer
    Private mbAllowDelete As Boolean

    'The bitmap that the legend will be drawn to/form
    Private mMyBitmap As System.Drawing.Bitmap
    'The graphics object that will allow us to draw
    'to the legend.
    Private mMyGraphicsCanvas As System.Drawing.Graphics
    '   the legend as it is now
    Private mclsCurrentlySelectedLegend As clsLegend
    ''' <summary>
    ''' Legends keyed by name. Handlers look up the shown legend with Item(cmbLegends.Text), so each
    ''' dropdown text must be a key in this collection.
    ''' </summary>
    Private mcolLegends As colLegends
    ''' <summary>
    ''' Matrix of legend key names, indexed by picture ID and chemical ID. It holds the same array
    ''' reference the caller passed in, so writes from cmdApply and cmdDelete are seen by the
    ''' caller.
    ''' </summary>
    Private msLegendKeys(,) As String
    ''' <summary>
    ''' Used here for its GraphicalConstants, which hold the style values that SetFormControls
    ''' compares against.
    ''' </summary>
    Private mclsSADAConstants As New clsSADAConstants

    'The position of the legend key in the matrix of legend keys
    Private mlPictureID As Integer
    ''' <summary>
    ''' Second index into msLegendKeys, paired with mlPictureID, which is the first.
    ''' </summary>
    Private mlChemicalID As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shows only the groups that fit the legend's style and editability. It then stacks the
    ''' visible ones in one column starting at left 128, top 40, moving down by each control's
    ''' height plus 5. For example, if the transparency group is visible and 50 high, the next
    ''' visible control is placed at top 40 + 50 + 5 = 95. Hidden controls take up no space.
    ''' </summary>
    Public Sub SetFormControls(ByRef aclsCurrentlySelectedLegend As clsLegend, ByRef aclsSADAConstants As clsSADAConstants)
        Dim bEditable As Boolean
        Dim bTransparent As Boolean
        Dim bEditableNumberNotFound As Boolean
        Dim sngLeft As Single
        Dim sngTop As Single
        Dim dblSpacing As Double

        ' These three legend flags decide which groups appear and whether they can be used.
        bEditable = aclsCurrentlySelectedLegend.Editable
        bTransparent = aclsCurrentlySelectedLegend.TransparencyIsEditable
        bEditableNumberNotFound = aclsCurrentlySelectedLegend.NumberNotFoundEditable
        sngLeft = 128
        sngTop = 40
        dblSpacing = 5
        With aclsSADAConstants.GraphicalConstants
            ' Each Case fixes both which controls are visible and the order in which they are
            ' stacked.
            Select Case aclsCurrentlySelectedLegend.Style
                ' Purely categorical legends offer only transparency, the not-found color and the
                ' category editor, each shown only when its flag allows it.
                Case .PurelyCategoricalPalette
                    chkEvenSpacing.Visible = False
                    chkFixedLegend.Visible = False
                    grpFixedLimits.Visible = False
                    grpOutOfRangeColors.Visible = False
                    grpTransparency.Visible = bTransparent
                    grpNumberNotFoundColor.Visible = bEditableNumberNotFound
                    grpBoxEditCategories.Visible = bEditable

                    If grpTransparency.Visible Then
                        grpTransparency.Left = sngLeft
                        grpTransparency.Top = sngTop
                        sngTop = sngTop + grpTransparency.Height + dblSpacing
                    End If

                    If grpNumberNotFoundColor.Visible Then
                        grpNumberNotFoundColor.Left = sngLeft
                        grpNumberNotFoundColor.Top = sngTop
                        sngTop = sngTop + grpNumberNotFoundColor.Height + dblSpacing
                    End If

                    If grpBoxEditCategories.Visible Then
                        grpBoxEditCategories.Left = sngLeft
                        grpBoxEditCategories.Top = sngTop
                        sngTop = sngTop + grpBoxEditCategories.Height + dblSpacing
                    End If
                    grpNumberNotFoundColor.Enabled = bEditableNumberNotFound
                    grpBoxEditCategories.Enabled = bEditable

                ' Categorical legends stack transparency, even spacing, out-of-range colors and
                ' the category editor, in that order.
                Case .CategoricalPalette
                    chkFixedLegend.Visible = False
                    grpFixedLimits.Visible = False
                    grpNumberNotFoundColor.Visible = False
                    grpTransparency.Visible = bTransparent
                    chkEvenSpacing.Visible = bEditable
                    grpOutOfRangeColors.Visible = bEditable
                    grpBoxEditCategories.Visible = bEditable

                    If grpTransparency.Visible Then
                        grpTransparency.Left = sngLeft
                        grpTransparency.Top = sngTop
                        sngTop = sngTop + grpTransparency.Height + dblSpacing
                    End If

                    If chkEvenSpacing.Visible Then
                        chkEvenSpacing.Left = sngLeft
                        chkEvenSpacing.Top = sngTop
                        sngTop = sngTop + chkEvenSpacing.Height + dblSpacing
                    End If

                    If grpOutOfRangeColors.Visible Then
                        grpOutOfRangeColors.Left = sngLeft
                        grpOutOfRangeColors.Top = sngTop
                        sngTop = sngTop + grpOutOfRangeColors.Height + dblSpacing
                    End If

                    If grpBoxEditCategories.Visible Then
                        grpBoxEditCategories.Left = sngLeft
                        grpBoxEditCategories.Top = sngTop
                        sngTop = sngTop + grpBoxEditCategories.Height + dblSpacing
                    End If

                    grpBoxEditCategories.Enabled = bEditable
                    grpOutOfRangeColors.Enabled = bEditable
                ' Continuous color and grayscale legends stack transparency, the fixed-legend
                ' checkbox, the fixed limits and the out-of-range colors. Category editing and
                ' even spacing are hidden.
                Case .ColorPalette, .GrayScalePalette
                    grpNumberNotFoundColor.Visible = False
                    grpBoxEditCategories.Visible = False
                    chkEvenSpacing.Visible = False
                    chkFixedLegend.Visible = bEditable
                    grpFixedLimits.Visible = bEditable
                    grpTransparency.Visible = bTransparent
                    grpOutOfRangeColors.Visible = bEditable

                    If grpTransparency.Visible Then
                        grpTransparency.Left = sngLeft
                        grpTransparency.Top = sngTop
                        sngTop = sngTop + grpTransparency.Height + dblSpacing
                    End If

                    If chkFixedLegend.Visible Then
                        chkFixedLegend.Left = sngLeft
                        chkFixedLegend.Top = sngTop
                        sngTop = sngTop + chkFixedLegend.Height + dblSpacing
                    End If

                    If grpFixedLimits.Visible Then
                        grpFixedLimits.Left = sngLeft
                        grpFixedLimits.Top = sngTop
                        sngTop = sngTop + grpFixedLimits.Height + dblSpacing
                    End If

                    If grpOutOfRangeColors.Visible Then
                        grpOutOfRangeColors.Left = sngLeft
                        grpOutOfRangeColors.Top = sngTop
                        sngTop = sngTop + grpOutOfRangeColors.Height + dblSpacing
                    End If

                    ' Both groups follow the checkbox state. Because chkFixedLegend_CheckedChanged
                    ' calls this method again, ticking or clearing the box re-enables or disables
                    ' them at once.
                    grpFixedLimits.Enabled = chkFixedLegend.Checked
                    grpOutOfRangeColors.Enabled = bEditable And chkFixedLegend.Checked
            End Select
        End With
        ' Deleting is allowed only for an editable legend that holds no locks.
        cmdDelete.Enabled = aclsCurrentlySelectedLegend.NumberOfLocks = 0 And bEditable
    End Sub
    ''' <summary>
    ''' Widens the range spanned by thresholds 2 and NumberOfCategories-1 by 5% of that span on each
    ''' side. For example, thresholds(2)=10 and thresholds(N-1)=30 give a span of 20, a pad of 1, a
    ''' virtual top of 31 and a virtual bottom of 9.
    ''' </summary>
    Public Sub CalculateVirtualLegendBoundaries(ByRef aclsLegend As clsLegend)
        With aclsLegend
            'Here I want to create virtual boundaries that are a little smaller
            'than the max and min numbers in the legend.
            'I'll then plot the bottom 2.5% of the variation below the bottom line and,
            'the similar top of the categories above the top line.
            'By truncating the graphical display of these numbers,
            'my hope is that the colors will empahsize the differences much better.

            .VirtualCategoryTop = (.CategoryThreshold(.NumberOfCategories - 1) _
                - .CategoryThreshold(2)) * 0.05 + .CategoryThreshold(.NumberOfCategories - 1)
            .VirtualCategoryBottom = .CategoryThreshold(2) - (.CategoryThreshold(.NumberOfCategories - 1) _
                - .CategoryThreshold(2)) * 0.05
        End With
    End Sub
    ''' <summary>
    ''' Applies only when the fixed-legend box is checked. It requires both limits to be filled in
    ''' and the maximum to be strictly greater than the minimum, so 5 and 5 fail. CDbl raises an
    ''' error on non-numeric text, so HalfwayCheckFixedContinuousValues must pass first;
    ''' UpdateCurrentLegend keeps that order. abOk is True only when every check passes.
    ''' </summary>
    Public Sub CheckFixedContinuousValues(ByRef abOk As Boolean)
        abOk = False
        If chkFixedLegend.CheckState = System.Windows.Forms.CheckState.Checked Then
            If txtFixedContinousMaximum.Text = "" Then
                MsgBox("You must specify a numeric value for the fixed continuous maximum.")

                Exit Sub
            End If
            If txtFixedContinousMinimum.Text = "" Then
                MsgBox("You must specify a numeric value for the fixed continuous minimum.")
                Exit Sub
            End If
            If CDbl(txtFixedContinousMaximum.Text) <= CDbl(txtFixedContinousMinimum.Text) Then
                MsgBox("The fixed continuous maximum must be greater than the fixed continuous minimum.")
                Exit Sub
            End If
        End If
        abOk = True
    End Sub
    ''' <summary>
    ''' Either loads an existing legend for display or, when one of the four "(New ...)" entries is
    ''' chosen, opens frmNewLegendName and rebuilds the list.
    ''' </summary>
    Public Sub GenerateFormView(ByRef acolLegends As colLegends, ByRef alLegendId As Long, ByRef aclsSADAConstants As clsSADAConstants)
        Dim lIndex As Integer
        Dim frmNewLegendName As frmNewLegendName

        'Make sure we are not looking at the options for the dropdown list.
        lIndex = cmbLegends.SelectedIndex
        ' The last four items are always the "(New ...)" entries added by UpdateLegendNames. With
        ' six legends the count is 10, so indexes 0 to 5 are legends and indexes 6 to 9 are the
        ' new-palette options.
        If lIndex < cmbLegends.Items.Count - 4 Then
            mclsCurrentlySelectedLegend = mcolLegends.Item(cmbLegends.Text)
        Else
            ' Index Count-4 is "(New Color Palette)". The TypeOfLegend values are matched to
            ' entries as follows: 1 for color, 3 for grayscale, 2 for interval and 4 for
            ' categorical.
            If lIndex = cmbLegends.Items.Count - 4 Then
                'Code goes here to open the form that asks about the category type.
                'and set 1 = TypeOfLegend.  See frmNewLegendName
                frmNewLegendName = New frmNewLegendName
                frmNewLegendName.TypeOfLegend = 1
                frmNewLegendName.ShowDialog()  'Set focus may be more appropriate here.
                If frmNewLegendName.mbCanceled = False Then
                    ' Points at the position the first "(New ...)" entry held before the list is
                    ' rebuilt. On cancel, alLegendId keeps its old value.
                    alLegendId = cmbLegends.Items.Count - 4
                Else
                    frmNewLegendName.Close()
                End If
                'Update legend names, but don't do anything else!
                UpdateLegendNames(acolLegends, alLegendId)
                frmNewLegendName = Nothing
                Exit Sub
            ElseIf lIndex = cmbLegends.Items.Count - 4 + 1 Then
                frmNewLegendName = New frmNewLegendName
                frmNewLegendName.TypeOfLegend = 3
                frmNewLegendName.ShowDialog()
                If frmNewLegendName.mbCanceled = False Then
                    alLegendId = cmbLegends.Items.Count - 4
                Else
                    frmNewLegendName.Close()
                End If
                UpdateLegendNames(acolLegends, alLegendId)
                frmNewLegendName = Nothing
                Exit Sub
            ElseIf lIndex = cmbLegends.Items.Count - 4 + 2 Then
                frmNewLegendName = New frmNewLegendName
                frmNewLegendName.TypeOfLegend = 2
                frmNewLegendName.ShowDialog()
                If frmNewLegendName.mbCanceled = False Then
                    alLegendId = cmbLegends.Items.Count - 4
                Else
                    frmNewLegendName.Close()
                End If
                UpdateLegendNames(acolLegends, alLegendId)
                frmNewLegendName = Nothing
                Exit Sub
            ElseIf lIndex = cmbLegends.Items.Count - 4 + 3 Then
                frmNewLegendName = New frmNewLegendName
                frmNewLegendName.TypeOfLegend = 4
                frmNewLegendName.ShowDialog()
                If frmNewLegendName.mbCanceled = False Then
                    alLegendId = cmbLegends.Items.Count - 4
                Else
                    frmNewLegendName.Close()
                End If
                UpdateLegendNames(acolLegends, alLegendId)
                frmNewLegendName = Nothing
                Exit Sub
            End If
        End If

        ' Reached only for an existing legend. The dropdown index becomes the remembered legend
        ' ID.
        alLegendId = cmbLegends.SelectedIndex

        ' The surface must be attached and the plot range set before the controls are filled and
        ' the legend is drawn.
        SetupLegendForLocalDraw(mclsCurrentlySelectedLegend, Me.pbxLegend, mMyBitmap, _
                                                mMyGraphicsCanvas)

        Call PopulateTheFormParameters(mclsCurrentlySelectedLegend, aclsSADAConstants.GraphicalConstants)

        mclsCurrentlySelectedLegend.DrawLegend()
    End Sub


    ''' <summary>
    ''' Replaces the drawing surface and sets the plot range and layout for the legend. The canvas
    ''' is disposed first, so repeated calls, such as one per transparency scroll, release the old
    ''' graphics object before making a new one.
    ''' </summary>
    Public Sub SetupLegendForLocalDraw(ByRef aclsCurrentlySelectedLegend As clsLegend, _
                            ByRef apbxPictureBoxForLegend As PictureBox, _
                            ByRef mABitmapToDrawOn As System.Drawing.Bitmap, _
                            ByRef aGraphicsCanvasToDrawWith As System.Drawing.Graphics)

        '   we need to allocate the bitmap to draw to and
        '   get a graphics canvas to draw the legend on and
        '   make sure the picturebox is set to it
        '************************************************************
        If mMyGraphicsCanvas IsNot Nothing Then mMyGraphicsCanvas.Dispose()
        Call AllocateBitmapNew(mMyBitmap, pbxLegend, True)

        ' The canvas wraps the bitmap just allocated.
        mMyGraphicsCanvas = System.Drawing.Graphics.FromImage(mMyBitmap)
        ' When called with the member fields, the ByRef bitmap and canvas parameters alias
        ' mMyBitmap and mMyGraphicsCanvas. The legend therefore receives the objects created
        ' above, not the ones that existed on entry.
        aclsCurrentlySelectedLegend.LegendPictureBox = apbxPictureBoxForLegend
        aclsCurrentlySelectedLegend.LegendBitmap = mABitmapToDrawOn
        aclsCurrentlySelectedLegend.LegendCanvas = aGraphicsCanvasToDrawWith
        '********************************************************************

        '   read the thresholds and set all the colors
        '****
        aclsCurrentlySelectedLegend.DataPlotMaximum = _
            aclsCurrentlySelectedLegend.CategoryThreshold(aclsCurrentlySelectedLegend.NumberOfCategories)
        aclsCurrentlySelectedLegend.DataPlotMinimum = _
            aclsCurrentlySelectedLegend.CategoryThreshold(1)
        '****
        Dim aclsGraphicalConstants As New clsGraphicalConstants
        ' Styles 2 and 4 use the left 40% of the width for the bar, leave 5% margins at the top
        ' and bottom of the gradient, and draw tick labels from mid-width. A 200x300 box gives a
        ' bar right edge of 80, a gradient from 15 to 285 and labels at x=100. Other styles fill
        ' the whole box and draw no ticks.
        If aclsCurrentlySelectedLegend.Style = 2 Or aclsCurrentlySelectedLegend.Style = 4 Then
            aclsCurrentlySelectedLegend.LegendPositionData.LegendBorderLeft = 0
            aclsCurrentlySelectedLegend.LegendPositionData.LegendBorderRight = aclsCurrentlySelectedLegend.LegendPictureBox.Width * 0.4
            aclsCurrentlySelectedLegend.LegendPositionData.LegendFixedLowerLimitBottom = 0
            aclsCurrentlySelectedLegend.LegendPositionData.LegendFixedLowerLimitTop = 0
            aclsCurrentlySelectedLegend.LegendPositionData.LegendFixedUpperLimitBottom = aclsCurrentlySelectedLegend.LegendPictureBox.Height
            aclsCurrentlySelectedLegend.LegendPositionData.LegendFixedUpperLimitTop = aclsCurrentlySelectedLegend.LegendPictureBox.Height
            aclsCurrentlySelectedLegend.LegendPositionData.LegendGradientBottom = 0.05 * aclsCurrentlySelectedLegend.LegendPictureBox.Height
            aclsCurrentlySelectedLegend.LegendPositionData.LegendGradientTop = 0.95 * aclsCurrentlySelectedLegend.LegendPictureBox.Height
            aclsCurrentlySelectedLegend.LegendPositionData.LegendPictureLeft = 0
            aclsCurrentlySelectedLegend.LegendPositionData.LegendPictureRight = aclsCurrentlySelectedLegend.LegendPictureBox.Width
            ' Top is set to Height and bottom to 0, so positions are measured upward from the
            ' bottom edge. pbxLegend_MouseDown flips the mouse Y to match.
            aclsCurrentlySelectedLegend.LegendPositionData.LegendPictureTop = aclsCurrentlySelectedLegend.LegendPictureBox.Height
            aclsCurrentlySelectedLegend.LegendPositionData.LegendPictureBottom = 0
            aclsCurrentlySelectedLegend.DrawLegendTickMarks = True
            aclsCurrentlySelectedLegend.LegendPositionData.LegendTickLabelLeft = aclsCurrentlySelectedLegend.LegendPictureBox.Width / 2
            aclsCurrentlySelectedLegend.LegendFont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        Else
            aclsCurrentlySelectedLegend.LegendPositionData.LegendBorderLeft = 0
            aclsCurrentlySelectedLegend.LegendPositionData.LegendBorderRight = aclsCurrentlySelectedLegend.LegendPictureBox.Width
            aclsCurrentlySelectedLegend.LegendPositionData.LegendFixedLowerLimitBottom = 0
            aclsCurrentlySelectedLegend.LegendPositionData.LegendFixedLowerLimitTop = 0
            aclsCurrentlySelectedLegend.LegendPositionData.LegendFixedUpperLimitBottom = aclsCurrentlySelectedLegend.LegendPictureBox.Height
            aclsCurrentlySelectedLegend.LegendPositionData.LegendFixedUpperLimitTop = aclsCurrentlySelectedLegend.LegendPictureBox.Height
            aclsCurrentlySelectedLegend.LegendPositionData.LegendGradientBottom = 0
            aclsCurrentlySelectedLegend.LegendPositionData.LegendGradientTop = aclsCurrentlySelectedLegend.LegendPictureBox.Height
            aclsCurrentlySelectedLegend.LegendPositionData.LegendPictureLeft = 0
            aclsCurrentlySelectedLegend.LegendPositionData.LegendPictureRight = aclsCurrentlySelectedLegend.LegendPictureBox.Width
            aclsCurrentlySelectedLegend.LegendPositionData.LegendPictureTop = aclsCurrentlySelectedLegend.LegendPictureBox.Height
            aclsCurrentlySelectedLegend.LegendPositionData.LegendPictureBottom = 0
            aclsCurrentlySelectedLegend.DrawLegendTickMarks = False
        End If
        aclsGraphicalConstants = Nothing
    End Sub
    ''' <summary>
    ''' Checks number format only, and empty text passes. It runs first so that
    ''' CheckFixedContinuousValues can call CDbl without meeting text such as "abc".
    ''' </summary>
    Public Sub HalfwayCheckFixedContinuousValues(ByRef abOk As Boolean)
        abOk = False
        If txtFixedContinousMaximum.Text <> "" Then
            If Not IsNumeric(txtFixedContinousMaximum.Text) Then
                MsgBox("You must use only numeric values for the fixed continuous maximum.")
                Exit Sub
            End If
        End If

        If txtFixedContinousMinimum.Text <> "" Then
            If Not IsNumeric(txtFixedContinousMinimum.Text) Then
                MsgBox("You must use only numeric values for the fixed continuous minimum.")
                Exit Sub
            End If
        End If

        abOk = True
    End Sub
    ''' <summary>
    ''' Insertion sort over thresholds 2 to NumberOfCategories-1; the first and last thresholds are
    ''' never moved. Only CategoryThreshold values are moved, and CategoryColor entries stay at
    ''' their positions. Example: thresholds 0,5,3,9 with N=4. At position 3, value 3 is smaller
    ''' than 5 at position 2, so 5 shifts up and 3 takes position 2, giving 0,3,5,9.
    ''' </summary>
    Public Sub SortTheCategories(ByRef aclsLegend As clsLegend)
        Dim lLoopCounter1 As Integer
        Dim lLoopCounter2 As Integer
        Dim lLoopCounter3 As Integer
        Dim lLoopCounter4 As Integer
        Dim dTempNumber As Double
        Dim lIndex As Integer
        Dim lColor As Integer

        With aclsLegend
            'First we must sort the catgories...
            For lLoopCounter1 = 2 To .NumberOfCategories - 1
                'First, determine if we even need to switch numbers.
                lIndex = 0
                ' This loop stops at the first earlier position holding a larger value. lIndex=1
                ' only when it exits early, so lLoopCounter2 is then the insertion point.
                For lLoopCounter2 = 2 To lLoopCounter1 - 1
                    If .CategoryThreshold(lLoopCounter1) < .CategoryThreshold(lLoopCounter2) Then
                        lIndex = 1
                        Exit For
                    End If
                Next lLoopCounter2
                'Now we must switch the numbers if the category is out of order... the data must be changed also!
                If lIndex = 1 Then
                    dTempNumber = .CategoryThreshold(lLoopCounter1)
                    'Now we must shift all of the upper numbers down...
                    For lLoopCounter3 = lLoopCounter1 - 1 To lLoopCounter2 Step -1
                        .CategoryThreshold(lLoopCounter3 + 1) = .CategoryThreshold(lLoopCounter3)
                    Next lLoopCounter3
                    'Now put the number in the correct place, finally!
                    .CategoryThreshold(lLoopCounter2) = dTempNumber
                End If
            Next lLoopCounter1
        End With
    End Sub
	''' <summary>
	''' Rebuilds the dropdown with every non-editable legend, then every editable one, then the four
	''' "(New ...)" entries. GenerateFormView relies on those four being last and in this order.
	''' </summary>
	Public Sub UpdateLegendNames(ByRef acolLegends As colLegends, ByRef alLegendID As Integer)
		Dim aclsLegend As clsLegend
		
		cmbLegends.Items.Clear()
		
		'First we will add all of the default options...
		For	Each aclsLegend In acolLegends
			If aclsLegend.Editable = False Then cmbLegends.Items.Add(aclsLegend.Key)
		Next aclsLegend
		
		'Second we will add all of the editable legends...
		For	Each aclsLegend In acolLegends
			If aclsLegend.Editable Then cmbLegends.Items.Add(aclsLegend.Key)
		Next aclsLegend
		
		cmbLegends.Items.Add("(New Color Palette)")
		cmbLegends.Items.Add("(New Grayscale Palette)")
		cmbLegends.Items.Add("(New Interval)")
		cmbLegends.Items.Add("(New Categorical)")
		
		'Set the default...
		cmbLegends.SelectedIndex = Min(alLegendID, cmbLegends.Items.Count() - 1)
	End Sub
	Private Sub chkEvenSpacing_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEvenSpacing.CheckStateChanged
        ' Saves the checkbox into the legend, refills the controls, redoes the layout and redraws.
        ' PopulateTheFormParameters writes the same value back to the box, so it raises no further
        ' change.
        mclsCurrentlySelectedLegend.EvenSpacing = chkEvenSpacing.CheckState = System.Windows.Forms.CheckState.Checked
		Call PopulateTheFormParameters(mclsCurrentlySelectedLegend, mclsSADAConstants.GraphicalConstants)
		Call SetFormControls(mclsCurrentlySelectedLegend, mclsSADAConstants)
		mclsCurrentlySelectedLegend.DrawLegend()
	End Sub
	
	''' <summary>
	''' Enables or disables the fixed-limit text boxes and their labels, following the checkbox.
	''' </summary>
	Private Sub chkFixedLegend_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim bEnabled As Boolean
		
        bEnabled = chkFixedLegend.CheckState = System.Windows.Forms.CheckState.Checked
		txtFixedContinousMaximum.Enabled = bEnabled
		txtFixedContinousMinimum.Enabled = bEnabled
		lblMinFixedContinuous.Enabled = bEnabled
		lblFixedContinuousMaximum.Enabled = bEnabled
		lblNumbersLessThanMinimum.Enabled = bEnabled
		Label2.Enabled = bEnabled
		Label1.Enabled = bEnabled
	End Sub
	
	''' <summary>
	''' Saves the edits of the legend being left, then shows the newly selected one.
	''' </summary>
	Private Sub cmbLegends_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbLegends.SelectedIndexChanged
		Dim lLoopCounter1 As Integer
		
		'The only way to select some options will "crash" this things unless we prevent
		'the fool from doing things.
		'=================================================================================================
		If Me.Visible = False Then Exit Sub
		
		Dim bOk As Boolean
		' mclsCurrentlySelectedLegend still refers to the previous legend here, so its edits are
		' stored before GenerateFormView replaces it.
		UpdateCurrentLegend(mclsCurrentlySelectedLegend, mcolLegends, bOk)
		
		' The switch still goes ahead after a failed validation; only the old legend's edits are
		' lost.
		If bOk = False Then
            MsgBox("Due to errors in your input values, changes to your last legend were not recorded.")
		End If
		GenerateFormView(mcolLegends, mlLegendId, mclsSADAConstants)
		
        SetFormControls(mclsCurrentlySelectedLegend, mclsSADAConstants)
	End Sub
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        ShowHelpFile(Me, cmdHelp.Tag)
	End Sub
	
	''' <summary>
	''' The order matters: the dropdown must be filled before GenerateFormView reads its selection,
	''' and GenerateFormView must set mclsCurrentlySelectedLegend before SetFormControls uses it.
	''' </summary>
	Public Sub ShowTheForm(ByRef acolLegends As colLegends, ByRef asLegendKeys(,) As String, ByRef alPictureID As Integer, ByRef alChemicalID As Integer, ByRef afrmOwner As System.Windows.Forms.Form)
        mcolLegends = acolLegends
        msLegendKeys = asLegendKeys
        mlLegendId = 0
        mlPictureID = alPictureID
        mlChemicalID = alChemicalID

        UpdateLegendNames(mcolLegends, mlLegendId)
        GenerateFormView(mcolLegends, mlLegendId, mclsSADAConstants)
        SetFormControls(mclsCurrentlySelectedLegend, mclsSADAConstants)

        'Now we will show the form...
        Me.ShowDialog(afrmOwner)
    End Sub
	
	''' <summary>
	''' Deletes the selected legend and points every matrix slot that used it at the first dropdown
	''' entry.
	''' </summary>
	Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Dim lLoopCounter3 As Integer
        Dim lLoopCounter4 As Integer
        Dim lLoopCounter1 As Integer
        Dim lLoopCounter2 As Integer
        Dim sLegendName As String

        ' Upper bounds of both matrix dimensions. The loops below start at 1, so row and column 0
        ' are not scanned.
        lLoopCounter1 = msLegendKeys.GetUpperBound(0)
        lLoopCounter2 = msLegendKeys.GetUpperBound(1)

        sLegendName = cmbLegends.Text

        'We will not allow the first 6 legends to be deleted...
        If cmbLegends.SelectedIndex < 6 Then Exit Sub

        For lLoopCounter3 = 1 To lLoopCounter1
            For lLoopCounter4 = 1 To lLoopCounter2
                ' Exact, case-sensitive match. For example, a slot holding the selected legend's
                ' key is replaced by the text of item 0.
                If StrComp(msLegendKeys(lLoopCounter3, lLoopCounter4), sLegendName) = 0 Then
                    msLegendKeys(lLoopCounter3, lLoopCounter4) = cmbLegends.Items(0)
                End If
            Next lLoopCounter4
        Next lLoopCounter3

        ' The collection entry is removed only after every reference in the matrix has been
        ' redirected.
        mcolLegends.Remove(sLegendName)

        cmbLegends.SelectedIndex = 0
        mlLegendId = 0
        UpdateLegendNames(mcolLegends, mlLegendId)
    End Sub

    ''' <summary>
    ''' Stores the form edits, records the legend for the current picture and chemical, then redraws
    ''' the viewer. Nothing is recorded if validation fails.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click

        Dim bOk As Boolean
        UpdateCurrentLegend(mclsCurrentlySelectedLegend, mcolLegends, bOk)
        If bOk Then
            'Assign the key to the matrix of legends which matches
            'each datasource/parameter so it gets preserved whether
            'we are drawing to the 3d or 2d control or from 1
            'control to the other.

            'OK first lets make sure our text box is set to the 
            'legend the user just updated...
            msLegendKeys(mlPictureID, mlChemicalID) = cmbLegends.Text

            'Set the color of the graph...
            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, _
                    gfrmGraphicsViewer.GraphicsPicturebox, _
                    gfrmGraphicsViewer.mTwoDViewerBitmap, _
                    gfrmGraphicsViewer.mTwoDViewerGraphics, _
                    gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                    gfrmGraphicsViewer.mDefaultLegendGraphics, _
                    gfrmGraphicsViewer.mDefaultLegendBitmap, _
                    Nothing, gfrmTheMainForm.StatusBar1, _
                    False)
        End If
    End Sub
    ''' <summary>
    ''' The fixed-limit values are validated only when their group is visible, which happens only
    ''' for editable continuous legends. abOk ends True only when the form values are copied into
    ''' the legend; on any failure the legend is left unchanged.
    ''' </summary>
    Public Sub UpdateCurrentLegend(ByRef aclsCurrentlySelectedLegend As clsLegend, ByRef acolLegends As colLegends, ByRef abOk As Boolean)
        If grpFixedLimits.Visible Then
            ' The format check must come before the range check, because the range check converts
            ' with CDbl.
            Call HalfwayCheckFixedContinuousValues(abOk)
            If abOk Then
                CheckFixedContinuousValues(abOk)
                If Not abOk Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End If
        abOk = True

        Call LoadTheForm(aclsCurrentlySelectedLegend)
    End Sub
    ''' <summary>
    ''' Copies the category count, each threshold and color from 1 to NumberOfCategories, and the
    ''' transparency, out-of-range, spacing and fixed-limit settings into the second legend.
    ''' NumberNotFoundColor is not copied.
    ''' </summary>
    Public Sub TransferUpdateDataToOriginalLegend(ByRef aclsCurrentlySelectedLegend As clsLegend, ByRef mclsOriginalLegend As clsLegend)
        Dim lLoopCounter As Integer

        ' The count is set before the per-index copies.
        mclsOriginalLegend.NumberOfCategories = aclsCurrentlySelectedLegend.NumberOfCategories

        For lLoopCounter = 1 To aclsCurrentlySelectedLegend.NumberOfCategories
            mclsOriginalLegend.CategoryThreshold(lLoopCounter) = aclsCurrentlySelectedLegend.CategoryThreshold(lLoopCounter)
            mclsOriginalLegend.CategoryColor(lLoopCounter) = aclsCurrentlySelectedLegend.CategoryColor(lLoopCounter)
        Next lLoopCounter
        mclsOriginalLegend.Transparency = aclsCurrentlySelectedLegend.Transparency
        mclsOriginalLegend.NumbersTooHighColor = aclsCurrentlySelectedLegend.NumbersTooHighColor
        mclsOriginalLegend.NumbersTooLowColor = aclsCurrentlySelectedLegend.NumbersTooLowColor
        mclsOriginalLegend.EvenSpacing = aclsCurrentlySelectedLegend.EvenSpacing
        mclsOriginalLegend.FixedContinuousLegend = aclsCurrentlySelectedLegend.FixedContinuousLegend
        mclsOriginalLegend.FixedContinuousLegendMaximum = aclsCurrentlySelectedLegend.FixedContinuousLegendMaximum
        mclsOriginalLegend.FixedContinuousLegendMinimum = aclsCurrentlySelectedLegend.FixedContinuousLegendMinimum

    End Sub
    ''' <summary>
    ''' Writes the control values into the legend. An empty limit box leaves the stored limit as it
    ''' was. When the fixed-limit group is hidden, the fixed mode is turned off and both limits are
    ''' reset to 0.
    ''' </summary>
    Public Sub LoadTheForm(ByRef aclsCurrentLegend As clsLegend)
        If grpFixedLimits.Visible Then
            aclsCurrentLegend.FixedContinuousLegend = chkFixedLegend.Checked
            If txtFixedContinousMaximum.Text <> "" Then aclsCurrentLegend.FixedContinuousLegendMaximum = CDbl(txtFixedContinousMaximum.Text)
            If txtFixedContinousMinimum.Text <> "" Then aclsCurrentLegend.FixedContinuousLegendMinimum = CDbl(txtFixedContinousMinimum.Text)
        Else
            aclsCurrentLegend.FixedContinuousLegend = False
            aclsCurrentLegend.FixedContinuousLegendMaximum = 0
            aclsCurrentLegend.FixedContinuousLegendMinimum = 0
        End If

        aclsCurrentLegend.EvenSpacing = chkEvenSpacing.Checked
        ' The out-of-range colors are taken from the label background colors, which the label
        ' click handlers set.
        aclsCurrentLegend.NumbersTooLowColor = lblNumbersLessThanMinimum.BackColor
        aclsCurrentLegend.NumbersTooHighColor = lblNumbersGreaterThanMaximum.BackColor

    End Sub
    Private Sub frmLegendManager_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        mbPaint = True
        mbAllowDelete = False

        'The following method improves the performace of the form.
        UseDoubleBuffer()
    End Sub
    ''' <summary>
    ''' Turning on DoubleBuffer together with UserPaint and AllPaintingInWmPaint makes the form
    ''' paint through an off-screen buffer. UpdateStyles applies the change.
    ''' </summary>
    Private Sub UseDoubleBuffer()
        Me.SetStyle(ControlStyles.DoubleBuffer Or ControlStyles.UserPaint Or _
                 ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()
    End Sub


    ''' <summary>
    ''' Changes only the label's own color. Nothing is written to the legend.
    ''' </summary>
    Private Sub Label2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label2.Click
        Dim bOk As Boolean
        Dim aSystemColor As System.Drawing.Color

        aSystemColor = Label2.BackColor
        ' The palette takes the current color ByRef and returns the chosen color in it. bOk
        ' reports whether a color was picked.
        ShowSystemColorPalette(aSystemColor, bOk)
        If bOk Then
            Label2.BackColor = aSystemColor
        End If
    End Sub


    Private Sub lblNumbersGreaterThanMaximum_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblNumbersGreaterThanMaximum.Click
        Dim bOk As Boolean
        Dim aColor As System.Drawing.Color

        aColor = lblNumbersGreaterThanMaximum.BackColor

        ShowSystemColorPalette(aColor, bOk)
        If bOk Then
            lblNumbersGreaterThanMaximum.BackColor = aColor
            ' The legend is updated at once, through the collection entry named by the dropdown
            ' text, as well as the label.
            mcolLegends.Item(cmbLegends.Text).NumbersTooHighColor = aColor
        End If
    End Sub


    Private Sub lblNumbersLessThanMinimum_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblNumbersLessThanMinimum.Click
        Dim bOk As Boolean
        Dim aColor As System.Drawing.Color

        aColor = lblNumbersLessThanMinimum.BackColor
        ShowSystemColorPalette(aColor, bOk)
        If bOk Then
            lblNumbersLessThanMinimum.BackColor = aColor
            ' Same lookup as the maximum label: the dropdown text names the legend updated.
            mcolLegends.Item(cmbLegends.Text).NumbersTooLowColor = aColor
        End If
    End Sub

    ''' <summary>
    ''' Delegates deleting the category to the legend itself.
    ''' </summary>
    Public Sub DeleteAThreshold(ByRef aclsLegend As clsLegend, ByRef alIndexToDelete As Integer)
        'Let's simply tell the legend class to delete one... it knows what to do...
        aclsLegend.DeleteACategory(alIndexToDelete)

    End Sub
	
	Private Sub chkFixedLegend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFixedLegend.CheckedChanged
        ' Re-runs the layout so the fixed-limit groups follow the new checkbox state.
        SetFormControls(mclsCurrentlySelectedLegend, mclsSADAConstants)
	End Sub

    ''' <summary>
    ''' Copies the legend's settings into the controls and refills the category list.
    ''' </summary>
    Public Sub PopulateTheFormParameters(ByRef aclsCurrentLegend As clsLegend, _
                    ByVal aclsGraphicalConstants As clsGraphicalConstants)
        'Here we will simply copy the user's current legend into the class
        'that we are using.  Then, we will draw the categorical scale
        'and its companion labels and the appropriate size
        'First set the check boxes on the form..
        chkFixedLegend.Checked = aclsCurrentLegend.FixedContinuousLegend
        chkEvenSpacing.Checked = aclsCurrentLegend.EvenSpacing
        'Then set the values for the fixed limits...
        txtFixedContinousMaximum.Text = CStr(aclsCurrentLegend.FixedContinuousLegendMaximum)
        txtFixedContinousMinimum.Text = CStr(aclsCurrentLegend.FixedContinuousLegendMinimum)

        'Color the labels appropriately...
        lblNumbersGreaterThanMaximum.BackColor = aclsCurrentLegend.NumbersTooHighColor
        lblNumbersLessThanMinimum.BackColor = aclsCurrentLegend.NumbersTooLowColor
        'Set the trackbar  to the appropriate transparency...
        trkTransparency.Value = Math.Min((aclsCurrentLegend.Transparency / 255) * 10, 10)
        'Color the missing values colors...
        lblNumbersNotFound.BackColor = aclsCurrentLegend.NumberNotFoundColor

        'Populate the listbox with the categories...
        PopulateListbox(aclsCurrentLegend, aclsGraphicalConstants)
    End Sub
    ''' <summary>
    ''' Only styles 4 and 2 refill the list, adding each threshold in order from 1 to
    ''' NumberOfCategories as a number. Other styles leave whatever the list already held. cmdEdit
    ''' reads an item back with CDbl.
    ''' </summary>
    Public Sub PopulateListBox(ByRef aclsLegend As clsLegend, ByRef aclsGraphicalConstants As clsGraphicalConstants)
        Dim lLoopCounter As Integer

        With aclsLegend
            If .Style = 4 Or .Style = 2 Then
                lstCategoryList.Items.Clear()
                For lLoopCounter = 1 To .NumberOfCategories
                    lstCategoryList.Items.Add(.CategoryThreshold(lLoopCounter))
                Next lLoopCounter
                ' The first threshold is selected, which also runs
                ' lstCategoryList_SelectedIndexChanged to set the color button.
                lstCategoryList.SelectedIndex = 0
            End If
        End With
        Exit Sub
    End Sub

	
    ''' <summary>
    ''' For an editable style 2 legend, a click on the bar opens the palette for the category under
    ''' the cursor.
    ''' </summary>
    Private Sub pbxLegend_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbxLegend.MouseDown

        Dim bOk As Boolean
        Dim sngY As Single
        Dim lColorToChange As Integer
        Dim aColor As System.Drawing.Color

        If mclsCurrentlySelectedLegend.Style = 2 Then
            If mclsCurrentlySelectedLegend.Editable Then
                ' Flips Y so it is measured from the bottom, matching the legend layout. For
                ' example, a click at e.Y=60 in a 300-high box gives 240.
                sngY = pbxLegend.Height - e.Y
                mclsCurrentlySelectedLegend.DetermineCategoryAndColorUserJustClickedOnInLegend(sngY, lColorToChange, aColor)
                ShowSystemColorPalette(aColor, bOk)
                If bOk = True Then
                    mclsCurrentlySelectedLegend.CategoryColor(lColorToChange) = aColor
                    mclsCurrentlySelectedLegend.DrawLegend()
                End If
            End If
        End If
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Dim newForm As New frmEditCutoff
        ' -1E+20 marks "no value entered". The check below stops if the editor leaves it
        ' unchanged.
        Dim CutoffValue As Double = -1.0E+20
        Dim Cancelled As Boolean
        Dim i As Integer
        Dim bOk As Boolean
        Dim afData() As Double
        Dim afSortedData() As Double
        Dim aclColors() As System.Drawing.Color
        Dim aclSortedColors() As System.Drawing.Color
        Dim alIndex() As Integer

        newForm.ShowCutoffEditor("New category", CutoffValue, Cancelled)

        If Cancelled = True Then
            Exit Sub
        End If


        Dim lNumberOfCategories As Integer

        lNumberOfCategories = mclsCurrentlySelectedLegend.NumberOfCategories


        'Updated...
        If CutoffValue = -1.0E+20 Then
            Exit Sub
        End If

        'Check validity...
        For i = 1 To lNumberOfCategories
            If mclsCurrentlySelectedLegend.CategoryThreshold(i) = CutoffValue Then
                MsgBox("Value already exists.")
                Exit Sub
            End If
        Next i

        ' The arrays are sized N+1 and filled from index 1, which matches the 1-based thresholds;
        ' index 0 is not filled.
        ReDim Preserve afData(lNumberOfCategories + 1)
        ReDim Preserve aclColors(lNumberOfCategories + 1)

        'Fill the arrays...
        For i = 1 To lNumberOfCategories
            afData(i) = mclsCurrentlySelectedLegend.CategoryThreshold(i)
            aclColors(i) = mclsCurrentlySelectedLegend.CategoryColor(i)
        Next i

        ' The new cutoff is added at the end in blue. For example, 0,10,20 plus 15 gives
        ' 0,10,20,15 before sorting.
        afData(lNumberOfCategories + 1) = CutoffValue
        aclColors(lNumberOfCategories + 1) = System.Drawing.Color.Blue

        ' The sorted arrays are copied into the legend only when the sort reports success.
        SortArraysByFirstArray(afData, aclColors, True, afSortedData, aclSortedColors, alIndex, bOk)

        If bOk Then
            ' The count is raised before thresholds 1 to N+1 are written.
            mclsCurrentlySelectedLegend.NumberOfCategories = lNumberOfCategories + 1

            For i = 1 To lNumberOfCategories + 1
                mclsCurrentlySelectedLegend.CategoryThreshold(i) = afSortedData(i)
                mclsCurrentlySelectedLegend.CategoryColor(i) = aclSortedColors(i)
            Next i
        End If

        ' Refreshes the list, then redraws through GenerateFormView.
        Call PopulateListbox(mclsCurrentlySelectedLegend, mclsSADAConstants.GraphicalConstants)
        Call GenerateFormView(mcolLegends, mlLegendId, mclsSADAConstants)
    End Sub

    Private Sub trkTransparency_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkTransparency.Scroll
        ' Inverse of the mapping in PopulateTheFormParameters: position 5 gives 127.5. The surface
        ' is rebuilt before the legend is redrawn.
        mclsCurrentlySelectedLegend.Transparency = (trkTransparency.Value / 10) * 255
        Call SetupLegendForLocalDraw(mclsCurrentlySelectedLegend, Me.pbxLegend, mMyBitmap, _
                                               mMyGraphicsCanvas)
        mclsCurrentlySelectedLegend.DrawLegend()
    End Sub

    Private Sub lblNumbersNotFound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNumbersNotFound.Click
        Dim bOk As Boolean
        Dim aColor As System.Drawing.Color

        aColor = lblNumbersNotFound.BackColor
        ShowSystemColorPalette(aColor, bOk)
        If bOk Then
            lblNumbersNotFound.BackColor = aColor
            mclsCurrentlySelectedLegend.NumberNotFoundColor = aColor
            ' GenerateFormView redraws the legend with the new color.
            GenerateFormView(mcolLegends, mlLegendId, mclsSADAConstants)
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Hiding ends the modal ShowDialog in ShowTheForm without disposing the form.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Replaces the selected threshold with an edited value, then re-sorts. The number of
    ''' categories stays the same.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim newForm As New frmEditCutoff
        Dim CutoffValue As Double
        Dim Cancelled As Boolean
        Dim i As Integer
        Dim lLoopCounter1 As Integer
        Dim bOk As Boolean
        Dim afData() As Double
        Dim afSortedData() As Double
        Dim aclColors() As System.Drawing.Color
        Dim aclSortedColors() As System.Drawing.Color
        Dim alIndex() As Integer

        CutoffValue = CDbl(lstCategoryList.SelectedItem)
        ' List indexes are 0-based and thresholds are 1-based, hence the +1.
        lLoopCounter1 = lstCategoryList.SelectedIndex + 1

        newForm.ShowCutoffEditor("New category", CutoffValue, Cancelled)

        If Cancelled = True Then
            Exit Sub
        End If


        Dim lNumberOfCategories As Integer

        lNumberOfCategories = mclsCurrentlySelectedLegend.NumberOfCategories


        'Updated...
        If CutoffValue = -1.0E+20 Then
            Exit Sub
        End If

        'Check validity...
        For i = 1 To lNumberOfCategories
            ' The position being edited is skipped, so keeping the same value is not reported as a
            ' duplicate.
            If mclsCurrentlySelectedLegend.CategoryThreshold(i) = CutoffValue And Not (i = lLoopCounter1) Then
                MsgBox("Value already exists.")
                Exit Sub
            End If
        Next i

        ReDim Preserve afData(lNumberOfCategories)
        ReDim Preserve aclColors(lNumberOfCategories)

        'Fill the arrays...
        For i = 1 To lNumberOfCategories
            afData(i) = mclsCurrentlySelectedLegend.CategoryThreshold(i)

            aclColors(i) = mclsCurrentlySelectedLegend.CategoryColor(i)
        Next i

        ' Only the value changes; the color at that position goes with it into the sort. For
        ' example, editing 10 to 25 in 0,10,20 gives 0,25,20, which sorts to 0,20,25.
        afData(lLoopCounter1) = CutoffValue

        SortArraysByFirstArray(afData, aclColors, True, afSortedData, aclSortedColors, alIndex, bOk)

        If bOk Then
            For i = 1 To lNumberOfCategories
                mclsCurrentlySelectedLegend.CategoryThreshold(i) = afSortedData(i)

                mclsCurrentlySelectedLegend.CategoryColor(i) = aclSortedColors(i)
            Next i
        End If

        Call PopulateListbox(mclsCurrentlySelectedLegend, mclsSADAConstants.GraphicalConstants)
        Call GenerateFormView(mcolLegends, mlLegendId, mclsSADAConstants)
    End Sub

    ''' <summary>
    ''' Deletes the selected threshold, but never below two.
    ''' </summary>
    Private Sub cmdDeleteCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteCategory.Click
        Dim lNumberOfCategories As Integer
        Dim lIndexToDelete As Integer
        Dim bOk As Boolean
        Dim i As Integer
        Dim afTempData() As Double
        Dim aclTempColors() As System.Drawing.Color

        lNumberOfCategories = mclsCurrentlySelectedLegend.NumberOfCategories
        If lNumberOfCategories = 2 Then
            MsgBox("You must have at least two numbers.")
            Exit Sub
        End If
        lIndexToDelete = lstCategoryList.SelectedIndex + 1
        ' SelectedIndex is -1 when nothing is selected, which gives 0 here and skips the delete.
        If lIndexToDelete > 0 Then
            mclsCurrentlySelectedLegend.DeleteACategory(lIndexToDelete)

            Call PopulateListbox(mclsCurrentlySelectedLegend, mclsSADAConstants.GraphicalConstants)
            Call GenerateFormView(mcolLegends, mlLegendId, mclsSADAConstants)
        End If
    End Sub

    Private Sub cmdColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdColor.Click
        Dim bOk As Boolean
        Dim aColor As System.Drawing.Color
        Dim lIndex As Integer

        ' Converts the 0-based list index to the 1-based category index. No selection gives 0, and
        ' the button does nothing.
        lIndex = lstCategoryList.SelectedIndex + 1
        If lIndex > 0 Then
            aColor = mclsCurrentlySelectedLegend.CategoryColor(lIndex)

            ShowSystemColorPalette(aColor, bOk)
            If bOk Then
                mclsCurrentlySelectedLegend.CategoryColor(lIndex) = aColor
                Call GenerateFormView(mcolLegends, mlLegendId, mclsSADAConstants)
            End If
        End If
    End Sub

    ''' <summary>
    ''' In a style 2 legend, the color button is disabled while the last threshold is selected.
    ''' Every other selection, and every other style, enables it.
    ''' </summary>
    Private Sub lstCategoryList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCategoryList.SelectedIndexChanged
        cmdColor.Enabled = True
        If mclsCurrentlySelectedLegend.Style = 2 Then
            If lstCategoryList.SelectedIndex = lstCategoryList.Items.Count - 1 Then
                cmdColor.Enabled = False
            End If

        End If
    End Sub

End Class
