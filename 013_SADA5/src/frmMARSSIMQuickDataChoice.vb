' Lets the user pick one soil contaminant and, when asked, one background contaminant from
' alphabetized drop-downs, then returns their IDs through ByRef arguments. ShowTheForm fills each
' combo box from a sorted name array and a matching ID array, enables only the lists that have
' items, and shows the form modally. The OK and Cancel handlers set mbUserCanceled and hide the
' form, which ends ShowDialog so ShowTheForm can read the selections.
Option Explicit On
Public Class frmMARSSIMQuickDataChoice
	Inherits System.Windows.Forms.Form

    Private mbUserCanceled As Boolean
    Private mbNeedBackGroundData As Boolean

    Public Sub New()
        MyBase.New()

        ' Starts as True, so closing the dialog by any route other than a valid OK counts as a
        ' cancel.
        mbUserCanceled = True

        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
    Public Sub ShowTheForm(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalID As Integer, ByRef alBackgroundID As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abOK As Boolean, ByRef abNeedBackGroundData As Boolean, ByRef afrmOwner As Windows.Forms.Form)
        Dim lMediaOfInterest As Integer
        Dim lBackgroundIDArray() As Integer
        Dim lChemicalIDArray() As Integer
        Dim saContaminantNames() As String
        abOK = False
        On Error GoTo ERROR_LABEL
        lMediaOfInterest = clsMediaTypes.Soil
        ' Kept in a field so cmdOk_Click knows whether an empty background list must block OK.
        mbNeedBackGroundData = abNeedBackGroundData

        AlphabetizeContaminantNamesForGivenMedia(aclsDataQueryTools.ContaminantIsIncluded, aclsDataQueryTools.SADAFile, aclsDataQueryTools.NumberOfMediaContaminants(lMediaOfInterest), aclsDataQueryTools.MediaTypeContaminantArray, lMediaOfInterest, aclsDataQueryTools.ContaminantNames, saContaminantNames, lChemicalIDArray)
        PopulateComboBox(saContaminantNames, cmbSoilChoices)


        If abNeedBackGroundData Then
            lMediaOfInterest = clsMediaTypes.BackGroundMedia
            ' The background list is filtered with ContaminantMayBeIncluded rather than the
            ' ContaminantIsIncluded filter used for soil.
            AlphabetizeContaminantNamesForGivenMedia(aclsDataQueryTools.ContaminantMayBeIncluded, aclsDataQueryTools.SADAFile, aclsDataQueryTools.NumberOfMediaContaminants(lMediaOfInterest), aclsDataQueryTools.MediaTypeContaminantArray, lMediaOfInterest, aclsDataQueryTools.ContaminantNames, saContaminantNames, lBackgroundIDArray)
            PopulateComboBox(saContaminantNames, cmbBackgroundChoices)
        End If

        SetEnabledProperties()

        Me.ShowDialog(afrmOwner)
        abOK = (Not mbUserCanceled)
        If abOK Then
            ' Combo items are zero-based, but PopulateComboBox adds them from element 1 of the
            ' name array. So SelectedIndex 0 maps to lChemicalIDArray(1).
            alChemicalID = lChemicalIDArray(cmbSoilChoices.SelectedIndex + 1)
            If abNeedBackGroundData Then
                alBackgroundID = lBackgroundIDArray(cmbBackgroundChoices.SelectedIndex + 1)
            End If
        End If
        Exit Sub
' Any runtime error, including a bad index lookup, reports the dialog as not OK and leaves the ID
' outputs unchanged.
ERROR_LABEL:
        abOK = False
    End Sub

    Public Sub SetEnabledProperties()

        ' The background box is only filled in ShowTheForm when background data is requested, so
        ' otherwise it is normally empty and disabled here.
        cmbBackgroundChoices.Enabled = (cmbBackgroundChoices.Items.Count > 0)
        cmbSoilChoices.Enabled = (cmbSoilChoices.Items.Count > 0)

    End Sub
    Public Sub PopulateComboBox(ByRef asNames() As String, ByRef acmbComboBox As Windows.Forms.ComboBox)
        Dim lIndex As Integer
        Dim lNumberOfContaminantsForThisMedia As Integer


        lNumberOfContaminantsForThisMedia = 0
        On Error GoTo ERROR_LABEL

        acmbComboBox.Items.Clear()
        ' Element 0 is skipped because the name arrays are read as 1-based. If the array was never
        ' dimensioned, the resulting error leaves the box cleared and empty.
        For lIndex = 1 To asNames.GetUpperBound(0)
            acmbComboBox.Items.Add((asNames(lIndex)))
        Next lIndex
        If acmbComboBox.Items.Count > 0 Then
            acmbComboBox.SelectedIndex = 0
        End If

        Exit Sub
ERROR_LABEL:

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        mbUserCanceled = True
        Me.Hide()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' Blocking OK on an empty list keeps the later lookup away from index -1 + 1 = 0.
        If cmbSoilChoices.Items.Count = 0 Then
            MsgBox("You either have no soil data in SADA or it is currently not included. You'll need to address this first by either importing data or by using the contaminant manager to reinclude soil data you may already have.")
            Exit Sub
        End If
        If mbNeedBackGroundData Then
            If cmbBackgroundChoices.Items.Count = 0 Then
                MsgBox("You either have no background data in SADA or it is currently not included. You'll need to address this first by either importing data or by using the contaminant manager to reinclude background data you may already have.")
                Exit Sub
            End If
        End If
        mbUserCanceled = False

        Me.Hide()
    End Sub

	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		Call ShowHelpFile(Me, cmdHelp.Tag)
	End Sub

End Class
