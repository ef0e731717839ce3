' Trims or extends a site's easting and northing extents so each one spans a whole number of grid
' cells. The user chooses, per axis, whether to shrink or expand and which edge moves. ShowTheForm
' computes the leftover fractions, enables only the axes that need adjusting, shows the dialog
' modally, and after OK edits the passed extent in place. The OK and Cancel handlers set the
' shared canceled flag, which ShowTheForm reads once the dialog returns.
Option Strict Off
Option Explicit On
Public Class frmAdjustSiteBoundariesForGrid

    ''' <summary>
    ''' True unless OK was clicked; the button handlers write it, and ShowTheForm reads it after the
    ''' modal dialog returns.
    ''' </summary>
    Private mbCanceled As Boolean

    'assistance function for this form
    Public Sub ShowTheForm(ByRef aclsEditableSiteBoundaries As clsDataSpatialExtent, _
            ByRef adEWCellSize As Double, ByRef adNSCellSize As Double, ByRef abOk As Boolean)
        Dim dEWNumberOfCells As Double
        Dim dNSNumberOfCells As Double

        Dim dEWNonTrivialDiff As Double
        Dim dEWTrivialDiff As Double
        Dim dNSNonTrivialDiff As Double
        Dim dNSTrivialDiff As Double

        ' Fractional cell counts; for example, an easting range of 103 with a cell size of 10
        ' gives 10.3 cells.
        dEWNumberOfCells = aclsEditableSiteBoundaries.EastingRange / adEWCellSize
        dNSNumberOfCells = aclsEditableSiteBoundaries.NorthingRange / adNSCellSize

        ' NonTrivialDiff is the width left over past the last whole cell, and TrivialDiff is the
        ' width still needed to fill another cell; with 10.3 cells they are 3 and 7, so shrinking
        ' gives a range of 100 and expanding gives 110.
        dEWNonTrivialDiff = (dEWNumberOfCells - Int(dEWNumberOfCells)) * adEWCellSize
        dEWTrivialDiff = (adEWCellSize - dEWNonTrivialDiff)

        dNSNonTrivialDiff = (dNSNumberOfCells - Int(dNSNumberOfCells)) * adNSCellSize
        dNSTrivialDiff = (adNSCellSize - dNSNonTrivialDiff)


        'select the relevant group boxes
        grpEW.Enabled = Not (IsInteger(dEWNumberOfCells))
        grpNS.Enabled = Not (IsInteger(dNSNumberOfCells))

        'set the default selections
        cmbEWShrink.SelectedIndex = 0
        cmbEWAdjust.SelectedIndex = 0
        cmbNSShrink.SelectedIndex = 0
        cmbNSAdjust.SelectedIndex = 0

        ' Defaulting to canceled means that closing the window without using a button counts as
        ' Cancel.
        mbCanceled = True
        Me.ShowDialog()

        ' The combo selections are read after ShowDialog returns, which works because the handlers
        ' hide the form instead of closing it.
        abOk = Not mbCanceled
        If Not mbCanceled Then
            'gets the direction to adjust the site boundaries
            If Not IsInteger(dEWNumberOfCells) Then
                ' Index 0 of the first combo means shrink, and index 0 of the second means the
                ' east or north edge; only one edge per axis moves.
                If cmbEWShrink.SelectedIndex = 0 Then
                    'shrinking
                    If cmbEWAdjust.SelectedIndex = 0 Then
                        'east boundary
                        aclsEditableSiteBoundaries.EastingMaximum = _
                            aclsEditableSiteBoundaries.EastingMaximum - dEWNonTrivialDiff
                    Else
                        'west boundary
                        aclsEditableSiteBoundaries.EastingMinimum = _
                            aclsEditableSiteBoundaries.EastingMinimum + dEWNonTrivialDiff
                    End If

                Else
                    'expanding
                    If cmbEWAdjust.SelectedIndex = 0 Then
                        'east boundary
                        aclsEditableSiteBoundaries.EastingMaximum = _
                            aclsEditableSiteBoundaries.EastingMaximum + dEWTrivialDiff
                    Else
                        'west boundary
                        aclsEditableSiteBoundaries.EastingMinimum = _
                            aclsEditableSiteBoundaries.EastingMinimum - dEWTrivialDiff
                    End If
                End If
            End If
            ' Same logic as the easting branch, applied to the northing extent.
            If Not IsInteger(dNSNumberOfCells) Then
                If cmbNSShrink.SelectedIndex = 0 Then
                    'shrinking
                    If cmbNSAdjust.SelectedIndex = 0 Then
                        'north boundary
                        aclsEditableSiteBoundaries.NorthingMaximum = _
                            aclsEditableSiteBoundaries.NorthingMaximum - dNSNonTrivialDiff
                    Else
                        'south boundary
                        aclsEditableSiteBoundaries.NorthingMinimum = _
                            aclsEditableSiteBoundaries.NorthingMinimum + dNSNonTrivialDiff
                    End If

                Else
                    'expanding
                    If cmbNSAdjust.SelectedIndex = 0 Then
                        'north boundary
                        aclsEditableSiteBoundaries.NorthingMaximum = _
                            aclsEditableSiteBoundaries.NorthingMaximum + dNSTrivialDiff
                    Else
                        'south boundary
                        aclsEditableSiteBoundaries.NorthingMinimum = _
                            aclsEditableSiteBoundaries.NorthingMinimum - dNSTrivialDiff
                    End If
                End If

            End If


        End If

    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Hiding the form ends the modal ShowDialog call in ShowTheForm.
        mbCanceled = False
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        mbCanceled = True
        Me.Hide()
    End Sub
End Class
