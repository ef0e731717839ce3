Option Strict Off
Option Explicit On
''' <summary>
''' Tools > Search Labels: finds the points of the current map whose plotted label contains the
''' text typed (or equals it, with "Match the whole label"), case ignored, and marks each one on the
''' graphics viewer with a box in the search label colour. The list offers the labels now plotted.
''' One instance (gfrmFindLabel) lives for the whole session and is shown again each time.
''' </summary>
Public Class frmFindLabel
    Inherits System.Windows.Forms.Form

    Private Sub frmFindLabel_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.VisibleChanged
        Dim liIndex As Integer
        Dim lsLabel As String

        If Not Me.Visible Then Exit Sub
        lblResult.Text = ""
        cmbLabel.Items.Clear()
        If TheMap Is Nothing Then Exit Sub
        If TheMap.LabelInformation Is Nothing Then Exit Sub
        For liIndex = 1 To TheMap.NumberOfData
            lsLabel = TheMap.LabelInformation(liIndex)
            If lsLabel <> "" Then
                If Not cmbLabel.Items.Contains(lsLabel) Then cmbLabel.Items.Add(lsLabel)
            End If
        Next liIndex
    End Sub

    Private Sub cmdFind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFind.Click
        Dim liIndex As Integer
        Dim liNumberFound As Integer
        Dim lsSought As String
        Dim lsLabel As String
        Dim ldRadius As Double
        Dim lbFound As Boolean

        lsSought = LCase(cmbLabel.Text)
        If lsSought = "" Then
            MsgBox("Type or choose the label to search for.")
            Exit Sub
        End If
        If TheMap Is Nothing OrElse TheMap.LabelInformation Is Nothing Then
            lblResult.Text = "No labels are plotted."
            Exit Sub
        End If

        ' A fresh picture first, so the boxes of an earlier search are gone.
        Call gfrmGraphicsViewer.RedrawTwoDPictureBox()
        ldRadius = TheMap.PlotRadius
        For liIndex = 1 To TheMap.NumberOfData
            lsLabel = LCase(TheMap.LabelInformation(liIndex))
            If chkWholeLabel.Checked Then
                lbFound = (lsLabel = lsSought)
            Else
                lbFound = (InStr(lsLabel, lsSought) > 0)
            End If
            If lbFound Then
                liNumberFound = liNumberFound + 1
                TheMap.DrawASelectCircleAroundACoreHole(TheMap.PointDataEasting(liIndex), TheMap.PointDataNorthing(liIndex), ldRadius, gclsColorPreferencesForVariousItems.SearchLabelColor.ColorValue)
            End If
        Next liIndex
        If liNumberFound = 1 Then
            lblResult.Text = "1 point found."
        Else
            lblResult.Text = CStr(liNumberFound) & " points found."
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Hide()
    End Sub
End Class
