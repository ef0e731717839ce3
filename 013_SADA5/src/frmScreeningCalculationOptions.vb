' Shows a modal dialog in which the user picks one statistical option for a screening calculation,
' then hands the choice back to the caller. ShowStatisticalOptions sets the caption and
' instructions, disables the two detection-based choices when no detection field exists, and
' preselects the caller's current option before blocking in ShowDialog. Each option button's
' handler records its constant in a shared field. The OK and Cancel handlers set the canceled flag
' and hide the form, which ends the dialog so the caller can read the results.
Option Explicit On

Friend Class frmScreeningCalculationOptions
	Inherits System.Windows.Forms.Form
	Private Const mclHelpContextID As Integer = 4505

    Dim mbAllowUnload As Boolean
    Dim mlCurrentStatisticalOption As Integer
    Dim mlNewStatisticalOption As Integer
    Dim mbCanceled As Boolean
    Dim mclsSADAConstants As clsSADAConstants
	
	Public Sub ShowStatisticalOptions(ByRef alCurrentStatisticalOption As Integer, ByRef alNewStatisticalOption As Integer, ByRef abDetectionFieldIsAvailable As Boolean, ByRef abCanceled As Boolean, ByRef aclsSADAConstants As clsSADAConstants, ByRef asCaption As String, ByRef asInstructions As String)
		
		Dim lDummy As Integer
		
		'save reference to constants
		mclsSADAConstants = aclsSADAConstants
		
        mlCurrentStatisticalOption = alCurrentStatisticalOption

        Me.Text = asCaption
        Label2.Text = asInstructions

        optMaximumDetectedValue.Enabled = abDetectionFieldIsAvailable
        optMinOfMaxDetectAndUCL95.Enabled = abDetectionFieldIsAvailable


        'set options
        With mclsSADAConstants.StatisticalConstants
            ' Checking a button here also raises its CheckedChanged handler, so the new-option
            ' field starts from this preselection. A current option matching no case leaves every
            ' button unchecked.
            Select Case alCurrentStatisticalOption
                Case .smiMaximumValue
                    optMaximumValue.Checked = True
                Case .smiMean
                    optMean.Checked = True
                Case .smiMaxDetect
                    ' Detection-based choices fall back to maximum value when they are disabled.
                    ' For example, smiMaxDetect with no detection field preselects
                    ' optMaximumValue.
                    If abDetectionFieldIsAvailable Then
                        optMaximumDetectedValue.Checked = True
                    Else
                        optMaximumValue.Checked = True
                    End If
                Case .smiMinOfMaxDetectAndUCL95
                    If abDetectionFieldIsAvailable Then
                        optMinOfMaxDetectAndUCL95.Checked = True
                    Else
                        optMaximumValue.Checked = True
                    End If
                Case .smiUCL95
                    optUCL95.Checked = True
            End Select
        End With

        ' Starts as canceled, so closing the window any way other than OK reports a cancel.
        mbCanceled = True
        ShowDialog()
        abCanceled = mbCanceled

        ' The ByRef new option is written only after OK, so on cancel the caller keeps the value
        ' it passed in.
        If mbCanceled = False Then
            alNewStatisticalOption = mlNewStatisticalOption
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        mbCanceled = True
        Hide()

    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click

        ' The help topic is taken from the button's Tag.
        ShowHelpFile(Me, cmdHelp.Tag)

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        mbCanceled = False
        ' Hiding ends ShowDialog but keeps the form's fields readable, so ShowStatisticalOptions
        ' can copy them out afterwards.
        Hide()

    End Sub

    Private Sub frmScreeningCalculationOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        'nothing yet

    End Sub

    Private Sub optMaximumDetectedValue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMaximumDetectedValue.CheckedChanged

        mlNewStatisticalOption = clsStatisticalConstants.smiMaxDetect

    End Sub

    Private Sub optMaximumValue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMaximumValue.CheckedChanged

        mlNewStatisticalOption = clsStatisticalConstants.smiMaximumValue

    End Sub

    Private Sub optMean_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMean.CheckedChanged

        mlNewStatisticalOption = clsStatisticalConstants.smiMean

    End Sub

    Private Sub optMinOfMaxDetectAndUCL95_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMinOfMaxDetectAndUCL95.CheckedChanged

        mlNewStatisticalOption = clsStatisticalConstants.smiMinOfMaxDetectAndUCL95

    End Sub

    ''' <summary>
    ''' Handles both Click and CheckedChanged, so choosing UCL95 can assign the same constant twice.
    ''' </summary>
    Private Sub optUCL95_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUCL95.Click, optUCL95.CheckedChanged

        mlNewStatisticalOption = clsStatisticalConstants.smiUCL95

    End Sub
End Class
