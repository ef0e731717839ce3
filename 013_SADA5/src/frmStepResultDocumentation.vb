' Lets the user copy selected sections of a result's documentation text into the currently open
' HTML report. UpdateFormWithResultSpecificResults enables each checkbox from a
' clsResultDocumentation, and LoadReportOptions fills the report list from a colHTMLReports.
' cmdApply_Click then looks up the result documentation in gcolResultDocuments by
' glPictureContent. It appends every checked, enabled, non-empty section to the current report
' through AddLineOfText. Moving or resizing this form routes its bounds through gclsStepForms, and
' the form cancels every close request.
Option Strict Off
Option Explicit On

Imports System.ComponentModel

Partial Public Class frmStepResultDocumentation
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Set False and back to True around the UpdateFormWith... methods; nothing in this class reads
	''' it.
	''' </summary>
	Public mbThisFormIsPermittedToRespondToEvents As Boolean
	''' <summary>
	''' Starts True and is cleared only after InitializeComponent and the MDI parent assignment have
	''' run in the constructor.
	''' </summary>
	Public SuppressAllFormsResizeEvent As Boolean = True
	Private mclsSADAConstants As New clsSADAConstants

	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()

		' Makes the form an MDI child of the application's main form.
		Me.MdiParent = modGlobalVariables.gfrmTheMainForm
		SuppressAllFormsResizeEvent = False
		
	End Sub
	
	Public Sub UpdateFormWithResultSpecificResults(ByRef aclsResultDocumentation As clsResultDocumentation)
		
		' A checkbox is enabled only when its text is non-empty, and cmdApply_Click writes a
		' section only if its box is both enabled and checked.
		chkCorrelationModel.Enabled = aclsResultDocumentation.CorrelationModel <> ""
		chkDecisionCriteria.Enabled = aclsResultDocumentation.DecisionCriteria <> ""
		chkGISLayers.Enabled = aclsResultDocumentation.GISLayers <> ""
		chkGrid.Enabled = aclsResultDocumentation.Grid <> ""
		chkResults.Enabled = aclsResultDocumentation.SummaryOutcome <> ""
		chkRisk_CustomModel.Enabled = aclsResultDocumentation.RiskModelParameters <> ""
		chkSampleDesign.Enabled = aclsResultDocumentation.SampleDesign <> ""
		chkSearchNeighborhoods.Enabled = aclsResultDocumentation.PrimarySearchNeighborHoodInformation <> ""
		' Site extents covers three fields, so the box is enabled if any one of them has text;
		' Apply then writes each non-empty one separately.
		chkSiteExtents.Enabled = aclsResultDocumentation.SiteBoundaries <> "" Or aclsResultDocumentation.VerticalLayers <> "" Or aclsResultDocumentation.Polygons <> ""
		chkSpatialModelParameters.Enabled = aclsResultDocumentation.ModelSpecificParameters <> ""
		chkVariographyParameters.Enabled = aclsResultDocumentation.Variography <> ""
		
		
	End Sub
	
	''' <summary>
	''' Copies the bounds into locals, passes them to gclsStepForms, and writes the locals back, so
	''' this form takes whatever values the call leaves in them.
	''' </summary>
	Private Sub ThisFormJustGotResized(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		
        ' Skipped entirely while gclsStepForms is Nothing, leaving the resize as the user made it.
        If (Not (gclsStepForms Is Nothing)) Then
            Dim iLeft, iTop, iWidth, iHeight As Integer
            iLeft = Me.Left
            iTop = Me.Top
            iWidth = Me.Width
            iHeight = Me.Height
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(iLeft, iTop, iWidth, iHeight)
            Me.Height = iHeight
            Me.Width = iWidth
            Me.Top = iTop
            Me.Left = iLeft
        End If
        Exit Sub
		
	End Sub

    ''' <summary>
    ''' Same bounds round-trip as the resize handler, triggered when the form is moved.
    ''' </summary>
    Private Sub ThisFormJustGotMovede(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.LocationChanged

        If (Not (gclsStepForms Is Nothing)) Then
            Dim iLeft, iTop, iWidth, iHeight As Integer
            iLeft = Me.Left
            iTop = Me.Top
            iWidth = Me.Width
            iHeight = Me.Height
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(iLeft, iTop, iWidth, iHeight)
            Me.Height = iHeight
            Me.Width = iWidth
            Me.Top = iTop
            Me.Left = iLeft
        End If
        Exit Sub

    End Sub
	
	''' <summary>
	''' Only toggles the event flag; no controls are changed.
	''' </summary>
	Public Sub UpdateFormWithSelectionSpecificParameters()
		
		mbThisFormIsPermittedToRespondToEvents = False
		
		mbThisFormIsPermittedToRespondToEvents = True
		
		
	End Sub
	
	Public Sub UpdateFormWithSelectionPersistentParameters(ByRef acolHTMLReports As colHTMLReports)
		
		mbThisFormIsPermittedToRespondToEvents = False
		
		LoadReportOptions(acolHTMLReports)
		
		mbThisFormIsPermittedToRespondToEvents = True
		
		
	End Sub
	
	''' <summary>
	''' Rebuilds the report combo from scratch, one entry per report name in collection order.
	''' </summary>
	Public Sub LoadReportOptions(ByRef acolHTMLReports As colHTMLReports)
		
		Dim HTMLReport As clsHTMLReport
		
		cmbReports.Items.Clear()
		
		For	Each HTMLReport In acolHTMLReports
			cmbReports.Items.Add(HTMLReport.ReportName)
		Next HTMLReport
		
		' The "None" placeholder guarantees an item at index 0, so the SelectedIndex = 0 below
		' cannot fail on an empty collection.
		If cmbReports.Items.Count = 0 Then
			cmbReports.Items.Add("None")
		End If
		
		' With no current report the first entry is shown, for example "None" when the collection
		' is empty; otherwise setting Text selects the entry matching the current report's name.
		If acolHTMLReports.CurrentHTMLReport Is Nothing Then
			cmbReports.SelectedIndex = 0
		Else
			cmbReports.Text = acolHTMLReports.CurrentHTMLReport.ReportName
		End If
		
		Exit Sub
		
	End Sub
	
	''' <summary>
	''' Cancel = 1 converts to True under Option Strict Off, so every close request is refused and
	''' the form stays open.
	''' </summary>
	Private Sub frmStepResultDocumentation_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Dim Cancel As Boolean = eventArgs.Cancel
		Cancel = 1
		eventArgs.Cancel = Cancel
	End Sub
	
	''' <summary>
	''' Ensures a current report exists, then appends the chosen documentation sections to that
	''' report in a fixed order.
	''' </summary>
	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
		
		Dim mbPauseForMessagesInDebugMode As Boolean
		
		
		mbPauseForMessagesInDebugMode = False
		
		' With no reports at all, the user may open frmAutoDocumentationList, after which this
		' form and a visible HTML report form are refreshed; if reports exist but none is current,
		' the user is told to pick one and nothing is written.
		If gcolHTMLReports.CurrentHTMLReport Is Nothing Then
			If gcolHTMLReports.Count = 0 Then
				If MsgBox("You do not have a report open right now. Would you like to open or create a new report?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
					Dim iForm As New frmAutoDocumentationList
					iForm.ShowForm()
					gclsStepForms.ResultDocumentation.UpdateFormWithSelectionPersistentParameters(gcolHTMLReports)
					If gfrmHTMLReport.Visible Then
						gfrmHTMLReport.UpdateTheFormWithNewHTMLReportInformation(gcolHTMLReports)
					End If
				End If
			Else
				MsgBox("First select a report to add the information to.")
				Exit Sub
			End If
			
		End If
		
		' Checked again because the user may have cancelled, or the list form may have left no
		' current report.
		If gcolHTMLReports.CurrentHTMLReport Is Nothing Then
			
			Exit Sub
		End If
		
		Dim ResultDocumentation As clsResultDocumentation
		
		
		' The result documentation is keyed by glPictureContent converted to a string.
		ResultDocumentation = gcolResultDocuments(CStr(glPictureContent))
		
		' CheckState 1 is Checked; the text is still tested, because site extents enables on any
		' of its three fields and each field is written only if it has text.
		If chkSiteExtents.Enabled And chkSiteExtents.CheckState = 1 Then
			If ResultDocumentation.SiteBoundaries <> "" Then
				' Each section is appended to the file named by the current report's
				' WorkingReportName.
				AddLineOfText(gcolHTMLReports.CurrentHTMLReport.WorkingReportName, ResultDocumentation.SiteBoundaries, 0, True, True, False, False, False, 0)
			End If
			
			If ResultDocumentation.VerticalLayers <> "" Then
				AddLineOfText(gcolHTMLReports.CurrentHTMLReport.WorkingReportName, ResultDocumentation.VerticalLayers, 0, True, True, False, False, False, 0)
			End If
			
			If ResultDocumentation.Polygons <> "" Then
				AddLineOfText(gcolHTMLReports.CurrentHTMLReport.WorkingReportName, ResultDocumentation.Polygons, 0, True, True, False, False, False, 0)
			End If
		End If
		
		If chkGISLayers.Enabled And chkGISLayers.CheckState = 1 Then
			If ResultDocumentation.GISLayers <> "" Then
				AddLineOfText(gcolHTMLReports.CurrentHTMLReport.WorkingReportName, ResultDocumentation.GISLayers, 0, True, True, False, False, False, 0)
			End If
		End If
		
		If chkGrid.Enabled And chkGrid.CheckState = 1 Then
			If ResultDocumentation.Grid <> "" Then
				AddLineOfText(gcolHTMLReports.CurrentHTMLReport.WorkingReportName, ResultDocumentation.Grid, 0, True, True, False, False, False, 0)
			End If
		End If
		
		If chkSpatialModelParameters.Enabled And chkSpatialModelParameters.CheckState = 1 Then
			If ResultDocumentation.ModelSpecificParameters() <> "" Then
				AddLineOfText(gcolHTMLReports.CurrentHTMLReport.WorkingReportName, ResultDocumentation.ModelSpecificParameters, 0, True, True, False, False, False, 0)
			End If
		End If
		
		If chkSearchNeighborhoods.Enabled And chkSearchNeighborhoods.CheckState = 1 Then
			If ResultDocumentation.PrimarySearchNeighborHoodInformation <> "" Then
				AddLineOfText(gcolHTMLReports.CurrentHTMLReport.WorkingReportName, ResultDocumentation.PrimarySearchNeighborHoodInformation, 0, True, True, False, False, False, 0)
			End If
		End If
		
		If chkVariographyParameters.Enabled And chkVariographyParameters.CheckState = 1 Then
			If ResultDocumentation.Variography <> "" Then
				AddLineOfText(gcolHTMLReports.CurrentHTMLReport.WorkingReportName, ResultDocumentation.Variography, 0, True, True, False, False, False, 0)
			End If
		End If
		
		If chkCorrelationModel.Enabled And chkCorrelationModel.CheckState = 1 Then
			If ResultDocumentation.CorrelationModel <> "" Then
				AddLineOfText(gcolHTMLReports.CurrentHTMLReport.WorkingReportName, ResultDocumentation.CorrelationModel, 0, True, True, False, False, False, 0)
			End If
		End If
		
		If chkDecisionCriteria.Enabled And chkDecisionCriteria.CheckState = 1 Then
			If ResultDocumentation.DecisionCriteria <> "" Then
				AddLineOfText(gcolHTMLReports.CurrentHTMLReport.WorkingReportName, ResultDocumentation.DecisionCriteria, 0, True, True, False, False, False, 0)
			End If
		End If
		
		If chkRisk_CustomModel.Enabled And chkRisk_CustomModel.CheckState = 1 Then
			If ResultDocumentation.RiskModelParameters <> "" Then
				AddLineOfText(gcolHTMLReports.CurrentHTMLReport.WorkingReportName, ResultDocumentation.RiskModelParameters, 0, True, True, False, False, False, 0)
			End If
		End If
		
		If chkSampleDesign.Enabled And chkSampleDesign.CheckState = 1 Then
			If ResultDocumentation.SampleDesign <> "" Then
				AddLineOfText(gcolHTMLReports.CurrentHTMLReport.WorkingReportName, ResultDocumentation.SampleDesign, 0, True, True, False, False, False, 0)
			End If
		End If
		
		If chkResults.Enabled And chkResults.CheckState = 1 Then
			If ResultDocumentation.SummaryOutcome <> "" Then
				AddLineOfText(gcolHTMLReports.CurrentHTMLReport.WorkingReportName, ResultDocumentation.SummaryOutcome, 0, True, True, False, False, False, 0)
			End If
		End If
		
		' Shown even when no box was checked and nothing was appended.
		MsgBox("Report updated.")
		
		ResultDocumentation = Nothing
		
		
	End Sub
	
    Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click
		' The help topic passed to ShowHelpFile is taken from the button's Tag.
		ShowHelpFile(Me, cmdStepHelp.Tag)
	End Sub
End Class
