Option Strict Off
Option Explicit On
''' <summary>
''' Asks for the name of a new judgmental (user-defined) sample design. Set SADAFile first; OK
''' accepts only a name that is valid in a table name, is not "(New)" and is not already a design
''' of that file. DesignName holds the accepted name, or "" when the dialog was cancelled.
''' </summary>
Public Class frmNewSampleDesignName
    Inherits System.Windows.Forms.Form
    Public SADAFile As DAO.Database
    Public DesignName As String = ""

    Public Sub ShowTheForm()
        DesignName = ""
        txtDesignName.Text = ""
        Me.ShowDialog()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim lsName As String
        Dim lsExistingNames() As String
        Dim lclsErrorReport As New clsErrorReport
        Dim liIndex As Integer

        lsName = txtDesignName.Text
        If Trim(lsName) = "" Or lsName = "(New)" Then
            MsgBox("You must enter a valid name.")
            Exit Sub
        End If
        If StringFragmentCanBeValidAsPartOfAnAccessTableName(lsName) = False Then
            MsgBox("Name contains illegal characters such a period, exclamation point, accent grave(`), brackets" & _
                    ", quotation, or leading spaces.")
            Exit Sub
        End If
        Call ReadUserDefinedSampleDesignNames(SADAFile, lsExistingNames, lclsErrorReport)
        If lclsErrorReport.ErrorID = 0 Then
            For liIndex = 1 To UBound(lsExistingNames)
                If StringsAreTheSame(lsExistingNames(liIndex), lsName) Then
                    MsgBox("A sample design with this name already exists.  Please try another.")
                    Exit Sub
                End If
            Next liIndex
        End If
        DesignName = lsName
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        DesignName = ""
        Me.Hide()
    End Sub
End Class
