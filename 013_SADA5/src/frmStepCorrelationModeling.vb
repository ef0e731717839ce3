' Holds the designer-side part of the correlation-modeling step form: its construction, disposal
' and control fields, plus column indexes and per-form state. The constructor builds the controls
' and makes the form an MDI child of the global main form. It sets a public resize-suppression
' flag only while that setup runs. Integer constants give fixed column positions in the two
' parameter grids. The remaining fields are selection state and ID arrays that other members of
' the class fill in.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class frmStepCorrelationModeling
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' SuppressAllFormsResizeEvent is set to True before InitializeComponent and MDI parenting and
    ''' back to False after, so the flag is only True while the form is being built.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        SuppressAllFormsResizeEvent = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Setting MdiParent throws ArgumentException unless the target form is an MDI container,
        ' so modGlobalVariables.gfrmTheMainForm must already be set up as one before this form is
        ' created.
        Me.MdiParent = modGlobalVariables.gfrmTheMainForm
        SuppressAllFormsResizeEvent = False
    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Owned components are released only on an explicit Dispose call, when Disposing is True,
        ' and not on the finalizer path; the base Dispose runs in both cases.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdShowCorrelationModeling As System.Windows.Forms.Button
    Public WithEvents cmbFirstCorrelationModel As System.Windows.Forms.ComboBox
    Public WithEvents cmbSecondCorrelationModel As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' This grid and grdVariographyParameters are ActiveX grids hosted through interop wrappers,
    ''' and the column constants below index their columns.
    ''' </summary>
    Public WithEvents grdCorrelationModelParameters As AxBeeGrid10.AxSGGrid
    Public WithEvents lblNugget As System.Windows.Forms.Label
    Public WithEvents lblCorrelationModel As System.Windows.Forms.Label
    Public WithEvents CorrelationModelingFrame As System.Windows.Forms.GroupBox
    Public WithEvents cmdRose As System.Windows.Forms.Button
    Public WithEvents cmbDirection As System.Windows.Forms.ComboBox
    Public WithEvents grdVariographyParameters As AxBeeGrid10.AxSGGrid
    Public WithEvents lblExperimentalVariogram As System.Windows.Forms.Label
    Public WithEvents ExperimentalVariographyFrame As System.Windows.Forms.GroupBox
    Public WithEvents cmbCutoff As System.Windows.Forms.ComboBox
    Public WithEvents cmdEditIndicatorCutoffs As System.Windows.Forms.Button
    Public WithEvents TypeOfVariogramFrame As System.Windows.Forms.GroupBox
    Public WithEvents txtNugget As System.Windows.Forms.TextBox
    Friend WithEvents lblMedia As System.Windows.Forms.Label
    Friend WithEvents lblVariographyType As System.Windows.Forms.Label
    Friend WithEvents lblAnalyte As System.Windows.Forms.Label
    Friend WithEvents cmbSecondVariable As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFirstVariable As System.Windows.Forms.ComboBox
    Public WithEvents lblRecallResult As System.Windows.Forms.Label
    Public WithEvents cmbPreviousSemivariography As System.Windows.Forms.ComboBox
    Public WithEvents cmdPreviousVariographyManager As System.Windows.Forms.Button
    Friend WithEvents cmdDefaultSemiParameters As System.Windows.Forms.Button
    Public WithEvents cmdVariogramAutoFit As System.Windows.Forms.Button
    Public WithEvents cmdGraphicalEdit As System.Windows.Forms.Button
    Public WithEvents cmdHelp As System.Windows.Forms.Button
#End Region

    Private Shared m_vb6FormDefInstance As frmStepCorrelationModeling
    Private Shared m_InitializingDefInstance As Boolean

    '****************************************************************************
    'frmStepCorrelationModeling
    'Created for the new step screen on which method-specific variography parameters will be obtained.
    'This form organizes all of the steps regarding correlation modeling.
    '****************************************************************************

    'Column constants to access the columns of the correlation model parameters table
    Private Const mclHelpContextID As Integer = 3506
    ''' <summary>
    ''' These are zero-based model-grid columns, so Contribution (3) sits between the XY angle and
    ''' the Z columns; reordering grid columns means renumbering these.
    ''' </summary>
    Private Const mclModelMajorRange As Integer = 0
    Private Const mclModelMinorRange As Integer = 1
    Private Const mclModelXYAngle As Integer = 2
    Private Const mclModelContribution As Integer = 3
    Private Const mclModelZAngle As Integer = 4
    Private Const mclModelZRange As Integer = 5
    Private Const mclModelRotation As Integer = 6
    'Column constants to access the columns of the variogram parameters table
    Private Const mclVariographyName As Integer = 0
    Private Const mclVariographyCaption As Integer = 1
    Private Const mclVariographyLagNumber As Integer = 2
    Private Const mclVariographyLagDistance As Integer = 3
    Private Const mclVariographyLagTolerance As Integer = 4
    Private Const mclVariographyAngle As Integer = 5
    Private Const mclVariographyTol As Integer = 6
    Private Const mclVariographyBand As Integer = 7
    Private Const mclVariographyDip As Integer = 8
    Private Const mclVariographyZTol As Integer = 9
    Public mbThisFormIsPermittedToRespondToEvents As Boolean

    Public SuppressAllFormsResizeEvent As Boolean
    ''' <summary>
    ''' This is declared without bounds, so it stays Nothing until some member sizes it with ReDim.
    ''' </summary>
    Private mlTableIndexersCorrespondingToAlphabetizedNames() As Integer
    Private mclsCorrelationModelingSpecificSelectionState As New clsSelectionState
    Private mlSecondaryVariableID As Integer
    Private mlPrimaryVariableID As Integer
    Private mclsSADAConstants As New clsSADAConstants
    ''' <summary>
    ''' Like the other unbounded Integer arrays below, this is Nothing until ReDim'd, so reading it
    ''' before then throws.
    ''' </summary>
    Private mlChemicalIdsInvolved() As Integer
    Private mlMediaIdsForChemicalsInvolved() As Integer
    Private mlComboToIndexArray() As Integer
    Private mlDataSubTypes() As Integer
    ''' <summary>
    ''' Per its name, the stored indicator-cutoff indexes count from one, while the combo positions
    ''' used to index the array count from zero.
    ''' </summary>
    Private mlComboIndexToIndicatorCutoffIndex_OneBased() As Integer


End Class
