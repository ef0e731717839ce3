' Shows a modal grid in which only the decision value of each layer can be edited, then writes the
' edits back. ShowTheForm fills the grid, keeps the collection in mcolLayers and, after the dialog
' returns, reports whether the user canceled. OK validates column 2 with CheckTheGrid and only
' then copies it into mcolLayers through LoadTheGrid; Cancel leaves the layers untouched.
Option Strict Off
Option Explicit On



Public Class frmDepthVariableDecisionCriteria
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Only a validated OK sets this False; it is declared without a type, so ShowTheForm converts
    ''' it with CBool.
    ''' </summary>
    Private mbUserPressedCancel = True
    Private mcolLayers As New colLayer
    Public Sub ShowTheForm(ByRef acolLayers As colLayer, ByRef abUserCanceled As Boolean)
        abUserCanceled = True
        mcolLayers = acolLayers
        FillInGrid(acolLayers)
        Me.ShowDialog()
        abUserCanceled = CBool(mbUserPressedCancel)
    End Sub
    Public Sub FillInGrid(ByRef acolLayers As colLayer)
        Dim lCounter As Integer
        '    Load the form with the appropriate values
        grdDepthVariableCritiera.DataRowCount = acolLayers.Count + 1
        grdDepthVariableCritiera.DataColCount = 3

        Dim l As Integer
        Dim J As Integer
        For l = 1 To grdDepthVariableCritiera.DataRowCount - 1
            For J = 1 To grdDepthVariableCritiera.DataColCount - 1
                grdDepthVariableCritiera.Array.Value(l, J) = ""
            Next J
        Next l

        grdDepthVariableCritiera.Array.Value(0, 0) = "ZMin"
        grdDepthVariableCritiera.Array.Value(0, 1) = "ZMax"
        grdDepthVariableCritiera.Array.Value(0, 2) = "Decision Value"
        For lCounter = 1 To acolLayers.Count
            ' Items are fetched by the string form of their position, "1" through Count.
            grdDepthVariableCritiera.Array.Value(lCounter, 0) = acolLayers.Item(CStr(lCounter)).ZMinimum
            grdDepthVariableCritiera.Array.Value(lCounter, 1) = acolLayers.Item(CStr(lCounter)).ZMaximum
            grdDepthVariableCritiera.Array.Value(lCounter, 2) = acolLayers.Item(CStr(lCounter)).DecisionThreshold
        Next lCounter

        Dim lRow As Integer
        ' Columns 0 and 1 are locked on every row, leaving column 2 as the only editable column
        ' below the header.
        For lRow = 0 To grdDepthVariableCritiera.DataRowCount - 1
            grdDepthVariableCritiera.CellAt(lRow, 0).ReadOnly = True
            grdDepthVariableCritiera.CellAt(lRow, 1).ReadOnly = True
        Next lRow

        '    Make the top row read only
        Dim lcolcounter As Integer
        For lcolcounter = 0 To grdDepthVariableCritiera.DataColCount - 1
            grdDepthVariableCritiera.CellAt(0, lcolcounter).ReadOnly = True
        Next
        '     now that it's filled, get it looking right.
        grdDepthVariableCritiera.RefreshGroups()

    End Sub
    Public Sub CheckTheGrid(ByRef abOk As Boolean)
        '    Check that the values in the grid are all numerical
        Dim lcol As Integer


        abOk = False
        ' Walks data rows 1 to n in column 2; the first empty or non-numeric value stops the check
        ' with abOk left False.
        For lcol = 1 To grdDepthVariableCritiera.DataRowCount - 1
            If (Not HalfwayCheckPassesForDoubleParameter(grdDepthVariableCritiera.Array.Value(lcol, 2))) Or (grdDepthVariableCritiera.Array.Value(lcol, 2) = "") Then
                MsgBox("All your de" & "cision criteria must be numerical.")
                abOk = False
                Exit Sub
            End If
        Next lcol
        abOk = True
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim bOk As Boolean
        CheckTheGrid(bOk)
        If bOk Then
            LoadTheGrid(mcolLayers)
            mbUserPressedCancel = False
            ' Hiding rather than closing ends ShowDialog so ShowTheForm can read the result.
            Me.Hide()
        End If
    End Sub
    Public Sub LoadTheGrid(ByRef acolLayers As colLayer)

        Dim lCounter As Integer

        For lCounter = 1 To acolLayers.Count
            ' When called from cmdOK_Click, CDbl runs only after CheckTheGrid has passed for every
            ' row, and row lCounter holds the item keyed by lCounter as placed by FillInGrid.
            acolLayers.Item(CStr(lCounter)).DecisionThreshold = CDbl(grdDepthVariableCritiera.Array.Value(lCounter, 2))
        Next lCounter

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        mbUserPressedCancel = True
        Me.Hide()
    End Sub
End Class
