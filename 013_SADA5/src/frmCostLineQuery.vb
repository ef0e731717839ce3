' Modal dialog that reads x values typed into a control array of text boxes and, for each graph
' line, fills a grid with that line's y value at each x. ShowTheForm must be called first: it
' stores the graph and the format strings in fields that cmdApply_Click reads, then blocks in
' ShowDialog. Nothing is computed until Apply is clicked, and Command1 hides the form, which ends
' the modal call.
Option Strict Off
Option Explicit On
Friend Class frmCostLineQuery
    Inherits System.Windows.Forms.Form
    '**********************************************************************
    'frmCostLineQuery - modal form used to get selected graph information
    'Level: Application
    '08/21/01 added On Error Resume Next to ShowTheForm
    '**********************************************************************

    Private Const mclHelpContextID As Integer = 5506
    '************************************************
    Private mclsTheGraph As clsGraphStructure
    Private msXFormat As String
    Private msYFormat As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub ShowTheForm(ByVal aclsTheGraph As clsGraphStructure, ByRef asXFormat As String, ByRef asYFormat As String)
        ' Any error in the assignments or in ShowDialog is skipped and execution goes on with the
        ' next line.
        On Error Resume Next
        mclsTheGraph = aclsTheGraph

        'User has not yet selected an x value
        'This is the solution to test drive
        chkFormatOption.CheckState = System.Windows.Forms.CheckState.Checked
        msXFormat = asXFormat
        msYFormat = asYFormat
        ' Blocks until the form is hidden or closed, so the caller resumes only after Command1 or
        ' closing.
        Me.ShowDialog()
    End Sub

    Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
        Dim liCurVariable As Integer
        Dim liCurScenario As Integer
        Dim ldXMax As Double
        Dim ldXMin As Double
        Dim ldXSel As Double
        Dim liScenarioCount As Integer
        Dim liVariableCount As Boolean

        ' Holds the last index of the text box array, not a count of scenarios.
        liScenarioCount = txtXValue.Count - 1
        liVariableCount = False
        ' Validation runs over every box before the grid is touched, so one non-numeric entry
        ' aborts the whole Apply with the previous grid contents left in place.
        For liCurVariable = 0 To liScenarioCount
            If txtXValue(liCurVariable).Text <> "" Then
                If Not IsNumeric(txtXValue(liCurVariable).Text) Then
                    MsgBox("You must enter a valid numerical expression for the x value.")
                    Exit Sub
                End If
                liVariableCount = True
            End If
        Next liCurVariable
        ' True only if at least one box is non-blank; with all boxes blank Apply does nothing.
        If liVariableCount Then
            'Go Through the whole list of user selected x values
            'at which the corresponding y value is needed from mclsTheGraph
            ldXMax = mclsTheGraph.HorizontalPlotMaximum
            ldXMin = mclsTheGraph.HorizontalPlotMinimum
            '
            ' fill in the returning answer table
            '
            grdPointInformation.Clear()
            ' One header row plus one row per text box, blank ones included, so row i+1 always
            ' matches box i.
            grdPointInformation.Rows = txtXValue.Count + 1
            ' Column 0 holds the x text; columns 1 to NumberOfLines hold each line, named from
            ' LegendName in row 0.
            grdPointInformation.Cols = mclsTheGraph.NumberOfLines + 1
            '
            ' put all the lines name
            '
            For liCurVariable = 1 To mclsTheGraph.NumberOfLines
                grdPointInformation.set_TextMatrix(0, liCurVariable, mclsTheGraph.LegendName(liCurVariable))
            Next liCurVariable
            '
            ' put all the x-value
            '
            For liCurVariable = 0 To txtXValue.Count - 1
                grdPointInformation.set_TextMatrix(liCurVariable + 1, 0, txtXValue(liCurVariable).Text)
            Next liCurVariable

            For liCurVariable = 0 To txtXValue.Count - 1
                For liCurScenario = 1 To mclsTheGraph.NumberOfLines
                    ' Blank boxes keep a row but leave its y cells empty.
                    If txtXValue(liCurVariable).Text <> "" Then
                        ldXSel = CDbl(txtXValue(liCurVariable).Text)
                        ' The limits are inclusive: with a plot range of 0 to 100, x = 100 is
                        ' evaluated while x = 150 gives "Out of range" in every line column of
                        ' that row.
                        If ldXSel > ldXMax Then
                            grdPointInformation.set_TextMatrix(liCurVariable + 1, liCurScenario, "Out of range")
                        ElseIf ldXSel < ldXMin Then
                            grdPointInformation.set_TextMatrix(liCurVariable + 1, liCurScenario, "Out of range")
                        Else
                            If chkFormatOption.CheckState = System.Windows.Forms.CheckState.Checked Then
                                grdPointInformation.set_TextMatrix(liCurVariable + 1, liCurScenario, Format(ValueFromEmpiricalOneToOneGraph(mclsTheGraph, liCurScenario, ldXSel), msYFormat))
                            Else
                                grdPointInformation.set_TextMatrix(liCurVariable + 1, liCurScenario, CStr(ValueFromEmpiricalOneToOneGraph(mclsTheGraph, liCurScenario, ldXSel)))
                            End If
                        End If
                    End If
                Next liCurScenario
            Next liCurVariable
        End If
    End Sub

    Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim liIndex As Integer
        For liIndex = 0 To 2
            txtXValue(liIndex).Text = ""
        Next liIndex
    End Sub

    Private Sub cmdClearXRow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearXRow.Click
        Dim liCount As Integer

        ' Clears boxes 0 to 2, so it needs at least three boxes in the array or indexing fails.
        For liCount = 0 To 2
            txtXValue(liCount).Text = ""
        Next liCount

    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        ' The help topic comes from the button's Tag, not from mclHelpContextID.
        ShowHelpFile(Me, cmdHelp.Tag)

    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Me.Hide()
    End Sub

    Private Sub frmCostLineQuery_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub frmCostLineQuery_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
    End Sub

    Private Sub frmCostLineQuery_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    End Sub
End Class
