' Shows a modal dialog that sorts sample designs by name into a locked list and an unlocked list,
' then reports through a ByRef flag whether the user chose OK. The OK and Cancel handlers set the
' shared mbOK flag and hide the form, which ends ShowDialog so ShowTheForm can copy the flag out.
Option Strict Off
Option Explicit On

Friend Class frmMARSSIMDesignReport
	Inherits System.Windows.Forms.Form
	
	Private mbOK As Boolean
	
	Public Sub ShowTheForm(ByRef acolMARSSIMDesigns As colMARSSIMSampleDesigns, ByRef abProceedWithImport As Boolean)
		
		Dim loSampleDesign As clsMARSSIMSampleDesign
		
		' Reset first so that closing the dialog any way other than OK reports False, even on
		' reuse.
		mbOK = False
		
		lstLockedDesigns.Items.Clear()
		lstUnlockedDesigns.Items.Clear()
		
		For Each loSampleDesign In acolMARSSIMDesigns
			If loSampleDesign.MARSSIMDesignWasLocked Then
				lstLockedDesigns.Items.Add((loSampleDesign.Name))
			Else
				lstUnlockedDesigns.Items.Add((loSampleDesign.Name))
			End If
		Next loSampleDesign
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default 
		
        ' Blocks until a button hides the form, so mbOK is read only after the user's choice.
        Me.ShowDialog()

        abProceedWithImport = mbOK
		
	End Sub
    Private Sub Command1_Click()

    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        mbOK = False
        Me.Hide()

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        mbOK = True
        Me.Hide()

    End Sub

    Private Sub frmMARSSIMDesignReport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click

        ' The help topic passed is whatever is stored in the Help button's Tag.
        ShowHelpFile(Me, cmdHelp.Tag)

    End Sub
End Class
