Option Strict Off
Option Explicit On

''' <summary>
''' Events a user walks in the steps window: the site setup's Apply redraws the base picture and
''' leaves the user on the site setup step.
''' </summary>
Public Class EventTests
    <Fact>
    Public Sub ApplyingSiteExtentsKeepsTheSiteSetupStep()
        Dim lsFile As String = Path.Combine(Path.GetTempPath(), "sada5events-" & Guid.NewGuid().ToString("N") & ".sda")
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalVariables.gfrmTheMainForm.SetUpNewBlankFile(lsFile)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(SADA5.modGlobalVariables.gfrmStepsWindow._lblStep_2, New Object() {EventArgs.Empty})
        Dim lSiteSetup As SADA5.frmStepEmptyFileExtents = SADA5.modGlobalVariables.gclsStepForms.CurrentStepForm
        lSiteSetup.txtMaxEastingExtent.Text = "500"
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lSiteSetup.cmdApplyExtents, New Object() {EventArgs.Empty})
        Assert.Equal(500.0, SADA5.modGlobalVariables.gclsUserDefinedSiteBoundaries.EastingMaximum)
        Assert.Equal(2, SADA5.modGlobalVariables.glCurrentStep)
    End Sub
End Class
