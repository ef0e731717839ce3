' Lets the user pick a power-of-two sampling rate from a drop-down and previews how many data
' points or grid blocks would remain. One of two ShowTheForm overloads stores either a point count
' or a grid definition with a layer count, and sets mbConsideringGrids to say which. It then fills
' the list and shows the form modally, and the selection-change handler reads that shared state to
' write the preview. After the dialog returns, the caller gets the canceled flag and, if OK was
' pressed, 2 raised to the selected index.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmModelSamplingChoice
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Stays True unless OK is pressed, so closing the window any other way reports a cancel.
	''' </summary>
	Dim mbCanceled As Boolean
	Dim mclsOriginalGridDefinition As clsGridDefinition
	Dim mlNumberOfLayers As Integer
	Dim mclsSADAConstants As New clsSADAConstants
	
	''' <summary>
	''' Chooses which preview the selection handler computes; each ShowTheForm overload must set it
	''' before PopulateDropDownBox, whose selection change fires that handler.
	''' </summary>
	Dim mbConsideringGrids As Boolean
	Dim mlOriginalNumberOfDataPoints As Integer
	
	Public Sub ShowTheForm(ByRef alNumberOfDataPoints As Integer, ByRef alSamplingRate As Integer, ByRef abCanceled As Boolean, ByRef asMessageToShow As String)
		
		abCanceled = True
		mbCanceled = True
		
		mlOriginalNumberOfDataPoints = alNumberOfDataPoints
		
		mbConsideringGrids = False
		
		lblDenseData.Text = asMessageToShow
		
		' Called only after the stored state is set, because selecting the first item runs the
		' preview handler at once.
		PopulateDropDownBox()
		
		Me.ShowDialog()
		
		abCanceled = mbCanceled
		
		If Not mbCanceled Then
			' Index 0 to 6 gives a rate of 1, 2, 4, 8, 16, 32 or 64; for example the fourth entry,
			' index 3, returns 8.
			alSamplingRate = 2 ^ (cmbSamplingRate.SelectedIndex)
		End If
	End Sub
	
	Public Sub ShowTheForm(ByRef aclsOriginalGridDefinition As clsGridDefinition, ByRef alNumberOfLayers As Integer, ByRef alSamplingRate As Integer, ByRef abCanceled As Boolean, ByRef asMessageToShow As String)
		
		abCanceled = True
		mbCanceled = True
		
		mbConsideringGrids = True
		
		mclsOriginalGridDefinition = aclsOriginalGridDefinition.Clone
		mlNumberOfLayers = alNumberOfLayers
		
		lblDenseData.Text = asMessageToShow
		
		PopulateDropDownBox()
		
		Me.ShowDialog()
		
		abCanceled = mbCanceled
		
		If Not mbCanceled Then
			alSamplingRate = 2 ^ (cmbSamplingRate.SelectedIndex)
		End If
	End Sub
	
	Public Sub PopulateDropDownBox()
		cmbSamplingRate.Items.Clear()
		
		cmbSamplingRate.Items.Add("single")
		cmbSamplingRate.Items.Add("other")
		
		cmbSamplingRate.Items.Add("4th")
		cmbSamplingRate.Items.Add("8th")
		cmbSamplingRate.Items.Add("16th")
		cmbSamplingRate.Items.Add("32nd")
		cmbSamplingRate.Items.Add("64th")
		
		' Clear leaves no selection, so choosing index 0 here raises SelectedIndexChanged and
		' fills lblResult for rate 1.
		cmbSamplingRate.SelectedIndex = 0
	End Sub
	
	Private Sub cmbSamplingRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSamplingRate.SelectedIndexChanged
		
		Dim lNewNumberOfBlocks As Integer
		Dim lOldNumberOfBlocks As Integer
		Dim lSamplingRate As Integer
		
		lSamplingRate = 2 ^ (cmbSamplingRate.SelectedIndex)
		
		If mbConsideringGrids Then
			
			Call CalculateOriginalAndNewNumberOfBlocks(mclsOriginalGridDefinition, mlNumberOfLayers, lOldNumberOfBlocks, lNewNumberOfBlocks, lSamplingRate, mclsSADAConstants)
			
			If lNewNumberOfBlocks = mclsSADAConstants.MissingParameterValue Then
				lblResult.Text = "Error"
			Else
				lblResult.Text = lOldNumberOfBlocks & " blocks now becomes " & lNewNumberOfBlocks & " blocks."
			End If
		Else
			
			'if these are data points
			If mlOriginalNumberOfDataPoints < lSamplingRate * 10 Then
				MsgBox("You don't really have enough sample points to sample at this rate.")
				lblResult.Text = "Error"
			Else
				lblResult.Text = mlOriginalNumberOfDataPoints & " data points now becomes approximately " & Fix(mlOriginalNumberOfDataPoints / lSamplingRate) & " data points."
			End If
		End If
		
	End Sub
	
	Public Sub CalculateOriginalAndNewNumberOfBlocks(ByRef aclsOriginalGridDefinition As clsGridDefinition, ByRef alNumberOfLayers As Integer, ByRef alOldNumberOfBlocks As Integer, ByRef alNewNumberOfBlocks As Integer, ByRef alSamplingRate As Integer, ByRef aclsSADAConstants As clsSADAConstants)
		
		Dim bUseSampling As Boolean
		Dim clsSADAConstants As New clsSADAConstants
		Dim clsNewGridDefinition As New clsGridDefinition
		
		' Both grid dimensions must be at least ten times the rate; a 50 by 40 grid allows rate 4
		' (40 is not below 40) but not rate 8.
		If aclsOriginalGridDefinition.NumberOfX < (alSamplingRate * 10) Or aclsOriginalGridDefinition.NumberOfY < (alSamplingRate * 10) Then
			MsgBox("This data set is too small for this large a sampling rate. Please try something smaller.")
			' On failure only the new count is set; the caller checks it against the
			' missing-parameter value and then ignores the old count.
			alNewNumberOfBlocks = aclsSADAConstants.MissingParameterValue
		Else
            aclsOriginalGridDefinition.CalculateNewGridSpecsBasedOnGridSampling(alSamplingRate, clsNewGridDefinition, bUseSampling)
			
			If bUseSampling Then
				' Counts cover every layer: a 50 by 40 grid with 3 layers gives 6000 old blocks.
				alOldNumberOfBlocks = aclsOriginalGridDefinition.NumberOfX * aclsOriginalGridDefinition.NumberOfY * alNumberOfLayers
				alNewNumberOfBlocks = clsNewGridDefinition.NumberOfX * clsNewGridDefinition.NumberOfY * alNumberOfLayers
			Else
				MsgBox("Something went wrong calculating the new grid specifications.")
				alNewNumberOfBlocks = aclsSADAConstants.MissingParameterValue
			End If
		End If
		
	End Sub
	
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		
		mbCanceled = False
		' Hiding ends the modal ShowDialog, so ShowTheForm resumes and reads the selection.
		Me.Hide()
	End Sub
	
	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		
		mbCanceled = True
		Me.Hide()
	End Sub
	
	Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
		Call ShowHelpFile(Me, cmdHelp.Tag)
	End Sub
End Class
