''' <summary>
''' Lets the user name a new legend and pick an existing legend to copy it from. Load lists keys
''' from the global gcolLegends, filtered by the style set through TypeOfLegend, so that property
''' must be assigned before the form loads; Paint then selects the first entry if none is selected.
''' OK validates the name and adds a clone of the chosen legend under it. Closing the window any
''' other way runs the same validate-and-add unless OK or Cancel already set mbDontCheck, and the
''' window stays open on an invalid name.
''' </summary>
Friend Class frmNewLegendName
    Inherits System.Windows.Forms.Form
    Private Const mclHelpContextID As Integer = 1016
    Dim mbDontCheck As Boolean
    Dim mlTypeOfLegend As Integer
    Public mbCanceled As Boolean

    Public Sub BuildNewLegend(ByRef acolLegends As colLegends, ByRef asNewName As String, ByRef asBasisName As String)
        Dim lnewLegend As clsLegend

        ' The copy starts with the basis legend's settings; the lines below then make it editable
        ' and unlocked whatever the basis had.
        lnewLegend = acolLegends.Item(asBasisName).Clone()
        lnewLegend.TransparencyIsEditable = True
        lnewLegend.NumberOfLocks = 0
        lnewLegend.Editable = True
        lnewLegend.Key = asNewName
        lnewLegend.NumberNotFoundEditable = True

        With lnewLegend
            ' The legend is keyed by the new name, which CheckLegendName has already checked
            ' against the existing keys.
            acolLegends.Add(lnewLegend, .Key)
        End With
    End Sub

    Public Sub CheckLegendName(ByRef acolLegends As colLegends, ByRef asName As String, ByRef abOk As Boolean)

        Dim lColLegend As clsLegend
        Dim lsWork1 As String
        Dim lsWork2 As String

        ' abOk starts True, and each failed check sets it False and exits, so only the first
        ' failure's message is shown.
        abOk = True
        If txtNewLegendName.Text = "" Then
            abOk = False
            MsgBox("You must enter a legend name.")
            Exit Sub
        End If

        abOk = StringFragmentCanBeValidAsPartOfAnAccessFieldName(asName)
        If abOk = False Then
            MsgBox("Name contains illegal characters such a period, exclamation point, accent grave(`), equality signs (<,>,=), brackets, quotation, or leading spaces.")
            Exit Sub
        End If
        For Each lColLegend In acolLegends
            lsWork1 = lColLegend.Key
            lsWork2 = txtNewLegendName.Text
            ' The loop stops at the first existing key that StringsAreTheSame matches against the
            ' typed name.
            If StringsAreTheSame(lsWork1, lsWork2) Then
                MsgBox("A legend with that name already exists.  Please try another.")
                abOk = False
                Exit Sub
            End If
        Next

    End Sub
    Public WriteOnly Property TypeOfLegend() As Integer
        Set(ByVal Value As Integer)
            mlTypeOfLegend = Value
        End Set
    End Property

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Setting mbDontCheck stops the Closing handler from validating and adding a legend as the
        ' form goes away.
        mbDontCheck = True
        mbCanceled = True
        Me.Hide()
    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Dim lbOk As Boolean

        CheckLegendName(gcolLegends, txtNewLegendName.Text, lbOk)
        If lbOk Then
            BuildNewLegend(gcolLegends, txtNewLegendName.Text, cmbLegends.Text)
            mbDontCheck = True
            Me.Hide()
        End If

    End Sub

    Private Sub frmNewLegendName_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim lLegend As clsLegend

        cmbLegends.Items.Clear()

        For Each lLegend In gcolLegends
            ' A type of 0 lists every legend; any other value lists only legends whose Style
            ' equals it.
            If lLegend.Style = mlTypeOfLegend Or mlTypeOfLegend = 0 Then
                cmbLegends.Items.Add(lLegend.Key)
            End If
        Next lLegend

    End Sub

    Private Sub frmNewLegendName_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If cmbLegends.SelectedIndex = -1 And cmbLegends.Items.Count > 0 Then
            cmbLegends.SelectedIndex = 0
        End If
    End Sub

    Private Sub frmNewLegendName_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim lbOk As Boolean

        If mbDontCheck = False Then
            CheckLegendName(gcolLegends, txtNewLegendName.Text, lbOk)
            If lbOk Then
                BuildNewLegend(gcolLegends, txtNewLegendName.Text, cmbLegends.Text)
            End If
            ' A rejected name cancels the close, which keeps the window open so the user can
            ' change the name.
            e.Cancel = Not lbOk
        End If

    End Sub

End Class
