Option Strict Off
Option Explicit On
Partial Friend Class frmEditLayerDesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The layer rows work like a grid: Enter moves to the same column of the next row, and in the
    ''' bound columns the up and down arrows move a row up or down. The combo boxes keep their
    ''' arrow keys for choosing an entry.
    ''' </summary>
    Private Sub cmbxInterpolate_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim Index As Short = cmbxInterpolate.GetIndex(eventSender)
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            eventArgs.SuppressKeyPress = True
            If ShowLayerRow(Index, Index + 1) Then cmbxInterpolate(Index + 1).Focus()
        End If
    End Sub

    Private Sub cmbxPolygon_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim Index As Short = cmbxPolygon.GetIndex(eventSender)
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            eventArgs.SuppressKeyPress = True
            If ShowLayerRow(Index, Index + 1) Then cmbxPolygon(Index + 1).Focus()
        End If
    End Sub

    Private Sub txtbxLowerBound_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim Index As Short = txtbxLowerBound.GetIndex(eventSender)
        Select Case eventArgs.KeyCode
            Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Down
                eventArgs.SuppressKeyPress = True
                If ShowLayerRow(Index, Index + 1) Then txtbxLowerBound(Index + 1).Focus()
            Case System.Windows.Forms.Keys.Up
                eventArgs.SuppressKeyPress = True
                If ShowLayerRow(Index, Index - 1) Then txtbxLowerBound(Index - 1).Focus()
        End Select
    End Sub

    Private Sub txtbxUpperBound_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim Index As Short = txtbxUpperBound.GetIndex(eventSender)
        Select Case eventArgs.KeyCode
            Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Down
                eventArgs.SuppressKeyPress = True
                If ShowLayerRow(Index, Index + 1) Then txtbxUpperBound(Index + 1).Focus()
            Case System.Windows.Forms.Keys.Up
                eventArgs.SuppressKeyPress = True
                If ShowLayerRow(Index, Index - 1) Then txtbxUpperBound(Index - 1).Focus()
        End Select
    End Sub

    ''' <summary>
    ''' False for a row outside the design. A row outside the 13 rows on show is first brought into
    ''' view by shifting the rows; all columns of a row show or hide together.
    ''' </summary>
    Private Function ShowLayerRow(ByVal alCurrentRow As Integer, ByVal alNewRow As Integer) As Boolean
        If alNewRow < 0 Or alNewRow > txtbxLowerBound.Count() - 1 Then Return False
        If Not txtbxLowerBound(alNewRow).Visible Then
            If alNewRow > alCurrentRow Then
                ShiftTheLayerBoxes(alNewRow - 12)
            Else
                ShiftTheLayerBoxes(alNewRow)
            End If
        End If
        Return True
    End Function

End Class
