' Moves the hot spot and ellipgrid entries of the sample design form between its text boxes and
' parameter objects, and fills the form's combo boxes. For the 3D hot spot search and the 2D
' ellipgrid there is a lenient "halfway" pass that accepts blanks, a strict check that requires
' every value, and a load step that copies text into the parameter class.
' PopulateSampleDesignComboBox builds two lists with the same order: the visible design names and
' the array that turns a combo index back into a design ID.
' SetEnableDisableForHotSpotSearchDesigns reads that kind of index-to-ID array to decide which
' grid boxes stay editable. CheckBayesianEllipGridUserModel checks that a probability map has the
' same value in every layer before the Bayesian ellipgrid design can use it.
Option Strict Off
Option Explicit On
Imports system.math
Imports VB = Microsoft.VisualBasic

Partial Public Class frmStepSampleDesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the four 3D hot spot boxes and the simulation count into the parameter object. Under
    ''' On Error Resume Next, a conversion that fails on blank or non-numeric text skips only that
    ''' assignment, so the property keeps its old value and the rest still load.
    ''' </summary>
    Public Sub LoadThreeDEllipGridParameters(ByRef aclsThreeDEllipGrid As clsThreeDEllipGridParameters)
        On Error Resume Next
        With aclsThreeDEllipGrid
            .UpperLimitOnZRotationInAngle = CDbl(txtZMaxAngle.Text)
            .EllipseXSize = CDbl(txtThreeDEllipgridEllipseXLength.Text)
            .EllipseYSize = CDbl(txtThreeDEllipgridEllipseYLength.Text)
            .EllipseZSize = CDbl(txtThreeDEllipgridEllipseZLength.Text)
            ' CDbl runs before CInt so text such as "10.0" is accepted. CInt rounds halves to
            ' even, so "2.5" loads as 2 and "3.5" as 4.
            .NumberOfSimulations = CInt(CDbl(txtThreeDEllipgridNumberOfSimulations.Text))
        End With
    End Sub

    ''' <summary>
    ''' Strict validation of the 3D entries. Checks run in order and stop at the first failure,
    ''' which shows one message and leaves abOk False; abOk becomes True only when every check
    ''' passes.
    ''' </summary>
    Public Sub CheckThreeDEllipGridParameters(ByRef abOk As Boolean)
        abOk = False
        ' Declared as Double despite its name, so it can hold any numeric entry before IsInteger
        ' tests it.
        Dim ilTempInteger As Double
        If Not HalfwayCheckPassesForDoubleParameter(txtZMaxAngle.Text) Then
            MsgBox("You must enter a maximum limit for the rotation of the ellipse in the z plane. This must be between 0 and 180 degrees.", MsgBoxStyle.OKOnly)
        ElseIf txtZMaxAngle.Text = "" Then
            MsgBox("You must enter a maximum limit for the rotation of the ellipse in the z plane. This must be between 0 and 180 degrees.", MsgBoxStyle.OKOnly)
        ElseIf (txtZMaxAngle.Text < 0 Or txtZMaxAngle.Text > 180) Then
            MsgBox("You must enter a maximum limit for the rotation of the ellipse in the z plane. This must be between 0 and 180 degrees.", MsgBoxStyle.OKOnly)
        ElseIf txtThreeDEllipgridEllipseYLength.Text = "" Or txtThreeDEllipgridEllipseXLength.Text = "" Or txtThreeDEllipgridEllipseZLength.Text = "" Or txtThreeDEllipgridEllipseZLength.Text = "" Then
            MsgBox("You must enter all parameters for three dimensional hot spot sample design.", MsgBoxStyle.OKOnly)
        ElseIf CDbl(txtThreeDEllipgridEllipseYLength.Text) <= 0 Then
            MsgBox("You must enter a positive number for the ellipse Y length.", MsgBoxStyle.OKOnly)
        ElseIf CDbl(txtThreeDEllipgridEllipseZLength.Text) <= 0 Then
            MsgBox("You must enter a positive number for the ellipse Z length.", MsgBoxStyle.OKOnly)
        ElseIf CDbl(txtThreeDEllipgridEllipseXLength.Text) <= 0 Then
            MsgBox("You must enter a positive number for the ellipse X length.", MsgBoxStyle.OKOnly)
        ElseIf txtThreeDEllipgridNumberOfSimulations.Text = "" Then
            MsgBox("You must enter a postive integer value for number of simulations.", MsgBoxStyle.OKOnly)
        ElseIf CDbl(txtThreeDEllipgridNumberOfSimulations.Text) <= 0 Then
            MsgBox("You must enter a postive integer value for number of simulations.", MsgBoxStyle.OKOnly)
        Else
            ' Reached only when the count is non-blank and positive. A value such as 2.5 still
            ' fails on IsInteger and gets the same message as a blank or negative count.
            ilTempInteger = CDbl(txtThreeDEllipgridNumberOfSimulations.Text)
            If Not IsInteger(ilTempInteger) Then
                MsgBox("You must enter a postive integer value for number of simulations.", MsgBoxStyle.OKOnly)
            Else
                abOk = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lenient check for partly filled 3D entries. Blank boxes are allowed, and only non-blank text
    ''' that IsNumeric rejects stops the check. Signs and ranges are not tested here, which is left
    ''' to CheckThreeDEllipGridParameters.
    ''' </summary>
    Public Sub HalfwayCheckThreeDEllipGridParameters(ByRef abOk As Boolean)
        abOk = False
        ' A bad angle entry is cleared without a message and does not set abOk False, unlike the
        ' other boxes.
        If Not HalfwayCheckPassesForDoubleParameter(txtZMaxAngle.Text) Then
            txtZMaxAngle.Text = ""
        End If
        ' Each box is tested in turn: Y, then X, then Z, then the simulation count. The first
        ' non-numeric one shows its message and exits with abOk still False.
        If txtThreeDEllipgridEllipseYLength.Text <> "" Then
            If Not IsNumeric(txtThreeDEllipgridEllipseYLength.Text) Then
                MsgBox("You must enter a positive number for the ellipse Y length.", MsgBoxStyle.OKOnly)
                Exit Sub
            End If
        End If
        If txtThreeDEllipgridEllipseXLength.Text <> "" Then
            If Not IsNumeric(txtThreeDEllipgridEllipseXLength.Text) Then
                MsgBox("You must enter a positive number for the ellipse X length.", MsgBoxStyle.OKOnly)
                Exit Sub
            End If
        End If
        If txtThreeDEllipgridEllipseZLength.Text <> "" Then
            If Not IsNumeric(txtThreeDEllipgridEllipseZLength.Text) Then
                MsgBox("You must enter a positive number for the ellipse Z length.", MsgBoxStyle.OKOnly)
                Exit Sub
            End If
        End If
        If txtThreeDEllipgridNumberOfSimulations.Text <> "" Then
            If Not IsNumeric(txtThreeDEllipgridNumberOfSimulations.Text) Then
                MsgBox("You must enter a postive integer value for number of simulations.", MsgBoxStyle.OKOnly)
                Exit Sub
            End If
        End If
        abOk = True
    End Sub

    ''' <summary>
    ''' Fits the grid inputs to the selected grid type. It shows that type's picture from the SADA
    ''' directory, enables or greys out the X, Y and ratio boxes, and records the type in
    ''' mclsElipGrid. Whenever one box is left editable, abNoCanvasEventInProgress decides whether
    ''' it is enabled.
    ''' </summary>
    Public Sub SetEnableDisableForHotSpotSearchDesigns(ByRef abNoCanvasEventInProgress As Boolean)
        Dim aclsSADAConstants As New clsSADAConstants
        ' The branches test indices 0, 1 and 2, the Square, Triangle and Rectangle order that
        ' SetupTwoDEllipGrid adds. Any other index leaves the boxes and the grid type unchanged.
        If cmbxGridType.SelectedIndex = 0 Then
            iGridType.Image = Image.FromFile(IO.Path.Combine(SADADirectoryLocation(), "squares.bmp"))
            txtbxYLength.Enabled = False
            txtbxYLength.BackColor = Drawing.Color.Gray
            txtbxRatio.Enabled = False
            txtbxRatio.BackColor = Drawing.Color.Gray
            ' Looks up the design ID of the current design selection. cmbSampleDesigns must have
            ' an item selected, because an index of -1 would fall outside the array. For design
            ' IDs 18 and 25 the X length box is also locked.
            If glComboIndexToSampleDesignIDMapping(cmbSampleDesigns.SelectedIndex) = 18 Or glComboIndexToSampleDesignIDMapping(cmbSampleDesigns.SelectedIndex) = 25 Then
                txtbxXlength.Enabled = False
                txtbxXlength.BackColor = Drawing.Color.Gray
            Else
                txtbxXlength.Enabled = abNoCanvasEventInProgress
                txtbxXlength.BackColor = Drawing.Color.White
            End If
            mclsElipGrid.GridType = aclsSADAConstants.SQUARE
        End If
        If cmbxGridType.SelectedIndex = 1 Then
            iGridType.Image = Image.FromFile(IO.Path.Combine(SADADirectoryLocation(), "triangles.bmp"))
            txtbxYLength.Enabled = False
            txtbxYLength.BackColor = Drawing.Color.Gray
            txtbxRatio.Enabled = False
            txtbxRatio.BackColor = Drawing.Color.Gray
            txtbxRatio.Enabled = False
            txtbxRatio.BackColor = Drawing.Color.Gray
            If glComboIndexToSampleDesignIDMapping(cmbSampleDesigns.SelectedIndex) = 18 Or glComboIndexToSampleDesignIDMapping(cmbSampleDesigns.SelectedIndex) = 25 Then
                txtbxXlength.Enabled = False
                txtbxXlength.BackColor = Drawing.Color.Gray
            Else
                txtbxXlength.Enabled = abNoCanvasEventInProgress
                txtbxXlength.BackColor = Drawing.Color.White
            End If
            mclsElipGrid.GridType = aclsSADAConstants.TRIANGLE
        End If
        If cmbxGridType.SelectedIndex = 2 Then
            iGridType.Image = Image.FromFile(IO.Path.Combine(SADADirectoryLocation(), "rectangles.bmp"))
            ' For a rectangle with design IDs 18 or 25, only the ratio stays editable. For other
            ' designs, only the Y length stays editable.
            If glComboIndexToSampleDesignIDMapping(cmbSampleDesigns.SelectedIndex) = 18 Or glComboIndexToSampleDesignIDMapping(cmbSampleDesigns.SelectedIndex) = 25 Then
                txtbxRatio.Enabled = abNoCanvasEventInProgress
                txtbxRatio.BackColor = Drawing.Color.White
                txtbxYLength.Enabled = False
                txtbxYLength.BackColor = Drawing.Color.Gray
                txtbxXlength.Enabled = False
                txtbxXlength.BackColor = Drawing.Color.Gray
            Else
                txtbxYLength.Enabled = abNoCanvasEventInProgress
                txtbxYLength.BackColor = Drawing.Color.White
                txtbxXlength.Enabled = False
                txtbxXlength.BackColor = Drawing.Color.White
                txtbxRatio.Enabled = False
                txtbxRatio.BackColor = Drawing.Color.Gray
            End If
            mclsElipGrid.GridType = aclsSADAConstants.RECTANGLE
        End If
        ' Releases the constants object that was created only to read the grid type values.
        aclsSADAConstants = Nothing
    End Sub

    ''' <summary>
    ''' Gets the 2D ellipgrid inputs ready. It passes mclsElipGrid to the stored two-dimensional
    ''' parameters' Clone, rebuilds the grid type list, and selects a default. The items are cleared
    ''' first so that repeated calls do not add duplicates. They must be added before SelectedIndex
    ''' is set, or index 0 would be out of range.
    ''' </summary>
    Public Sub SetupTwoDEllipGrid()
        gclsNewSampleDesignParameters.TwoDimensionalEllipgridParameters.Clone(mclsElipGrid)
        cmbxGridType.Items.Clear()
        cmbxGridType.Items.Add("Square")
        cmbxGridType.Items.Add("Triangle")
        cmbxGridType.Items.Add("Rectangle")
        ' Setting SelectedIndex raises the combo's SelectedIndexChanged event.
        cmbxGridType.SelectedIndex = 0
        rbtnRandom.Checked = True
    End Sub

    ''' <summary>
    ''' Fills cmbSampleDesigns with the designs allowed for the current data. At the same time it
    ''' rebuilds the caller's array, passed ByRef, so that element i holds the design ID of combo
    ''' item i. Each branch ReDims the array to its item count minus one and adds items in exactly
    ''' the mapping's order. Any edit must keep these two lists in step.
    ''' </summary>
    Public Sub PopulateSampleDesignComboBox(ByRef abInitialSampleDesign As Boolean, ByRef alIndexToSampleIDMapping() As Integer, _
                                            ByRef alDataType As Integer, ByRef alDataSubType As Integer, ByRef alAnalysisType As Integer, _
                                            ByRef alChemicalId As Integer, ByRef aclsSADAConstants As clsSADAConstants)
        Dim aclsSampleDesigns As clsSampleDesigns
        ' Holds elements 0 to 30 and is indexed by design ID constant, so each design's display
        ' name sits at its own ID.
        Dim asSampleDesignComboBoxStrings(30) As String
        aclsSampleDesigns = aclsSADAConstants.SamplingDesigns

        asSampleDesignComboBoxStrings(aclsSADAConstants.JUDGMENT) = "Judgmental"
        asSampleDesignComboBoxStrings(aclsSADAConstants.SUR) = "Simple Random"
        asSampleDesignComboBoxStrings(aclsSADAConstants.G1) = "Simple Unaligned Grid"
        asSampleDesignComboBoxStrings(aclsSADAConstants.AF) = "Adaptive Fill"
        asSampleDesignComboBoxStrings(aclsSADAConstants.AOC) = "Area of Concern Boundary"
        asSampleDesignComboBoxStrings(aclsSADAConstants.TR) = "Threshold Radial"
        asSampleDesignComboBoxStrings(aclsSADAConstants.HS) = "Hot Spot: Minimize Sample Size By Hot Spot Definition"
        asSampleDesignComboBoxStrings(aclsSADAConstants.HSU) = "Hot Spot: Unknown Hot Spot"
        asSampleDesignComboBoxStrings(aclsSADAConstants.HSC) = "Hot Spot: Calculate Probability"
        asSampleDesignComboBoxStrings(aclsSADAConstants.HSS) = "3D Hot Spot Search"
        asSampleDesignComboBoxStrings(aclsSADAConstants.G2) = "Simple Grid"
        asSampleDesignComboBoxStrings(aclsSADAConstants.USERMARSSIM) = "MARSSIM Design"
        asSampleDesignComboBoxStrings(aclsSADAConstants.USERKNOWNK) = "Ripley's K"
        asSampleDesignComboBoxStrings(aclsSADAConstants.USERKNOWNI) = "Moran's I"
        asSampleDesignComboBoxStrings(aclsSADAConstants.USERKNOWNC) = "Geary's C"
        asSampleDesignComboBoxStrings(aclsSADAConstants.SIMPLE_HIGH) = "Highest Values (simple)"
        asSampleDesignComboBoxStrings(aclsSADAConstants.SIMPLE_AOC) = "Area of Concern Boundary (simple)"
        asSampleDesignComboBoxStrings(aclsSADAConstants.G3) = "Standard Grid"
        asSampleDesignComboBoxStrings(aclsSADAConstants.USERSTANDARDGRID) = "Standard Unaligned Grid"
        asSampleDesignComboBoxStrings(aclsSADAConstants.HIGH) = "Highest Values"
        asSampleDesignComboBoxStrings(aclsSADAConstants.GEOBAYESIAN) = "Bayesian Ellipgrid"
        asSampleDesignComboBoxStrings(aclsSADAConstants.PREVIOUSDESIGN) = "Stored Results"

        cmbSampleDesigns.Items.Clear()

        ' With no chemical chosen, the general list of twelve designs is offered. This includes
        ' the grid, MARSSIM and hot spot designs, which are not offered once a chemical is set.
        If alChemicalId = 0 Then
            ReDim alIndexToSampleIDMapping(11)

            cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.JUDGMENT))
            cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.SUR))
            cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.G2))
            cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.G1))
            cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.G3))
            cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.USERSTANDARDGRID))
            cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.USERMARSSIM))
            cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.HS))
            cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.HSU))
            cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.HSC))
            cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.HSS))
            cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.PREVIOUSDESIGN))

            alIndexToSampleIDMapping(0) = aclsSADAConstants.JUDGMENT
            alIndexToSampleIDMapping(1) = aclsSADAConstants.SUR
            alIndexToSampleIDMapping(2) = aclsSADAConstants.G2
            alIndexToSampleIDMapping(3) = aclsSADAConstants.G1
            alIndexToSampleIDMapping(4) = aclsSADAConstants.G3
            alIndexToSampleIDMapping(5) = aclsSADAConstants.USERSTANDARDGRID
            alIndexToSampleIDMapping(6) = aclsSADAConstants.USERMARSSIM
            alIndexToSampleIDMapping(7) = aclsSADAConstants.HS
            alIndexToSampleIDMapping(8) = aclsSADAConstants.HSU
            alIndexToSampleIDMapping(9) = aclsSADAConstants.HSC
            alIndexToSampleIDMapping(10) = aclsSADAConstants.HSS
            alIndexToSampleIDMapping(11) = aclsSADAConstants.PREVIOUSDESIGN
        End If

        ' With a chemical chosen, the list depends on the data type. For quantitative or pooled
        ' data it also depends on the analysis type, and for GEO data on the data subtype.
        If alChemicalId > 0 Then
            If alDataType = aclsSADAConstants.QUALITATIVE Then
                ReDim alIndexToSampleIDMapping(8)

                cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.JUDGMENT))
                cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.TR))
                cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.AF))
                cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.USERKNOWNK))
                cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.USERKNOWNI))
                cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.USERKNOWNC))
                cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.HIGH))
                cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.AOC))
                cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.PREVIOUSDESIGN))

                alIndexToSampleIDMapping(0) = aclsSADAConstants.JUDGMENT
                alIndexToSampleIDMapping(1) = aclsSADAConstants.TR
                alIndexToSampleIDMapping(2) = aclsSADAConstants.AF
                alIndexToSampleIDMapping(3) = aclsSADAConstants.USERKNOWNK
                alIndexToSampleIDMapping(4) = aclsSADAConstants.USERKNOWNI
                alIndexToSampleIDMapping(5) = aclsSADAConstants.USERKNOWNC
                alIndexToSampleIDMapping(6) = aclsSADAConstants.HIGH
                alIndexToSampleIDMapping(7) = aclsSADAConstants.AOC
                alIndexToSampleIDMapping(8) = aclsSADAConstants.PREVIOUSDESIGN
            End If

            ' Pooled sample data are sampled data too and take the same designs.
            If alDataType = aclsSADAConstants.QUANT Or alDataType = clsDataTypes.PooledSampleData Then
                ' Single point analysis offers six designs. Any other analysis type keeps only
                ' judgmental, adaptive fill and stored results.
                If alAnalysisType = aclsSADAConstants.SINGPOINT Then
                    ReDim alIndexToSampleIDMapping(5)

                    cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.JUDGMENT))
                    cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.TR))
                    cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.AF))
                    cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.HIGH))
                    cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.AOC))
                    cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.PREVIOUSDESIGN))

                    alIndexToSampleIDMapping(0) = aclsSADAConstants.JUDGMENT
                    alIndexToSampleIDMapping(1) = aclsSADAConstants.TR
                    alIndexToSampleIDMapping(2) = aclsSADAConstants.AF
                    alIndexToSampleIDMapping(3) = aclsSADAConstants.HIGH
                    alIndexToSampleIDMapping(4) = aclsSADAConstants.AOC
                    alIndexToSampleIDMapping(5) = aclsSADAConstants.PREVIOUSDESIGN
                Else
                    ReDim alIndexToSampleIDMapping(2)

                    cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.JUDGMENT))
                    cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.AF))
                    cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.PREVIOUSDESIGN))
                    alIndexToSampleIDMapping(0) = aclsSADAConstants.JUDGMENT
                    alIndexToSampleIDMapping(1) = aclsSADAConstants.AF
                    alIndexToSampleIDMapping(2) = aclsSADAConstants.PREVIOUSDESIGN
                End If
            End If

            If alDataType = aclsSADAConstants.GEO Then
                Select Case alDataSubType
                    Case aclsSADAConstants.TNORMAL
                        ReDim alIndexToSampleIDMapping(6)

                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.JUDGMENT))
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.HIGH))
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.SIMPLE_HIGH))
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.AOC))
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.SIMPLE_AOC))
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.GEOBAYESIAN))
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.PREVIOUSDESIGN))

                        alIndexToSampleIDMapping(0) = aclsSADAConstants.JUDGMENT
                        alIndexToSampleIDMapping(1) = aclsSADAConstants.HIGH
                        alIndexToSampleIDMapping(2) = aclsSADAConstants.SIMPLE_HIGH
                        alIndexToSampleIDMapping(3) = aclsSADAConstants.AOC
                        alIndexToSampleIDMapping(4) = aclsSADAConstants.SIMPLE_AOC
                        alIndexToSampleIDMapping(5) = aclsSADAConstants.GEOBAYESIAN
                        alIndexToSampleIDMapping(6) = aclsSADAConstants.PREVIOUSDESIGN
                    Case aclsSADAConstants.PROBCATEG

                        ReDim alIndexToSampleIDMapping(6)
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.JUDGMENT))
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.SIMPLE_HIGH))
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.SIMPLE_AOC))
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.HIGH))
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.AOC))
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.GEOBAYESIAN))
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.PREVIOUSDESIGN))

                        alIndexToSampleIDMapping(0) = aclsSADAConstants.JUDGMENT
                        alIndexToSampleIDMapping(1) = aclsSADAConstants.SIMPLE_HIGH
                        alIndexToSampleIDMapping(2) = aclsSADAConstants.SIMPLE_AOC
                        alIndexToSampleIDMapping(3) = aclsSADAConstants.HIGH
                        alIndexToSampleIDMapping(4) = aclsSADAConstants.AOC
                        alIndexToSampleIDMapping(5) = aclsSADAConstants.GEOBAYESIAN
                        alIndexToSampleIDMapping(6) = aclsSADAConstants.PREVIOUSDESIGN
                    ' These four GEO subtypes share one short list. It offers only the simple
                    ' highest value and simple boundary designs, with no Bayesian ellipgrid.
                    Case aclsSADAConstants.INDICATOR, aclsSADAConstants.TOPO, aclsSADAConstants.SURFACE, aclsSADAConstants.BAYESIAN
                        ReDim alIndexToSampleIDMapping(3)
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.JUDGMENT))
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.SIMPLE_HIGH))
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.SIMPLE_AOC))
                        cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.PREVIOUSDESIGN))

                        alIndexToSampleIDMapping(0) = aclsSADAConstants.JUDGMENT
                        alIndexToSampleIDMapping(1) = aclsSADAConstants.SIMPLE_HIGH
                        alIndexToSampleIDMapping(2) = aclsSADAConstants.SIMPLE_AOC
                        alIndexToSampleIDMapping(3) = aclsSADAConstants.PREVIOUSDESIGN
                End Select
            End If

            ' Non-detect data gets only two entries, and unlike the other branches it has no
            ' stored results entry.
            If alDataType = aclsSADAConstants.NONDETECT Then
                ReDim alIndexToSampleIDMapping(1)

                cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.JUDGMENT))
                cmbSampleDesigns.Items.Add(asSampleDesignComboBoxStrings(aclsSADAConstants.SIMPLE_AOC))
                alIndexToSampleIDMapping(0) = aclsSADAConstants.JUDGMENT
                alIndexToSampleIDMapping(1) = aclsSADAConstants.SIMPLE_AOC
            End If

        End If

        ' Clears any pending error state before the default selection is made.
        Err.Description = ""
        Err.Number = 0
        ' Selects the first entry, which is judgmental in every branch. Setting SelectedIndex
        ' raises the combo's SelectedIndexChanged event.
        cmbSampleDesigns.SelectedIndex = 0
        aclsSampleDesigns = Nothing
    End Sub

    ''' <summary>
    ''' Fills the judgmental design combo from a name array that starts at element 1, since element
    ''' 0 is never shown. It then reselects the entry that matches asDesignChoice.
    ''' </summary>
    Public Sub FillInTheJudgementalComboBox(ByRef asDesignNames() As String, ByRef asDesignChoice As String)

        'from array of names fill in the combo box
        Dim lIndex As Integer
        Dim lOldChoice As Integer
        Dim lUbound As Integer
        lOldChoice = -1
        lUbound = UBound(asDesignNames)
        cmbJudgementalDesign.Items.Clear()
        ' Array element lIndex becomes combo item lIndex - 1. Example: names(1)="A" and
        ' names(2)="B" with a choice of "B" give combo index 1. If two names match, the last one
        ' found is selected.
        For lIndex = 1 To lUbound
            cmbJudgementalDesign.Items.Add(asDesignNames(lIndex))
            If asDesignNames(lIndex) = asDesignChoice Then
                lOldChoice = lIndex - 1
            End If
        Next lIndex
        'if no match was found then select the first entry
        If (lOldChoice = -1) Then
            lOldChoice = 0
        End If
        cmbJudgementalDesign.SelectedIndex = lOldChoice

    End Sub

    ''' <summary>
    ''' Copies the 2D ellipgrid boxes into aclsElipGrid. A blank box stores adMissingVal. GridDef
    ''' and HotSpotDef start True and are cleared when a value their definition needs is blank. A
    ''' hot spot's area and axis length are derived from each other and written back to the form.
    ''' </summary>
    Public Sub HalfwayLoadTwoDEllipgridParameters(ByRef aclsElipGrid As clsElipGrid, ByRef adMissingVal As Double)
        Dim aclsSADAConstants As New clsSADAConstants

        'examine the grid definition and set properties
        aclsElipGrid.GridDef = True
        'set grid type
        aclsElipGrid.GridType = cmbxGridType.SelectedIndex + 1
        'x coord
        If txtbxXlength.Text <> "" Then
            aclsElipGrid.XLength = CDbl(txtbxXlength.Text)
        Else
            aclsElipGrid.GridDef = False
            aclsElipGrid.XLength = adMissingVal
        End If
        'y coord
        If txtbxYLength.Text <> "" Then
            aclsElipGrid.YLength = CDbl(txtbxYLength.Text)
        Else
            aclsElipGrid.YLength = adMissingVal
            If aclsElipGrid.GridType = aclsSADAConstants.RECTANGLE Then
                aclsElipGrid.GridDef = False
            End If
        End If
        ' A square always uses a ratio of 1, whatever the ratio box holds. For other types a blank
        ' ratio stores 1 but marks the grid as undefined.
        If aclsElipGrid.GridType = aclsSADAConstants.SQUARE Then
            aclsElipGrid.Ratio = 1
        Else
            If txtbxRatio.Text <> "" Then
                aclsElipGrid.Ratio = CDbl(txtbxRatio.Text)
            Else
                aclsElipGrid.GridDef = False
                aclsElipGrid.Ratio = 1
            End If
        End If
        If txtbxDegrees.Text <> "" Then
            aclsElipGrid.UserSpecifiedAngle = CDbl(txtbxDegrees.Text)
        Else
            aclsElipGrid.HotSpotDef = False
            aclsElipGrid.UserSpecifiedAngle = adMissingVal
        End If
        aclsElipGrid.EllipseIsRandomlyLocated = rbtnRandom.Checked
        ' Set after the angle, whose box a randomly placed hot spot leaves blank, and before the
        ' shape and size, so a blank one of those leaves the hot spot undefined.
        aclsElipGrid.HotSpotDef = True
        If txtbxHotSpotShape.Text <> "" Then
            aclsElipGrid.Shape = CDbl(txtbxHotSpotShape.Text)
        Else
            aclsElipGrid.HotSpotDef = False
            aclsElipGrid.Shape = adMissingVal
        End If
        If rbtnShapeArea.Checked Then
            If txtbxHotSpotArea.Text <> "" Then
                aclsElipGrid.HotSpotArea = CDbl(txtbxHotSpotArea.Text)
            Else
                aclsElipGrid.HotSpotDef = False
                aclsElipGrid.HotSpotArea = adMissingVal
            End If
        End If
        If rbtnAxisLength.Checked Then
            If txtbxHotSpotAxisLength.Text <> "" Then
                aclsElipGrid.AxisLength = CDbl(txtbxHotSpotAxisLength.Text)
            Else
                aclsElipGrid.HotSpotDef = False
                aclsElipGrid.AxisLength = adMissingVal
            End If
        End If
        ' When area is the input, the axis length is sqrt(area / (shape * pi)), with pi taken as
        ' 4*Atan(1). Example: area 31.4159 and shape 0.5 give sqrt(20), about 4.472. The shape
        ' must be nonzero to avoid dividing by zero.
        If rbtnShapeArea.Checked Then
            If aclsElipGrid.HotSpotArea <> adMissingVal And aclsElipGrid.Shape <> adMissingVal And aclsElipGrid.Shape <> 0 Then
                aclsElipGrid.AxisLength = System.Math.Sqrt(aclsElipGrid.HotSpotArea / (aclsElipGrid.Shape * (4 * System.Math.Atan(1))))
                txtbxHotSpotAxisLength.Text = CStr(aclsElipGrid.AxisLength)
            End If
        End If
        ' When axis length is the input, the area is pi * axis^2 * shape. Example: axis 4 and
        ' shape 0.5 give pi * 16 * 0.5, about 25.13. The result is written back to the area box.
        If rbtnAxisLength.Checked Then
            If aclsElipGrid.AxisLength <> adMissingVal And aclsElipGrid.Shape <> adMissingVal Then
                aclsElipGrid.HotSpotArea = 4 * System.Math.Atan(1) * aclsElipGrid.AxisLength ^ 2 * aclsElipGrid.Shape
                txtbxHotSpotArea.Text = CStr(aclsElipGrid.HotSpotArea)
            End If
        End If
        ' The goal is typed in as a percentage and stored as a fraction, so 95 becomes 0.95. A
        ' blank box clears ProbabilityGoal and stores the missing value.
        aclsElipGrid.ProbabilityGoal = True
        If txtbxProbabilityGoal.Text <> "" Then
            aclsElipGrid.Probability = CDbl(txtbxProbabilityGoal.Text) / 100
        Else
            aclsElipGrid.Probability = adMissingVal
            aclsElipGrid.ProbabilityGoal = False
        End If
        aclsSADAConstants = Nothing
    End Sub

    ''' <summary>
    ''' Lets the Bayesian ellipgrid design go ahead only when every column of the probability map
    ''' has the same value in all layers. Any other design choice passes at once. Any runtime error
    ''' sends control to ErrHandler, which returns abOk False without a message.
    ''' </summary>
    Public Sub CheckBayesianEllipGridUserModel(ByRef alNewSamplingChoice As Integer, ByRef aclsStandardUserGridModel As clsStandardUserGridModel, ByRef aclsSADAConstants As clsSADAConstants, ByRef abOk As Boolean)
        abOk = False
        On Error GoTo ErrHandler
        Dim ldTempListOfDoubles() As Double
        If alNewSamplingChoice = aclsSADAConstants.GEOBAYESIAN Then
            ' Takes a copy of the per-node probabilities, either from the geobayesian model or
            ' from the first attribute of a PROBCATEG user-defined model.
            If aclsStandardUserGridModel.IsGeobayesian Then
                ldTempListOfDoubles = CType(aclsStandardUserGridModel.GeobayesianModel.ProbabilityValues.Clone, Double())
            End If
            If aclsStandardUserGridModel.IsStandardGrid Then
                If aclsStandardUserGridModel.DataSubtype = aclsSADAConstants.PROBCATEG Then
                    ldTempListOfDoubles = CType(aclsStandardUserGridModel.UserDefinedModel.FirstAttributeValueForEachNode.Clone, Double())
                Else
                    MsgBox("Bayesian ellipgrid may only be used with user defined probability maps or geobayesian maps.")
                    abOk = False
                End If
            End If
            Dim ilRow As Integer
            Dim ilColumn As Integer
            Dim ilLayer As Integer
            Dim ldValueTempHolderForSame As Double
            Dim llTempLoc As Integer
            ' For each row and column (both from 1), the layer 1 value is the reference.
            ' BlockLocationInSingleArrayGivenRowAndColumnID converts a layer, row and column into
            ' an index in the flat array. With a single layer, the inner loop does not run and the
            ' check passes.
            For ilRow = 1 To aclsStandardUserGridModel.GridDefinition.NumberOfY
                For ilColumn = 1 To aclsStandardUserGridModel.GridDefinition.NumberOfX
                    With aclsStandardUserGridModel.GridDefinition
                        llTempLoc = .BlockLocationInSingleArrayGivenRowAndColumnID(1, ilRow, ilColumn)
                    End With
                    ldValueTempHolderForSame = ldTempListOfDoubles(llTempLoc)
                    For ilLayer = 2 To aclsStandardUserGridModel.LayerDesign.Layers.NumberOfLayers
                        llTempLoc = aclsStandardUserGridModel.GridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(ilLayer, ilRow, ilColumn)
                        ' Exact Double equality is used. Example: 0.3 in layer 1 and 0.4 in layer
                        ' 2 at the same row and column reject the model with the message below.
                        If ldValueTempHolderForSame <> ldTempListOfDoubles(llTempLoc) Then
                            MsgBox("In order to use Bayesian ellipgrid, all layers must be have the same probability distributions. Make sure you choose to paint through all layers when you are constructing your model for this use.")
                            abOk = False
                            Exit Sub
                        End If
                    Next ilLayer
                Next ilColumn
            Next ilRow
            abOk = True
        Else
            abOk = True
        End If
        Exit Sub
' Reached on any runtime error in the method, for example an index outside the probability array.
ErrHandler:
        abOk = False
    End Sub

End Class
