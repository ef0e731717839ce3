' A modal dialog for editing a vertical layer design as a grid, where each row holds a From and To
' bound, a polygon level, an interpolate flag and a remedial threshold. Each column is a control
' array, and all five arrays grow and shrink together. ShowTheForm clones the caller's design,
' fills the grid, shows the form modally, and writes the edited layers back only when the dialog
' is accepted. Every button takes edits through the same steps: CheckForm validates the text,
' ReadUnsortedLayerDesign turns rows into layers, SortAUnsortedLayerDesign orders them by ZMinimum
' with a merge sort, CheckDesign tests contiguity, and FillMyGrid redraws. mlArrowLayer tracks the
' row marked by picArrow, and Delete acts on that row.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmEditLayerDesign
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Names offered in every polygon combo, built by ReadPolygons with "None" first. The array
	''' keeps one unused trailing slot, which is why the loops that read it stop at UBound - 1.
	''' </summary>
	Dim msPolygonSchemes() As String
    Dim msDesignName As String ' For checking to see if name has been changed
	
	Private mbCurrentNonPJLayerDesign As Boolean
	
	Dim mbFixed As Boolean
	
    Dim mlVerticalInterpolationOptionForAllLayers As Integer
	
	
	''' <summary>
	''' The working copy the dialog edits. ShowTheForm sets it to a clone, and the Update, Submit
	''' and Delete buttons replace it with freshly read and sorted designs, so the caller's design
	''' is untouched until the dialog is accepted.
	''' </summary>
	Private mclsLayerDesign As clsLayerDesign
	Private mclsLayer As clsLayer
    Dim mcolPolygonLevels As colPolygonLevels
	''' <summary>
	''' Row index of the grid row marked by picArrow. The Enter handlers set it, cmbDelete_Click
	''' deletes that row, and scrlScroll_Change refocuses it.
	''' </summary>
	Private mlArrowLayer As Integer
	''' <summary>
	''' Copied from the design in ShowTheForm. ReadUnsortedLayerDesign uses it to decide which box
	''' feeds ZMinimum and how ZOrder is numbered.
	''' </summary>
	Private mlVerticalOrientation As Integer
	''' <summary>
	''' Set only by the Cancel button. ShowTheForm reads it after ShowDialog returns to decide
	''' whether to write the edits back.
	''' </summary>
	Private mbCancel As Boolean
	
	Private Const mclHelpContextID As Integer = 1008
	
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		' KeyDown handlers are attached to these four control arrays; txtRemedialThreshold gets
		' none here.
		AddHandler cmbxInterpolate.KeyDown, AddressOf cmbxInterpolate_KeyDown
		AddHandler cmbxPolygon.KeyDown, AddressOf cmbxPolygon_KeyDown
		AddHandler txtbxLowerBound.KeyDown, AddressOf txtbxLowerBound_KeyDown
		AddHandler txtbxUpperBound.KeyDown, AddressOf txtbxUpperBound_KeyDown
	End Sub
	
	''' <summary>
	''' Centres a form on the primary screen by halving the spare height and width, converting from
	''' pixels to twips and back. When the form is larger than the screen in one direction, that
	''' edge is pinned to 0. For a 1080-pixel-high screen and a 400-pixel form, Top comes out near
	''' 340. On Error Resume Next makes any failing assignment be skipped.
	''' </summary>
	Public Sub CenterTheForm(ByRef lvarTheForm As System.Windows.Forms.Form)
        On Error Resume Next

        If (VB6.PixelsToTwipsY((Screen.PrimaryScreen.Bounds.Height)) - VB6.PixelsToTwipsY(((lvarTheForm.Height)))) / 2 > 0 Then
            lvarTheForm.Top = VB6.TwipsToPixelsY(((VB6.PixelsToTwipsY((Screen.PrimaryScreen.Bounds.Height)) - VB6.PixelsToTwipsY(((lvarTheForm.Height)))) / 2))
        Else
            lvarTheForm.Top = 0
        End If

        If (VB6.PixelsToTwipsX((Screen.PrimaryScreen.Bounds.Width)) - VB6.PixelsToTwipsX(((lvarTheForm.Width)))) / 2 > 0 Then
            lvarTheForm.Left = VB6.TwipsToPixelsX(((VB6.PixelsToTwipsX((Screen.PrimaryScreen.Bounds.Width)) - VB6.PixelsToTwipsX(((lvarTheForm.Width)))) / 2))
        Else
            lvarTheForm.Left = 0
        End If

    End Sub
	
	''' <summary>
	''' Validates a sorted design row by row, pairing grid row i with Layers(i + 1) of the 1-based
	''' layer collection. Each row's red highlights are cleared first. The layer must start where
	''' the previous one ended, must not have ZMaximum below ZMinimum, and its threshold text must
	''' be non-empty and pass HalfwayCheckPassesForDoubleParameter. The first failure marks the
	''' boxes red and stops the loop, so later rows keep whatever colour they had.
	''' </summary>
	Public Function CheckDesign(ByRef aclsLayerDesign As clsLayerDesign) As Boolean
		Dim liLayer As Integer
		Dim lblnPass As Boolean
		
		lblnPass = True
		For liLayer = 0 To aclsLayerDesign.Layers.Count - 1
			If System.Drawing.ColorTranslator.ToOle(txtbxLowerBound(liLayer).BackColor) = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red) Then
                txtbxLowerBound(liLayer).BackColor = System.Drawing.SystemColors.Window
            End If
			If System.Drawing.ColorTranslator.ToOle(txtbxUpperBound(liLayer).BackColor) = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red) Then
                txtbxUpperBound(liLayer).BackColor = System.Drawing.SystemColors.Window
            End If
			If System.Drawing.ColorTranslator.ToOle(txtRemedialThreshold(liLayer).BackColor) = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red) Then
                txtRemedialThreshold(liLayer).BackColor = System.Drawing.SystemColors.Window
            End If
            ' Check that the thing is vertically contiguous
            If liLayer <> 0 Then
                ' Row 0 has no predecessor. Layers 0–5 then 5–10 pass, while 0–5 then 6–10 fail,
                ' turning this row's From box and the previous row's To box red.
                If aclsLayerDesign.Layers(liLayer + 1).TopOfTheBlock <> aclsLayerDesign.Layers(liLayer).BottomOfTheBlock Then
                    txtbxLowerBound(liLayer).BackColor = System.Drawing.Color.Red
                    txtbxUpperBound(liLayer - 1).BackColor = System.Drawing.Color.Red
                    lblnPass = False
                    Exit For
                End If
            End If
            If aclsLayerDesign.Layers(liLayer + 1).ZMaximum < aclsLayerDesign.Layers(liLayer + 1).ZMinimum Then
                txtbxLowerBound(liLayer).BackColor = System.Drawing.Color.Red
                txtbxUpperBound(liLayer).BackColor = System.Drawing.Color.Red
                lblnPass = False
                Exit For
            End If
            'ok, if we got to here, then things connected and they are a range of increasing depths.

            ' Now we check the remedial thresholds

            If Not HalfwayCheckPassesForDoubleParameter(Me.txtRemedialThreshold(liLayer).Text) _
           Or (Me.txtRemedialThreshold(liLayer).Text = "") Then
                Me.txtRemedialThreshold(liLayer).BackColor = System.Drawing.Color.Red
                lblnPass = False
                Exit For
            End If


        Next liLayer

        CheckDesign = lblnPass

    End Function
	
	''' <summary>
	''' Checks every grid row on screen. From and To must be numeric and non-empty; each failure
	''' turns the box red and fails the check. A bad threshold is only coloured red and does not
	''' change the result, because CheckDesign is what rejects it. One message covers all failures.
	''' </summary>
	Public Function CheckForm(ByRef aclsLayerDesign As clsLayerDesign) As Boolean
		Dim liLayer As Integer
        Dim lblnPass As Boolean

        lblnPass = True

        For liLayer = 0 To txtbxLowerBound.Count() - 1

            If (Not IsNumeric(txtbxLowerBound(liLayer).Text) Or txtbxLowerBound(liLayer).Text = "") Then
                txtbxLowerBound(liLayer).BackColor = System.Drawing.Color.Red
                lblnPass = False
            End If


            If (Not IsNumeric(txtbxUpperBound(liLayer).Text) Or txtbxUpperBound(liLayer).Text = "") Then
                txtbxUpperBound(liLayer).BackColor = System.Drawing.Color.Red
                lblnPass = False
            End If

            If ((Not IsNumeric(txtRemedialThreshold(liLayer).Text)) Or txtRemedialThreshold(liLayer).Text = "") Then
                txtRemedialThreshold(liLayer).BackColor = System.Drawing.Color.Red
            End If

        Next liLayer

        If Not lblnPass Then
            MsgBox("All cells in the 1st and 2nd columns must contain numeric values. " & Chr(13) & "Please change all of the red highlighted cells.")
        Else

        End If

        CheckForm = lblnPass

    End Function
	
	''' <summary>
	''' The same scan as CheckForm, used after a row is deleted. Blank cells are accepted, and only
	''' non-empty text that is not numeric fails, thresholds included.
	''' </summary>
	Public Function CheckFormAllowBlanks(ByRef aclsLayerDesign As clsLayerDesign) As Boolean
        'the only thing different here is the last and first letter are unnecessary
        'these are called in the delete code.
		Dim liLayer As Integer
		Dim lblnPass As Boolean
		
		lblnPass = True
		
        For liLayer = 0 To txtbxLowerBound.Count() - 1

            If (Not IsNumeric(txtbxLowerBound(liLayer).Text)) And (txtbxLowerBound(liLayer).Text <> "") Then
                txtbxLowerBound(liLayer).BackColor = System.Drawing.Color.Red
                lblnPass = False
            End If

            If (Not IsNumeric(txtbxUpperBound(liLayer).Text)) And (txtbxUpperBound(liLayer).Text <> "") Then
                txtbxUpperBound(liLayer).BackColor = System.Drawing.Color.Red
                lblnPass = False
            End If

            If (Not IsNumeric(txtRemedialThreshold(liLayer).Text)) And (txtRemedialThreshold(liLayer).Text <> "") Then
                Me.txtRemedialThreshold(liLayer).BackColor = System.Drawing.Color.Red
                lblnPass = False
            End If

        Next liLayer
		
        If Not lblnPass Then
            MsgBox("All cells in the 1st and 2nd columns must contain numeric values. " & Chr(13) & "Please change all of the red highlighted cells.")
        End If

        CheckFormAllowBlanks = lblnPass

    End Function
		
	''' <summary>
	''' Rebuilds the grid from a design. It grows the control arrays until there is a row per layer,
	''' writes each layer's values in collection order, then unloads surplus rows. A design from
	''' SortAUnsortedLayerDesign therefore appears top to bottom in ascending ZMinimum.
	''' </summary>
	Public Sub FillMyGrid(ByRef aclsLayerDesign As clsLayerDesign, ByRef asPolygonSchemes() As String)
		Dim liLayer, liScheme As Integer
        Dim llNumberOfLayers As Integer
		
        'First let's find out how many layers we are working with and resize our array accordingly (before I forget)

        llNumberOfLayers = aclsLayerDesign.Layers.Count
		
        For liLayer = 0 To llNumberOfLayers - 1
            ' Check if we are reshowing an older design.
            ' add the correct number of vertical layer entry boxes.
            If (Me.txtbxLowerBound.Count() - 1) < liLayer Then
                AddLayer(liLayer)
            End If
			
            ' Now put the information into the layer stuff
            Me.txtbxLowerBound(liLayer).Text = CStr(aclsLayerDesign.Layers(liLayer + 1).TopOfTheBlock)
            ' Note that we draw it upside down.  The upper bound here actually is the bottom of the block
            Me.txtbxUpperBound(liLayer).Text = CStr(aclsLayerDesign.Layers(liLayer + 1).BottomOfTheBlock)
            ' Read in the remedial threshold
            Me.txtRemedialThreshold(liLayer).Text = CStr(aclsLayerDesign.Layers(liLayer + 1).DecisionThreshold)
            'Now read in all of the polygons...
            Me.cmbxPolygon(liLayer).Items.Clear()
            ' Stops before the empty last slot that ReadPolygons leaves. For two polygon levels
            ' the items are "None" plus both names.
            For liScheme = 0 To UBound(asPolygonSchemes) - 1
                cmbxPolygon(liLayer).Items.Add(asPolygonSchemes(liScheme))
            Next liScheme
            ' A layer with no polygon level, or whose level name is not in the list, shows "None"
            ' because SetPolygonLevelName falls back to item 0.
            If aclsLayerDesign.Layers(liLayer + 1).PolygonLevel Is Nothing Then
                SetPolygonLevelName(cmbxPolygon(liLayer), "None")
            Else
                With aclsLayerDesign.Layers(liLayer + 1).PolygonLevel
                    SetPolygonLevelName(cmbxPolygon(liLayer), .Name)
                End With
            End If
            Me.cmbxInterpolate(liLayer).Items.Clear()
            Me.cmbxInterpolate(liLayer).Items.Add("Yes")
            Me.cmbxInterpolate(liLayer).Items.Add("No")
            ' Item 0 is "Yes" and item 1 is "No". ReadUnsortedLayerDesign reads any text other
            ' than "No" back as True.
            If aclsLayerDesign.Layers(liLayer + 1).Interpolate = True Then
                Me.cmbxInterpolate(liLayer).SelectedIndex = 0
            Else
                Me.cmbxInterpolate(liLayer).SelectedIndex = 1
            End If
        Next liLayer
		
        ' For clearing out the unneeded vertical layers

        For liLayer = Math.Max(llNumberOfLayers, 1) To Me.txtbxLowerBound.Count() - 1
            ' Rows from Math.Max(n, 1) upward are unloaded, so row 0 survives as the template
            ' AddLayer needs. With 5 rows on screen and 3 layers, rows 3 and 4 go. An empty design
            ' leaves row 0 showing its old values.
            Me.txtbxLowerBound.Unload(liLayer)
            Me.txtbxUpperBound.Unload(liLayer)
            Me.cmbxPolygon.Unload(liLayer)
            Me.cmbxInterpolate.Unload(liLayer)
            Me.txtRemedialThreshold.Unload(liLayer)
        Next liLayer

    End Sub
	
	''' <summary>
	''' Turns the grid into a design without ordering it. The row count comes from cmbxInterpolate,
	''' and rows with an empty From box are skipped but still counted in that total. Any run-time
	''' error, such as CDbl on non-numeric text, jumps to ErrorLabel, which returns a new design
	''' named "Error"; callers test for that name.
	''' </summary>
	Public Function ReadUnsortedLayerDesign() As clsLayerDesign
		Dim liLayer As Integer
		Dim llNumberOfLayers As Integer
		Dim lclsLayerDesign As clsLayerDesign
		Dim lclsLayer As clsLayer
        Dim lclsPolygonLevel As clsPolygonLevel
        Dim lclsSADAConstants As New clsSADAConstants
        ' Read it into the general layer design variable
		
		'this little trap catches when zero levels are defined...
        On Error GoTo ErrorLabel
        llNumberOfLayers = Me.cmbxInterpolate.Count() ' THIS IS FOR READING THE WHOLE ARRAY EVERY TIME...
		
        ' With no rows the message is shown and execution falls through to ErrorLabel, because
        ' only the Else branch exits. Callers therefore get the "Error" design here too.
        If llNumberOfLayers = 0 Then
            MsgBox("There must be at least one complete level.")
        Else
            lclsLayerDesign = New clsLayerDesign
			
            For liLayer = 0 To llNumberOfLayers - 1
				
                If Me.txtbxLowerBound(liLayer).Text <> "" Then
                    lclsLayer = New clsLayer
                    ' The orientation decides below which box feeds ZMinimum. Under the positive
                    ' orientation From gives ZMinimum and To gives ZMaximum. Otherwise they are
                    ' swapped, so From 0 and To 10 give ZMinimum 10 and ZMaximum 0.
                    lclsLayer.VerticalOrientation = mlVerticalOrientation
                    ' First we assign the interpolate into the lclslayer.Interpolate
                    If Me.cmbxInterpolate(liLayer).Text = "No" Then
                        lclsLayer.Interpolate = False
                    Else
                        lclsLayer.Interpolate = True
                    End If
                    'Then do we want negative or positive block designations?
                    If lclsLayer.VerticalOrientation = lclsSADAConstants.POSITIVE_VERTICAL_ORIENTATION Then
                        'ok, we want them negative...
                        lclsLayer.ZMinimum = CDbl(Me.txtbxLowerBound(liLayer).Text)
                        lclsLayer.ZMaximum = CDbl(Me.txtbxUpperBound(liLayer).Text)
                    Else
                        ' We want them positive.
                        lclsLayer.ZMinimum = CDbl(Me.txtbxUpperBound(liLayer).Text)
                        lclsLayer.ZMaximum = CDbl(Me.txtbxLowerBound(liLayer).Text)
                    End If

                    lclsLayer.DecisionThreshold = CDbl(Me.txtRemedialThreshold(liLayer).Text)
                    ' ZOrder numbers rows from the top under the positive orientation and from the
                    ' bottom otherwise. With three rows, rows 0, 1, 2 get 1, 2, 3 or 3, 2, 1.
                    ' SortAUnsortedLayerDesign later uses ZOrder to look layers up.
                    If mlVerticalOrientation = lclsSADAConstants.POSITIVE_VERTICAL_ORIENTATION Then
                        lclsLayer.ZOrder = liLayer + 1
                    Else
                        lclsLayer.ZOrder = llNumberOfLayers - liLayer
                    End If
                    ' "None" leaves PolygonLevel unset. Otherwise the combo text is matched by
                    ' name against mcolPolygonLevels, and if names repeat the last match wins.
                    If Me.cmbxPolygon(liLayer).Text <> "None" Then
                        For Each lclsPolygonLevel In mcolPolygonLevels
                            If Me.cmbxPolygon(liLayer).Text = lclsPolygonLevel.Name Then
                                lclsLayer.PolygonLevel = lclsPolygonLevel
                            End If
                        Next lclsPolygonLevel
                    End If
                    lclsLayerDesign.AddExistingLayer(lclsLayer)
                Else
                    ' Do nothing...
                End If
            Next liLayer
            ReadUnsortedLayerDesign = lclsLayerDesign
            lclsSADAConstants = Nothing
            Exit Function
        End If
		
ErrorLabel: 
        lclsLayerDesign = New clsLayerDesign
        lclsLayerDesign.Name = "Error"
        ReadUnsortedLayerDesign = lclsLayerDesign
        lclsSADAConstants = Nothing
    End Function
	
	''' <summary>
	''' Orders a design by ZMinimum. ZOrder, ZMinimum and ZMaximum go into three parallel arrays
	''' that MergeSortFunction permutes together, so afterwards laiID(k) holds the ZOrder of the
	''' k-th smallest layer. The new design copies each layer's properties from Layers(that ZOrder)
	''' and renumbers ZOrder from 1 to n. For example, ZMinimum 10, 0, 5 with ZOrder 1, 2, 3 sorts
	''' to 0, 5, 10 with IDs 2, 3, 1, so the new layer 1 comes from Layers(2). With no layers the
	''' sort does nothing and an empty design is returned.
	''' </summary>
	Public Function SortAUnsortedLayerDesign(ByRef aclsLayerDesign As clsLayerDesign, ByRef alVerticalOrientation As Integer, Optional ByRef abFinish As Boolean = False) As clsLayerDesign
        Dim llNumberOfLayers As Integer
		Dim lclsLayerDesign As clsLayerDesign
		Dim lclsLayer As clsLayer
		Dim laiID() As Integer
		Dim ladMin() As Double
		Dim ladMax() As Double
        Dim llOrderCounter As Integer

        llNumberOfLayers = aclsLayerDesign.Layers.Count
		
        ' ReDim to n gives n + 1 slots, but only slots 0 to n - 1 are used.
        ReDim laiID(llNumberOfLayers)
        ReDim ladMin(llNumberOfLayers)
        ReDim ladMax(llNumberOfLayers)
		
        ' The whole purpose of this piece of code is to get the sorted min and max values AND
        ' their corresponding IDs into coordinated arrays so that at the end you know
        ' which is which.
		
        For llOrderCounter = 0 To llNumberOfLayers - 1
            ' Take those indices in polygon land, and fill it with the original identification of the unmoved polygon
            laiID(llOrderCounter) = aclsLayerDesign.Layers(llOrderCounter + 1).ZOrder
            ladMin(llOrderCounter) = aclsLayerDesign.Layers(llOrderCounter + 1).ZMinimum
            ladMax(llOrderCounter) = aclsLayerDesign.Layers(llOrderCounter + 1).ZMaximum
        Next llOrderCounter
		
        MergeSortFunction(ladMin, ladMax, laiID, 0, llNumberOfLayers - 1)
		
        lclsLayerDesign = New clsLayerDesign
        lclsLayerDesign.Name = aclsLayerDesign.Name
        lclsLayerDesign.VerticalOrientation = aclsLayerDesign.VerticalOrientation
		
        ' Good.  Now we have a sorted array to work with, but we need to put it into the layer design
        For llOrderCounter = 1 To llNumberOfLayers
            lclsLayer = New clsLayer
            ' Layers is indexed here by the stored ZOrder, so each input layer must be reachable
            ' in the collection under its ZOrder.
            lclsLayer.PolygonLevel = aclsLayerDesign.Layers(laiID(llOrderCounter - 1)).PolygonLevel
            lclsLayer.Interpolate = aclsLayerDesign.Layers(laiID(llOrderCounter - 1)).Interpolate
            lclsLayer.ZMaximum = aclsLayerDesign.Layers(laiID(llOrderCounter - 1)).ZMaximum
            lclsLayer.ZMinimum = aclsLayerDesign.Layers(laiID(llOrderCounter - 1)).ZMinimum
            lclsLayer.DecisionThreshold = aclsLayerDesign.Layers(laiID(llOrderCounter - 1)).DecisionThreshold
            lclsLayer.ZOrder = llOrderCounter
            lclsLayerDesign.AddExistingLayer(lclsLayer)
        Next llOrderCounter

        SortAUnsortedLayerDesign = lclsLayerDesign

    End Function
	
	''' <summary>
	''' Merges the sorted runs llLow1..llHigh1 and llLow2..llHigh2, which MergeSortFunction makes
	''' adjacent, into temporary arrays. It then copies them back over llLow1..llHigh2, moving min,
	''' max and ID as one record.
	''' </summary>
	Public Sub MergeFunction(ByRef adArrayMin() As Double, ByRef adArrayMax() As Double, ByRef alID() As Integer, ByRef llLow1 As Integer, ByRef llHigh1 As Integer, ByRef llLow2 As Integer, ByRef llHigh2 As Integer)
		
		Dim ladResult() As Double
		Dim ladResultMax() As Double
		Dim laiResultID() As Integer
		Dim llHigh As Integer
		Dim liTemp, lltemp1, lltemp2 As Integer
		
        ' llHigh is the element count of both runs together; ReDim to that count leaves one spare
        ' slot.
        llHigh = llHigh2 - llLow1 + 1
        ReDim ladResult(llHigh)
        ReDim ladResultMax(llHigh)
        ReDim laiResultID(llHigh)
		
        lltemp1 = llLow1
        lltemp2 = llLow2
        liTemp = 0
		
		
        Do While (lltemp1 <= llHigh1 And lltemp2 <= llHigh2)
			
            ' On equal minimums the left element is taken only when it has zero thickness (min
            ' equals max); otherwise the right one goes first. Left (5, 5) against right (5, 8)
            ' takes the left, while left (5, 8) against right (5, 5) takes the right.
            If adArrayMin(lltemp1) = adArrayMin(lltemp2) Then
                If adArrayMin(lltemp1) = adArrayMax(lltemp1) Then
                    ladResult(liTemp) = adArrayMin(lltemp1)
                    ladResultMax(liTemp) = adArrayMax(lltemp1)
                    laiResultID(liTemp) = alID(lltemp1)
                    lltemp1 = lltemp1 + 1
                Else
                    ladResult(liTemp) = adArrayMin(lltemp2)
                    ladResultMax(liTemp) = adArrayMax(lltemp2)
                    laiResultID(liTemp) = alID(lltemp2)
                    lltemp2 = lltemp2 + 1
                End If
            Else
				
                If adArrayMin(lltemp1) < adArrayMin(lltemp2) Then
                    ladResult(liTemp) = adArrayMin(lltemp1)
                    ladResultMax(liTemp) = adArrayMax(lltemp1)
                    laiResultID(liTemp) = alID(lltemp1)
                    lltemp1 = lltemp1 + 1
                Else
                    ladResult(liTemp) = adArrayMin(lltemp2)
                    ladResultMax(liTemp) = adArrayMax(lltemp2)
                    laiResultID(liTemp) = alID(lltemp2)
                    lltemp2 = lltemp2 + 1
                End If
            End If
            liTemp = liTemp + 1
        Loop 

        ' Once one run is used up, the rest of the other is copied in order; only one of these two
        ' loops does any work.
        Do While lltemp1 <= llHigh1
            ladResult(liTemp) = adArrayMin(lltemp1)
            ladResultMax(liTemp) = adArrayMax(lltemp1)
            laiResultID(liTemp) = alID(lltemp1)
            liTemp = liTemp + 1
            lltemp1 = lltemp1 + 1
        Loop
		
        Do While lltemp2 <= llHigh2
            ladResult(liTemp) = adArrayMin(lltemp2)
            ladResultMax(liTemp) = adArrayMax(lltemp2)
            laiResultID(liTemp) = alID(lltemp2)
            liTemp = liTemp + 1
            lltemp2 = lltemp2 + 1
        Loop

        ' llHigh2 - 1 + 1 equals llHigh2, so the whole merged span is written back. lltemp1 -
        ' llLow1 maps each position to the temporary array's 0-based index.
        For lltemp1 = llLow1 To llHigh2 - 1 + 1
            adArrayMin(lltemp1) = ladResult(lltemp1 - llLow1)
            adArrayMax(lltemp1) = ladResultMax(lltemp1 - llLow1)
            alID(lltemp1) = laiResultID(lltemp1 - llLow1)
        Next lltemp1
		
        Erase ladResult
        Erase ladResultMax
        Erase laiResultID

    End Sub
	
	''' <summary>
	''' Recursive merge sort over the inclusive range llLow..llHigh. Ranges of one element or none
	''' (llLow &gt;= llHigh) are left alone. For 0..4 the midpoint is Int(2) = 2, so 0..2 and 3..4
	''' are sorted and then merged.
	''' </summary>
	Public Sub MergeSortFunction(ByRef adArrayMin() As Double, ByRef adArrayMax() As Double, ByRef llID() As Integer, ByRef llLow As Integer, ByRef llHigh As Integer)
		Dim llRange, llMiddle As Integer
		
        If llLow >= llHigh Then
            'DoNothing
        Else
            llRange = llHigh - llLow + 1
            llMiddle = Int((llLow + llHigh) / 2)
            MergeSortFunction(adArrayMin, adArrayMax, llID, llLow, llMiddle)
            MergeSortFunction(adArrayMin, adArrayMax, llID, llMiddle + 1, llHigh)
            MergeFunction(adArrayMin, adArrayMax, llID, llLow, llMiddle, llMiddle + 1, llHigh)
        End If

    End Sub
	
	''' <summary>
	''' Entry point for the dialog. Edits happen on a clone, so aclsLayerDesign is untouched unless
	''' the dialog is accepted, and abOk reports the outcome. When abDisableLayerValueEditing is
	''' True, the From and To boxes and the Add and Delete buttons are disabled. Polygon,
	''' interpolation and threshold stay editable.
	''' </summary>
	Public Sub ShowTheForm(ByRef aclsLayerDesign As clsLayerDesign, ByRef acolPolygonLevels As colPolygonLevels, ByRef abDisableLayerValueEditing As Boolean, ByRef abOk As Boolean)
		Dim liLayer As Integer

        ' Set up the pass from which it will show the design if cancelled.
        abOk = False

        mcolPolygonLevels = acolPolygonLevels

        mclsLayerDesign = aclsLayerDesign.Clone
        mlVerticalOrientation = aclsLayerDesign.VerticalOrientation
		
        mclsLayerDesign.Name = aclsLayerDesign.Name
		
        ' We haven't canceled the design just yet.
		mbCancel = False
		
		
        ' Must run before FillMyGrid, which fills each polygon combo from msPolygonSchemes.
        ReadPolygons(mcolPolygonLevels, msPolygonSchemes)


        ' Fill the form...


        FillMyGrid(mclsLayerDesign, msPolygonSchemes)

        ' Places the arrow beside row 0.
        Me.picArrow.Top = frameMyGrid.Top + ((Me.txtbxLowerBound(0)).Top)
        Me.cmbAdd.Enabled = Not abDisableLayerValueEditing
        Me.cmbDelete.Enabled = Not abDisableLayerValueEditing
        Me.cmbUpdate.Enabled = True 'We always want the ability to go to the desired vertical layer setting


        For liLayer = 0 To txtbxLowerBound.Count() - 1

            Me.txtbxLowerBound(liLayer).Enabled = Not abDisableLayerValueEditing
            Me.txtbxUpperBound(liLayer).Enabled = Not abDisableLayerValueEditing

        Next


        'Finally show the form....
        Me.ShowDialog()

        ' ShowDialog returns once the form is hidden or closed. Only the Cancel button sets
        ' mbCancel, so any other ending counts as accepted. The edited design then takes the
        ' original's SiteBoundary and VerticalOrientation, and its layers are handed to
        ' aclsLayerDesign.
        If Not mbCancel Then
            'ok, if we didn't cancel then do this
            abOk = True
            mclsLayerDesign.Layers.SiteBoundary = aclsLayerDesign.Layers.SiteBoundary

            mclsLayerDesign.VerticalOrientation = aclsLayerDesign.VerticalOrientation

            aclsLayerDesign.AddExistingCollectionOfLayers((mclsLayerDesign.Layers))
        End If

        mclsLayerDesign = Nothing
        mcolPolygonLevels = Nothing
        Me.Close()

    End Sub
	
	''' <summary>
	''' Appends an empty row after the last one. Its From box is blank, so CheckForm rejects it
	''' until it is filled, and ReadUnsortedLayerDesign would skip it. Polygon starts at "None" and
	''' Interpolate at "Yes".
	''' </summary>
	Private Sub cmbAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbAdd.Click
		
		Dim liLayer As Integer
        Dim llCounter As Integer
		
		'Add a layer and assign default values
        liLayer = Me.txtbxLowerBound.Count()
		
        AddLayer(liLayer)
        Me.txtbxLowerBound(liLayer).Text = ""
        Me.txtbxUpperBound(liLayer).Text = ""
        Me.txtRemedialThreshold(liLayer).Text = ""

        Me.cmbxPolygon(liLayer).Items.Clear()
        For llCounter = 0 To UBound(msPolygonSchemes) - 1
            Me.cmbxPolygon(liLayer).Items.Add(msPolygonSchemes(llCounter))
        Next llCounter
        Me.cmbxPolygon(liLayer).SelectedIndex = 0
        Me.cmbxInterpolate(liLayer).Items.Clear()
        Me.cmbxInterpolate(liLayer).Items.Add("Yes")
        Me.cmbxInterpolate(liLayer).Items.Add("No")
        Me.cmbxInterpolate(liLayer).SelectedIndex = 0
		
	End Sub
	
	
	''' <summary>
	''' Hiding ends ShowDialog in ShowTheForm, which then sees mbCancel and discards the edits.
	''' </summary>
	Private Sub cmbCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCancel.Click
		mbCancel = True
		Me.Hide()
	End Sub
	
	''' <summary>
	''' Deletes the row marked by the arrow by copying every later row up by one and unloading the
	''' last row. At least two rows must exist.
	''' </summary>
	Private Sub cmbDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDelete.Click
        Dim liLayer As Integer
        Dim dCounter As Double
        Dim lblnNewFormatOkay As Boolean

        If Me.txtbxLowerBound.Count() = 1 Then
            MsgBox("The layer design must always consist of at least 1 layer")
            Exit Sub
        End If

		' First we check to see if they really want to delete the layer
		
        If MsgBox("Are You Sure You Want to Delete the Layer " & Me.txtbxLowerBound(mlArrowLayer).Text & " To " & Me.txtbxUpperBound(mlArrowLayer).Text, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
			'Move all of the vertical layers (row data) up...
            For liLayer = 0 To Me.txtbxLowerBound.Count() - 2
                ' Rows before the arrow row are left alone. With 4 rows and the arrow on row 1,
                ' rows 2 and 3 move to 1 and 2, the loop exits with liLayer = 3, and row 3 is
                ' unloaded below.
                If liLayer >= mlArrowLayer Then
                    Me.txtbxLowerBound(liLayer).Text = Me.txtbxLowerBound(liLayer + 1).Text
                    Me.txtbxUpperBound(liLayer).Text = Me.txtbxUpperBound(liLayer + 1).Text
                    Me.txtRemedialThreshold(liLayer).Text = Me.txtRemedialThreshold(liLayer + 1).Text

                    Me.cmbxPolygon(liLayer).SelectedIndex = Me.cmbxPolygon(liLayer + 1).SelectedIndex
                    Me.cmbxInterpolate(liLayer).SelectedIndex = Me.cmbxInterpolate(liLayer + 1).SelectedIndex
                End If
            Next liLayer

            ' The loop automatically adds one, so this should be the next row, at the end.
            Me.txtbxLowerBound.Unload(liLayer)
            Me.txtbxUpperBound.Unload(liLayer)
            Me.cmbxPolygon.Unload(liLayer)
            Me.cmbxInterpolate.Unload(liLayer)
            Me.txtRemedialThreshold.Unload(liLayer)

            ' If the remaining rows pass the blank-tolerant check, they are read and sorted into
            ' mclsLayerDesign without redrawing the grid. Otherwise the grid is refilled from the
            ' design stored before this deletion.
            lblnNewFormatOkay = Me.CheckFormAllowBlanks(mclsLayerDesign)
            If lblnNewFormatOkay Then
                'So the deletion of a layer didn't ruin it.
                'So lets read the old one and sort it...
                'Read it into the general layer design variable
                mclsLayerDesign = ReadUnsortedLayerDesign()
                mclsLayerDesign.VerticalOrientation = mlVerticalOrientation
                If mclsLayerDesign.Layers.Count > 0 Then
                    mclsLayerDesign = Me.SortAUnsortedLayerDesign(mclsLayerDesign, mlVerticalOrientation)
                End If
            Else
                Me.FillMyGrid(mclsLayerDesign, msPolygonSchemes)
            End If


            'Shorten the command button and the grid...
            dCounter = txtbxLowerBound(0).Top + ((txtbxLowerBound.Count()) + 2) * txtbxLowerBound(0).Height
            ' The frame is sized for the rows plus two spare row heights, measured from row 0's
            ' top, but never shorter than needed to reach the bottom of cmdHelp. With row 0 at 20,
            ' rows 20 high and 3 rows left, that is 20 + 5 × 20 = 120. Calling the row-0 Enter
            ' handler afterwards resets the arrow and mlArrowLayer to row 0, since the old index
            ' may now be past the last row.
            frameMyGrid.Height = CInt(Math.Max((dCounter), cmdHelp.Top + cmdHelp.Height - frameMyGrid.Top))

            ' Get Rid of the arrow...

            Call txtbxLowerBound_Enter(Me.txtbxLowerBound.Item(0), New System.EventArgs())

        End If
	End Sub
	
	
	''' <summary>
	''' Accepts the dialog only if every stage passes in turn: numeric cells, reading the grid
	''' without error, layers within gclsDataExtent as judged by CheckLayerExtentsVsDataExtents, and
	''' CheckDesign on the sorted design. Failing the extent check just returns, leaving the grid as
	''' entered. Failing CheckDesign redraws the grid sorted; FillMyGrid keeps colours, so the red
	''' marks stay on the rows now showing the sorted layers they refer to.
	''' </summary>
	Private Sub cmbSubmit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSubmit.Click
		
		Dim lblnOK As Boolean
		Dim lImmutabletemp As Integer
		
		'First we read the screen
		' Note that that which is read from the screen is not sorted.
		
        lblnOK = CheckForm(mclsLayerDesign)
        lImmutabletemp = mclsLayerDesign.VerticalOrientation

        'If we are happy with the info that is on the screen then
        'Put the info on the screen into our layerdesign
        If lblnOK Then
            'Read it into the general layer design variable

            mclsLayerDesign = ReadUnsortedLayerDesign()
            mclsLayerDesign.VerticalOrientation = mlVerticalOrientation
            ' A failed read is signalled only by the name "Error".
            If mclsLayerDesign.Name = "Error" Then
                lblnOK = False
            End If

        End If

        If lblnOK Then
            ' Check that it is in the data extent
            CheckLayerExtentsVsDataExtents(gclsDataExtent, mclsLayerDesign.Layers, lblnOK)
            If Not lblnOK Then
                Exit Sub
            End If

            ' Now with the newly read list we sort the unsorted list and then
            ' check if it is good.
			
            mclsLayerDesign = SortAUnsortedLayerDesign(mclsLayerDesign, mlVerticalOrientation, lblnOK)
            lblnOK = CheckDesign(mclsLayerDesign)
            If Not lblnOK Then
                MsgBox("The From Value must be Less then To Value for all layers." & Chr(13) & "The values between all the layers must also be contiguous." & Chr(13) & "You must adjust the now sorted layering scheme before you can continue.")
            End If

            ' Hiding returns control to ShowTheForm with mbCancel still False, so the edited
            ' layers are written back.
            If lblnOK Then
                'Finally we hide the form...
                Me.Hide()

            Else
                'We get this only if it fails the check design function

                'We fill the grid up with the values read into the general layer
                'design variable...sorted.
                Me.FillMyGrid(mclsLayerDesign, msPolygonSchemes)
			
            End If
        End If
		
	End Sub
	
	''' <summary>
	''' Runs the same checks as Submit except the data-extent check and never closes the dialog.
	''' After a successful read the grid is redrawn in sorted order whether or not CheckDesign
	''' passes, and mclsLayerDesign holds the sorted design either way.
	''' </summary>
	Private Sub cmbUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbUpdate.Click

        Dim lblnOK As Boolean
        Dim lImmutabletemp As Integer
        Dim lsMessage As String

        'First lets make sure that all of the elements have been filled in with numbers
        lblnOK = CheckForm(mclsLayerDesign)

        'If all of the elements are numbers
        If lblnOK Then

            'read the form
            mclsLayerDesign = ReadUnsortedLayerDesign
            mclsLayerDesign.VerticalOrientation = mlVerticalOrientation

            If mclsLayerDesign.Name = "Error" Then
                lblnOK = False
            End If

        End If

        'If the elements are numbers, and it is read properly
        'proceed to check if the vertical layering design is acceptable
        If lblnOK Then

            'Sort the design so that the layers will be in ascending order
            mclsLayerDesign = SortAUnsortedLayerDesign(mclsLayerDesign, mlVerticalOrientation)
            mclsLayerDesign.VerticalOrientation = mlVerticalOrientation

            lblnOK = CheckDesign(mclsLayerDesign)

            If Not lblnOK Then
                MsgBox("One or more entries is incorrect. Please check that the FROM value is less than or equal to the TO value for all layers. " & Chr(13) & "In addition, the values for all the layers must be contiguous and not overlapping." & Chr(13) & "Finally, you must enter a value for each remediation cell. If you don't need this feature, you can just enter all zeros.")
            End If
            'Now we reverse the order of the rows on the screen
            FillMyGrid(mclsLayerDesign, msPolygonSchemes)

        End If

        If lblnOK Then
            MsgBox("Design is good.")
        End If

    End Sub
			
	''' <summary>
	''' Builds asNames as "None" followed by each polygon level name, growing the array by one slot
	''' per level. The array stays one element longer than the names, so the last slot is empty: two
	''' levels give "None", both names and an empty slot at index 3.
	''' </summary>
	Private Sub ReadPolygons(ByRef acolPolygonLevels As colPolygonLevels, ByRef asNames() As String)

        Dim lclsPoly As clsPolygonLevel
        Dim llCounter As Integer

        llCounter = 1
        ReDim asNames(llCounter)

        asNames(llCounter - 1) = "None"

        For Each lclsPoly In acolPolygonLevels
            llCounter = llCounter + 1
            ReDim Preserve asNames(llCounter)
            asNames(llCounter - 1) = lclsPoly.Name
        Next lclsPoly

    End Sub
	
	''' <summary>
	''' Selects the last item whose text equals asName, or item 0 ("None") if none does. The combo
	''' must already hold at least one item.
	''' </summary>
	Private Sub SetPolygonLevelName(ByRef acmbxPoly As System.Windows.Forms.ComboBox, ByRef asName As String)
		Dim liItem As Integer
		
        acmbxPoly.SelectedIndex = 0  ' none
        For liItem = 0 To acmbxPoly.Items.Count - 1

            If VB6.GetItemString(acmbxPoly, liItem) = asName Then
                acmbxPoly.SelectedIndex = liItem
            End If
        Next liItem

    End Sub
	
	''' <summary>
	''' Loads one new row at index alRowCount into each of the five control arrays and places it
	''' directly under row alRowCount - 1, so that row must exist. The interpolate combo takes its
	''' width and left from row 0 instead. The frame grows by one row height once the new row's
	''' bottom reaches the frame's height.
	''' </summary>
	Public Sub AddLayer(ByRef alRowCount As Integer)
		
        'This subroutine loads a new row on the grid

        'Add a new row
        Me.txtbxLowerBound.Load(alRowCount)

        'Place in the correct location
        Me.txtbxLowerBound(alRowCount).Top = Me.txtbxLowerBound(alRowCount - 1).Top + Me.txtbxLowerBound(alRowCount - 1).Height
        Me.txtbxLowerBound(alRowCount).Width = Me.txtbxLowerBound(alRowCount - 1).Width
        Me.txtbxLowerBound(alRowCount).Left = Me.txtbxLowerBound(alRowCount - 1).Left
        'Display the new row
        Me.txtbxLowerBound(alRowCount).Visible = True

        'Add a new row
        Me.txtbxUpperBound.Load(alRowCount)

        'Place in the correct location
        Me.txtbxUpperBound(alRowCount).Top = Me.txtbxLowerBound(alRowCount).Top
        Me.txtbxUpperBound(alRowCount).Width = Me.txtbxUpperBound(alRowCount - 1).Width
        Me.txtbxUpperBound(alRowCount).Left = Me.txtbxUpperBound(alRowCount - 1).Left
        'Display the new row
        Me.txtbxUpperBound(alRowCount).Visible = True

        'Add a new row
        Me.cmbxPolygon.Load(alRowCount)

        'Place in the correct location
        Me.cmbxPolygon(alRowCount).Top = Me.txtbxLowerBound(alRowCount).Top
        Me.cmbxPolygon(alRowCount).Width = Me.cmbxPolygon(alRowCount - 1).Width
        Me.cmbxPolygon(alRowCount).Left = Me.cmbxPolygon(alRowCount - 1).Left
        'Display the new row
        Me.cmbxPolygon(alRowCount).Visible = True

        'Add a new row
        Me.cmbxInterpolate.Load(alRowCount)

        'Place in the correct location
        Me.cmbxInterpolate(alRowCount).Top = Me.txtbxLowerBound(alRowCount).Top
        Me.cmbxInterpolate(alRowCount).Width = Me.cmbxInterpolate(0).Width
        Me.cmbxInterpolate(alRowCount).Left = Me.cmbxInterpolate(0).Left
        'Display the new row
        Me.cmbxInterpolate(alRowCount).Visible = True

        'Add a new row
        Me.txtRemedialThreshold.Load(alRowCount)

        'Place in the correct location
        Me.txtRemedialThreshold(alRowCount).Top = Me.txtbxLowerBound(alRowCount).Top
        Me.txtRemedialThreshold(alRowCount).Width = Me.txtRemedialThreshold(alRowCount - 1).Width
        Me.txtRemedialThreshold(alRowCount).Left = Me.txtRemedialThreshold(alRowCount - 1).Left
        'Display the new row
        Me.txtRemedialThreshold(alRowCount).Visible = True


        ' If the new row extends beyond the current height of the group control,
        ' then increase the height of the group control...
        If (Me.txtRemedialThreshold(alRowCount).Top + Me.txtRemedialThreshold(alRowCount).Height) >= frameMyGrid.Height Then
            frameMyGrid.Height = CInt(frameMyGrid.Height + Me.txtRemedialThreshold(alRowCount).Height)
        End If

    End Sub
	
	''' <summary>
	''' Each Enter handler clears a red validation highlight on the entered control, moves picArrow
	''' to the frame's top plus that control's top (converted through twips), and records the row in
	''' mlArrowLayer.
	''' </summary>
	Private Sub cmbxInterpolate_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbxInterpolate.Enter
        Dim Index As Short = cmbxInterpolate.GetIndex(eventSender)
        If System.Drawing.ColorTranslator.ToOle(Me.cmbxInterpolate(Index).BackColor) = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red) Then
            Me.cmbxInterpolate(Index).BackColor = System.Drawing.SystemColors.Window
        End If
        Me.picArrow.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY((frameMyGrid.Top)) + VB6.PixelsToTwipsY((Me.cmbxInterpolate(Index).Top)))
        mlArrowLayer = Index

    End Sub
	
	Private Sub cmbxPolygon_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbxPolygon.Enter
        Dim Index As Short = cmbxPolygon.GetIndex(eventSender)
        If System.Drawing.ColorTranslator.ToOle(Me.cmbxPolygon(Index).BackColor) = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red) Then
            Me.cmbxPolygon(Index).BackColor = System.Drawing.SystemColors.Window
        End If
        Me.picArrow.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY((frameMyGrid.Top)) + VB6.PixelsToTwipsY((Me.cmbxPolygon(Index).Top)))
        mlArrowLayer = Index
    End Sub
	
	''' <summary>
	''' The help topic comes from cmdHelp's Tag.
	''' </summary>
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click

        ' Assign the appropriate help message to screen
        ShowHelpFile(Me, Me.cmdHelp.Tag)

    End Sub
	
	Private Sub frmEditLayerDesign_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.CenterTheForm(Me)

    End Sub

    ''' <summary>
    ''' Shows the 13 rows starting at newScrollValue. Focus then stays on the arrow row if it is
    ''' still visible, or otherwise goes to the first visible row.
    ''' </summary>
    Private Sub scrlScroll_Change(ByVal newScrollValue As Integer)
        Me.ShiftTheLayerBoxes(newScrollValue)
        If Me.txtbxLowerBound(Me.mlArrowLayer).Visible Then
            Me.txtbxLowerBound(Me.mlArrowLayer).Focus()
        Else
            If Me.txtbxLowerBound(newScrollValue).Visible Then
                Me.txtbxLowerBound(newScrollValue).Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' cmbDelete_Click also calls this handler to put the arrow back on row 0.
    ''' </summary>
    Private Sub txtbxLowerBound_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxLowerBound.Enter
        Dim Index As Short = txtbxLowerBound.GetIndex(eventSender)
        If System.Drawing.ColorTranslator.ToOle(Me.txtbxLowerBound(Index).BackColor) = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red) Then
            Me.txtbxLowerBound(Index).BackColor = System.Drawing.SystemColors.Window
        End If
        Me.picArrow.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY((frameMyGrid.Top)) + VB6.PixelsToTwipsY((Me.txtbxLowerBound(Index).Top)))
        mlArrowLayer = Index
    End Sub

    ''' <summary>
    ''' Rows alShiftValue through alShiftValue + 12 are placed one row height apart under the
    ''' txtLowerBound header and shown, and all others are hidden. With a shift of 2, row 5 lands 3
    ''' row heights below the header. An error stops the loop silently, leaving later rows as they
    ''' were.
    ''' </summary>
    Public Sub ShiftTheLayerBoxes(ByRef alShiftValue As Integer)
        On Error GoTo ErrorHandler
        Dim liLayer As Integer

        For liLayer = 0 To Me.txtbxLowerBound.Count() - 1
            If liLayer < alShiftValue Or liLayer > alShiftValue + 12 Then
                'Make invisible
                Me.txtbxLowerBound(liLayer).Visible = False
                Me.txtbxUpperBound(liLayer).Visible = False
                Me.cmbxPolygon(liLayer).Visible = False
                Me.cmbxInterpolate(liLayer).Visible = False
                Me.txtRemedialThreshold(liLayer).Visible = False
            Else
                'shift down

                Me.txtbxLowerBound(liLayer).Top = Me.txtLowerBound.Top + _
                        Me.txtLowerBound.Height + (liLayer - alShiftValue) * _
                        Me.txtbxLowerBound(liLayer).Height

                Me.txtbxUpperBound(liLayer).Top = Me.txtbxLowerBound(liLayer).Top
                Me.cmbxPolygon(liLayer).Top = Me.txtbxLowerBound(liLayer).Top
                Me.cmbxInterpolate(liLayer).Top = Me.txtbxLowerBound(liLayer).Top
                Me.txtRemedialThreshold(liLayer).Top = Me.txtbxLowerBound(liLayer).Top

                Me.txtbxLowerBound(liLayer).Visible = True
                Me.txtbxUpperBound(liLayer).Visible = True
                Me.cmbxPolygon(liLayer).Visible = True
                Me.cmbxInterpolate(liLayer).Visible = True
                Me.txtRemedialThreshold(liLayer).Visible = True

            End If
        Next liLayer
        Exit Sub

ErrorHandler:

    End Sub

    Private Sub txtbxUpperBound_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtbxUpperBound.Enter
        Dim Index As Short = txtbxUpperBound.GetIndex(eventSender)
        If System.Drawing.ColorTranslator.ToOle(Me.txtbxUpperBound(Index).BackColor) = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red) Then
            Me.txtbxUpperBound(Index).BackColor = System.Drawing.SystemColors.Window
        End If
        Me.picArrow.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY((frameMyGrid.Top)) + VB6.PixelsToTwipsY((Me.txtbxUpperBound(Index).Top)))
        mlArrowLayer = Index
    End Sub

    Private Sub scrlScroll_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs)
        Dim eventType As System.Windows.Forms.ScrollEventType = eventArgs.Type
        ' Acts only on EndScroll, so the rows move once the scroll bar is released rather than
        ' while it is dragged.
        If eventType = System.Windows.Forms.ScrollEventType.EndScroll Then
            Call scrlScroll_Change(eventArgs.NewValue)
        End If

    End Sub

	Private Sub txtRemedialThreshold_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRemedialThreshold.Enter
        Dim Index As Short = txtRemedialThreshold.GetIndex(sender)
        If System.Drawing.ColorTranslator.ToOle(Me.txtRemedialThreshold(Index).BackColor) = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red) Then
            Me.txtRemedialThreshold(Index).BackColor = System.Drawing.SystemColors.Window
        End If
        Me.picArrow.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY((frameMyGrid.Top)) + VB6.PixelsToTwipsY((Me.txtRemedialThreshold(Index).Top)))
        mlArrowLayer = Index
    End Sub
End Class
