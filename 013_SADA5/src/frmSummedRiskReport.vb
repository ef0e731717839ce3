' Displays summed risk results in a read-only grid with a header row and three columns. The caller
' first sizes the results array through SummedRiskResultsArraySize, then fills cells through
' SummedRiskResultsArray. Loading the form calls SetupRiskReport, which copies the array into the
' grid. Resizing keeps the grid filling the client area.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmSummedRiskReport
	Inherits System.Windows.Forms.Form
	
	Private Const mclHelpContextID As Integer = 0
	
	Private mvarSummedRiskResultsArray(,) As String
	
	
	Public Sub SetupRiskReport()
		Dim lColCounter As Integer
		Dim lRowCounter As Integer
		Dim i As Integer
		With Grid1
			' With a size of 4, UBound is 4, giving 5 grid rows: row 0 for headers and rows 1 to 4
			' for data. Array row 0 is never shown.
			.Rows = Max(1, UBound(mvarSummedRiskResultsArray, 1) + 1)
			.Cols = 3
			
			' Fixed rows are set only when data rows exist, so an empty report keeps a single
			' ordinary row.
			If (.Rows > 1) Then
				.FixedRows = 1
			End If
			
			.FixedCols = 0
			.row = 0
			.col = 0
			.Text = "Name"
			.col = 1
			.Text = "Number of Unestimated Blocks"
			.col = 2
			.Text = "All zero blocks (risk may not be available)"
			For i = 0 To 2
                ' Each column gets 30% of the grid width, converted from pixels to twips.
                .ColWidth(i) = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(0.3 * Grid1.Width)
			Next i
            For lRowCounter = 1 To UBound(mvarSummedRiskResultsArray, 1)
                ' Array columns 1 to 3 map to grid columns 0 to 2. Array column 0 is never shown.
                For lColCounter = 1 To 3
                    .row = lRowCounter
                    .col = lColCounter - 1
                    .Text = mvarSummedRiskResultsArray(lRowCounter, lColCounter)
                Next lColCounter
            Next lRowCounter
        End With
	End Sub
	
	Public WriteOnly Property SummedRiskResultsArray(ByVal i As Integer, ByVal j As Integer) As String
		Set(ByVal Value As String)
			' ReDim without Preserve makes a fresh array and discards every value already stored,
			' so set the size before filling any cells.
			If UBound(mvarSummedRiskResultsArray, 1) < i Then
				ReDim mvarSummedRiskResultsArray(i, 3)
			End If
			mvarSummedRiskResultsArray(i, j) = Value
		End Set
	End Property
	
	Public WriteOnly Property SummedRiskResultsArraySize() As Integer
		Set(ByVal Value As Integer)
			' Gives rows 0 to Value and columns 0 to 3.
			ReDim mvarSummedRiskResultsArray(Value, 3)
		End Set
	End Property
	
	Private Sub cmdStepHelp_Click()
		
	End Sub
	Private Sub frmSummedRiskReport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Call SetupRiskReport()
	End Sub
	Private Sub frmSummedRiskReport_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		' Errors during resizing are ignored. The layout is skipped while the form is minimized.
		On Error Resume Next
		If Not Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
			Grid1.Left = 0
			Grid1.Top = 0
			Grid1.Height = Me.ClientRectangle.Height
			Grid1.Width = Me.ClientRectangle.Width
		End If
	End Sub
	
End Class
