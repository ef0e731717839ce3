Option Strict Off
Option Explicit On
''' <summary>
''' Step 31, the MARSSIM sample design. The list offers "(New)", the design being set up, and the
''' locked designs stored in the workspace (in a MARSSIM data analysis only those matched to the
''' contaminant). For the new design the class of the survey unit (Classification 0, 1, 2 for
''' Class I, II, III), the statistical test (1 Sign, 2 Wilcoxon Rank Sum) and, for Class I and II,
''' the grid type (1 square, 2 triangular) are chosen; a locked design is only described, shown or
''' deleted. HalfwayLoad makes the chosen design the current one.
''' </summary>
Public Class frmStepSetupMarssimSampling
    Inherits System.Windows.Forms.Form
    Public mbThisFormIsPermittedToRespondToEvents As Boolean
    Public SuppressAllFormsResizeEvent As Boolean
    Private mclsSADAConstants As New clsSADAConstants
    Private Const msNewDesign As String = "(New)"
    Private mdbSADAFile As DAO.Database
    Private mcolMARSSIMSampleDesigns As colMARSSIMSampleDesigns
    Private mlSelectedAnalysis As Integer
    Private mlChemicalID As Integer
    ''' <summary>
    ''' The unlocked design that "(New)" stands for, kept while a locked design is chosen.
    ''' </summary>
    Private mclsNewMARSSIMSampleDesign As clsMARSSIMSampleDesign

    Public Sub New()
        MyBase.New()
        mbThisFormIsPermittedToRespondToEvents = False
        SuppressAllFormsResizeEvent = True
        Call InitializeComponent()
        Me.MdiParent = gfrmTheMainForm
        Call UpdateFormWithSelectionPersistentParameters()
        SuppressAllFormsResizeEvent = False
    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        Call ShowHelpFile(Me, cmdHelp.Tag)
    End Sub

    Private Sub frmStepSetupMarssimSampling_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        e.Cancel = True
    End Sub

    Public Sub UpdateFormWithSelectionPersistentParameters()
        mbThisFormIsPermittedToRespondToEvents = False
        If cmbSimpleGridStyle.Items.Count = 0 Then
            cmbSimpleGridStyle.Items.Add("Square")
            cmbSimpleGridStyle.Items.Add("Triangular")
            cmbSimpleGridStyle.SelectedIndex = clsSampleDesigns.SimpleGridStyleTriangular - 1
        End If
        mbThisFormIsPermittedToRespondToEvents = True
    End Sub

    ''' <summary>
    ''' Keeps the workspace's designs and fills the list, with the current design selected.
    ''' </summary>
    Public Sub UpdateFormWithSelectionSpecificParameters(ByRef adbSADAFile As DAO.Database, ByRef acolMARSSIMSampleDesigns As colMARSSIMSampleDesigns, ByVal alSelectedAnalysis As Integer, ByVal alChemicalID As Integer, ByRef aclsMediaData As clsMediaData)
        mdbSADAFile = adbSADAFile
        mcolMARSSIMSampleDesigns = acolMARSSIMSampleDesigns
        mlSelectedAnalysis = alSelectedAnalysis
        mlChemicalID = alChemicalID
        Call FillTheDesignList()
    End Sub

    ''' <summary>
    ''' After a design was named and stored: refills the list and makes the named design current.
    ''' </summary>
    Public Sub SetSelectionForDesignListByName(ByRef asName As String)
        Dim liIndex As Integer

        liIndex = cmbMARSSIMSampleDesignList.Items.IndexOf(asName)
        If liIndex < 0 Then Exit Sub
        mbThisFormIsPermittedToRespondToEvents = False
        cmbMARSSIMSampleDesignList.SelectedIndex = liIndex
        mbThisFormIsPermittedToRespondToEvents = True
        Call MakeTheSelectedDesignCurrent()
    End Sub

    ''' <summary>
    ''' Brings the list and the choices in line with the designs (a design may have been locked or
    ''' stored since the form was filled) and shows the step again when it is on screen.
    ''' </summary>
    Public Sub MakeSureFormIsUptoDateWhenUserClicksOnStep()
        Call FillTheDesignList()
        Call ShowTheStepAgain()
    End Sub

    Public Sub SetEnabledPropertyForControls(ByRef aclsCanvasEvents As clsCanvasEvents, ByRef abANullPictureIsPresent As Boolean)
        Dim lbEnabled As Boolean

        lbEnabled = Not aclsCanvasEvents.CanvasEventInProgress
        cmbMARSSIMSampleDesignList.Enabled = lbEnabled
        frameSetMarssimClass.Enabled = lbEnabled
        optMarssimClassI.Enabled = lbEnabled
        optMarssimClassII.Enabled = lbEnabled
        optMarssimClassIII.Enabled = lbEnabled
        frameSetMARSSIMStatisticalTest.Enabled = lbEnabled
        optMARSSIMSignTest.Enabled = lbEnabled
        optMARSSIMWRSTest.Enabled = lbEnabled
        frameSimpleGridStyle.Enabled = lbEnabled
        cmbSimpleGridStyle.Enabled = lbEnabled
        frameLockedMARSSIMDescription.Enabled = lbEnabled
        cmdShowMe.Enabled = lbEnabled
        cmdDelete.Enabled = lbEnabled
    End Sub

    ''' <summary>
    ''' Makes the design chosen in the list the current one (aclsCurrentMARSSIMSampleDesign). For
    ''' "(New)" the choices on the form are written into the unlocked design, which takes the
    ''' current layer design and the workspace file.
    ''' </summary>
    Public Sub HalfwayLoad(ByRef aclsCurrentMARSSIMSampleDesign As clsMARSSIMSampleDesign)
        Dim lsName As String

        lsName = cmbMARSSIMSampleDesignList.Text
        If lsName <> "" And lsName <> msNewDesign And Not mcolMARSSIMSampleDesigns Is Nothing Then
            aclsCurrentMARSSIMSampleDesign = mcolMARSSIMSampleDesigns.Item(lsName)
            Exit Sub
        End If

        If aclsCurrentMARSSIMSampleDesign Is Nothing OrElse aclsCurrentMARSSIMSampleDesign.MARSSIMDesignWasLocked Then
            aclsCurrentMARSSIMSampleDesign = NewDesign()
        End If
        mclsNewMARSSIMSampleDesign = aclsCurrentMARSSIMSampleDesign
        With aclsCurrentMARSSIMSampleDesign
            If optMarssimClassI.Checked Then .Classification = 0
            If optMarssimClassII.Checked Then .Classification = 1
            If optMarssimClassIII.Checked Then .Classification = 2
            If optMARSSIMSignTest.Checked Then .StatisticalTest = 1
            If optMARSSIMWRSTest.Checked Then .StatisticalTest = 2
            If cmbSimpleGridStyle.SelectedIndex >= 0 Then .GridType = cmbSimpleGridStyle.SelectedIndex + 1
            .LayerDesign = gcolLayerDesigns.CurrentLayerDesign
            If Not mdbSADAFile Is Nothing Then .SADAFile = mdbSADAFile
        End With
    End Sub

    Private Function NewDesign() As clsMARSSIMSampleDesign
        If mclsNewMARSSIMSampleDesign Is Nothing OrElse mclsNewMARSSIMSampleDesign.MARSSIMDesignWasLocked Then
            mclsNewMARSSIMSampleDesign = New clsMARSSIMSampleDesign
            mclsNewMARSSIMSampleDesign.GridType = clsSampleDesigns.SimpleGridStyleTriangular
        End If
        NewDesign = mclsNewMARSSIMSampleDesign
    End Function

    ''' <summary>
    ''' "(New)" first, then the locked designs; in a MARSSIM data analysis (analysis 5) only the
    ''' locked designs matched to the contaminant.
    ''' </summary>
    Private Sub FillTheDesignList()
        Dim lclsMARSSIMSampleDesign As clsMARSSIMSampleDesign
        Dim lclsCurrent As clsMARSSIMSampleDesign
        Dim liIndex As Integer

        mbThisFormIsPermittedToRespondToEvents = False
        cmbMARSSIMSampleDesignList.Items.Clear()
        cmbMARSSIMSampleDesignList.Items.Add(msNewDesign)
        If Not mcolMARSSIMSampleDesigns Is Nothing Then
            For Each lclsMARSSIMSampleDesign In mcolMARSSIMSampleDesigns
                If lclsMARSSIMSampleDesign.MARSSIMDesignWasLocked Then
                    If mlSelectedAnalysis <> clsAnalysisTypeConstants.MARSSIMDataAnalysis Or lclsMARSSIMSampleDesign.ChemicalID = mlChemicalID Then
                        cmbMARSSIMSampleDesignList.Items.Add(lclsMARSSIMSampleDesign.Name)
                    End If
                End If
            Next lclsMARSSIMSampleDesign
        End If

        lclsCurrent = gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign
        liIndex = 0
        If Not lclsCurrent Is Nothing Then
            If lclsCurrent.MARSSIMDesignWasLocked Then
                liIndex = Math.Max(0, cmbMARSSIMSampleDesignList.Items.IndexOf(lclsCurrent.Name))
            Else
                mclsNewMARSSIMSampleDesign = lclsCurrent
            End If
        End If
        cmbMARSSIMSampleDesignList.SelectedIndex = liIndex
        If liIndex = 0 Then
            Call ShowTheDesign(NewDesign())
        Else
            Call ShowTheDesign(lclsCurrent)
        End If
        mbThisFormIsPermittedToRespondToEvents = True
    End Sub

    ''' <summary>
    ''' Sets the choices from a design and describes it when it is locked.
    ''' </summary>
    Private Sub ShowTheDesign(ByRef aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign)
        Dim lbRespond As Boolean

        lbRespond = mbThisFormIsPermittedToRespondToEvents
        mbThisFormIsPermittedToRespondToEvents = False
        With aclsMARSSIMSampleDesign
            optMarssimClassI.Checked = (.Classification = 0)
            optMarssimClassII.Checked = (.Classification = 1)
            optMarssimClassIII.Checked = (.Classification = 2)
            optMARSSIMWRSTest.Checked = (.StatisticalTest = 2)
            optMARSSIMSignTest.Checked = Not optMARSSIMWRSTest.Checked
            If .GridType = clsSampleDesigns.SimpleGridStyleSquare Or .GridType = clsSampleDesigns.SimpleGridStyleTriangular Then
                cmbSimpleGridStyle.SelectedIndex = .GridType - 1
            End If
            If .MARSSIMDesignWasLocked Then
                lblLockedMARSSIMDescription.Text = .Name & ": Class " & Choose(.Classification + 1, "I", "II", "III") & ", " & .StatisticalTestName & _
                                                   IIf(.Classification = 2, ", random locations", ", " & .GridTypeName) & ", " & CStr(.NumberOfSamples) & " samples."
            Else
                lblLockedMARSSIMDescription.Text = ""
            End If
        End With
        mbThisFormIsPermittedToRespondToEvents = lbRespond
    End Sub

    Private Sub MakeTheSelectedDesignCurrent()
        If cmbMARSSIMSampleDesignList.Text = msNewDesign Or mcolMARSSIMSampleDesigns Is Nothing Then
            gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign = NewDesign()
        Else
            gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign = mcolMARSSIMSampleDesigns.Item(cmbMARSSIMSampleDesignList.Text)
        End If
        Call ShowTheDesign(gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign)
    End Sub

    ''' <summary>
    ''' The locked/unlocked controls are shown by the interview for the current design, so the step
    ''' is laid out again, if it is the step on screen.
    ''' </summary>
    Private Sub ShowTheStepAgain()
        If gclsSelectionState Is Nothing Then Exit Sub
        If gclsSelectionState.CurrentStep <> clsInterviewSteps.SetMARSSIMSamplingParameters Then Exit Sub
        Call gclsInterview.SetVisiblePropertiesForStepID(gclsSelectionState, ChemicalID > gclsDataQueryTools.NumberOfContaminants, 0, gclsStepForms.ChooseSampleDesign.mlMethodForChoosingNumberOfSamples, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gcolLayerDesigns.CurrentLayerDesign, gclsStepForms, glPictureContent, gclsEnvironmentalPreferences)
    End Sub

    Private Sub cmbMARSSIMSampleDesignList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMARSSIMSampleDesignList.SelectedIndexChanged
        If Not mbThisFormIsPermittedToRespondToEvents Then Exit Sub
        ToolTip1.SetToolTip(cmbMARSSIMSampleDesignList, cmbMARSSIMSampleDesignList.Text)
        Call MakeTheSelectedDesignCurrent()
        Call ShowTheStepAgain()
    End Sub

    ''' <summary>
    ''' Class III designs place random samples, so the grid type is offered only for Class I and II.
    ''' </summary>
    Private Sub optMarssimClassIII_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMarssimClassIII.CheckedChanged
        If Not mbThisFormIsPermittedToRespondToEvents Then Exit Sub
        If cmbMARSSIMSampleDesignList.Text = msNewDesign Then frameSimpleGridStyle.Visible = Not optMarssimClassIII.Checked
    End Sub

    Private Sub cmdShowMe_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShowMe.Click
        gfrmStepsWindow.cmdShowMe_Click(gfrmStepsWindow.cmdShowMe, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Unlocks the selected locked design, removes it from the workspace's designs and rewrites the
    ''' stored design table; the new design becomes current again.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Dim lsName As String
        Dim lbOk As Boolean

        lsName = cmbMARSSIMSampleDesignList.Text
        If lsName = msNewDesign Or lsName = "" Or mcolMARSSIMSampleDesigns Is Nothing Then Exit Sub
        If MsgBox("Delete the locked MARSSIM design " & lsName & "?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        mcolMARSSIMSampleDesigns.Item(lsName).UnlockTheDesign()
        mcolMARSSIMSampleDesigns.Remove(lsName)
        If Not mdbSADAFile Is Nothing Then
            Call ConstructMARSSIMDesignNamesTable(mdbSADAFile, mcolMARSSIMSampleDesigns, lbOk, mclsSADAConstants.DataManagementConstants.TableNameForLockedMARSSIMParameters)
        End If
        gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign = NewDesign()
        Call FillTheDesignList()
        Call ShowTheStepAgain()
    End Sub

    Private Sub frmStepSetupMarssimSampling_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If gclsStepForms Is Nothing = False Then
            Call gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub

    Private Sub ThisFormJustGotMoved(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        If gclsStepForms Is Nothing = False Then
            Call gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub
End Class
