Option Strict Off
Option Explicit On
''' <summary>
''' Reminds, on opening a file with data, that locked MARSSIM sample designs wait for their data
''' analysis, naming the designs still flagged for a reminder, and asks whether to keep them in
''' effect. abLockedDesignsAreInEffect comes back True on Yes (the caller then opens the MARSSIM
''' data analysis setup).
''' </summary>
Public Class frmMARSSIMDesignReminder
    Inherits System.Windows.Forms.Form
    Private mbInEffect As Boolean

    Public Sub ShowTheForm(ByRef abLockedDesignsAreInEffect As Boolean)
        Dim lclsMARSSIMSampleDesign As clsMARSSIMSampleDesign
        Dim lsNames As String = ""

        For Each lclsMARSSIMSampleDesign In gclsNewSampleDesignParameters.MARSSIMSampleDesigns
            If lclsMARSSIMSampleDesign.MARSSIMDesignWasLocked And lclsMARSSIMSampleDesign.RemindUserMARSSIMDesignWasLocked Then
                If lsNames <> "" Then lsNames = lsNames & ", "
                lsNames = lsNames & lclsMARSSIMSampleDesign.Name
            End If
        Next lclsMARSSIMSampleDesign
        lblMessage.Text = "This file holds locked MARSSIM sample designs (" & lsNames & ") that are not yet part of a MARSSIM data analysis. " & _
                          "Do you want to keep them in effect and set up the MARSSIM data analysis now?"
        mbInEffect = False
        Me.ShowDialog()
        abLockedDesignsAreInEffect = mbInEffect
    End Sub

    Private Sub cmdYes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdYes.Click
        mbInEffect = True
        Me.Hide()
    End Sub

    Private Sub cmdNo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNo.Click
        mbInEffect = False
        Me.Hide()
    End Sub
End Class
