' Step window for exporting results: the user picks an output file and, only if that choice is
' valid, the steps window sets up an export to that path and name. Like the execute step form, it
' is an MDI child of the main form, refuses to close, and reports each move or resize to
' gclsStepForms.
Option Strict Off
Option Explicit On
Public Class frmStepExportToFile
	
    ''' <summary>
    ''' A constants object is created for this form and passed to the file picker on every export.
    ''' </summary>
    Dim mclsSADAConstants As New clsSADAConstants
    Public mbThisFormIsPermittedToRespondToEvents As Boolean
    Public SuppressAllFormsResizeEvent As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'Set the MDI parent of this form
        Me.MdiParent = gfrmTheMainForm

        ' The flag stays True through InitializeComponent and is cleared only when construction
        ' ends.
        SuppressAllFormsResizeEvent = False
    End Sub
	
	Private Sub ThisFormJustGotResized(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		
        ' This guards events that fire before gclsStepForms has been created.
        If gclsStepForms Is Nothing = False Then
            With gclsStepForms
                .SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
            End With
        End If
		
	End Sub
	
	Private Sub ThisFormJustGotMovede(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
		
        If gclsStepForms Is Nothing = False Then
            With gclsStepForms
                .SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
            End With
        End If
		
	End Sub
	
    Private Sub frmStepSaveModelResult_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Close requests are always cancelled. The handler's name differs from the class, but
        ' Handles MyBase.Closing still binds it to this form.
        e.Cancel = True
    End Sub
	
	Private Sub cmdStepHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStepHelp.Click
		
		Call ShowHelpFile(Me, cmdStepHelp.Tag)
		
	End Sub
	
	Private Sub cmdExportToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportToFile.Click
		
		Dim blnUserMadeALegitimateSelection As Boolean
		Dim p_strPathName As String
		Dim p_strFileName As String
		
		' The picker fills the path, the file name and the success flag through its arguments, so
		' all three are read only after this call.
		Call SelectAnOutputFileNameSplit(p_strPathName, p_strFileName, blnUserMadeALegitimateSelection, mclsSADAConstants)
		
		' If the user cancels or makes no valid choice, the flag stays False and nothing is
		' exported.
		If blnUserMadeALegitimateSelection = True Then
			gfrmStepsWindow.SetupExport(p_strPathName, p_strFileName)
		End If
	End Sub
End Class
