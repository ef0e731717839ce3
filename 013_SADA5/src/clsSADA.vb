' Defines small support classes: a font description with Arial size 8 defaults, a holder of
' event-suppression switches, an error report passed from routine to routine, the error codes it
' compares against, and user environment preferences. A called routine turns its caller's report
' into a local one with PrepareMeAsLocalErrorReport. That call copies the caller's settings,
' clears the id and description, and extends the location path. After a failure,
' SetMyErrorProperties loads the VB Err object, and ThereAreErrors, NoErrors and
' DisplayErrorMessage read the result.
Option Strict Off
Option Explicit On
Imports DAO
Imports System.Drawing.Printing
Imports System.Drawing
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.FileIO
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Web
Imports FSERAv5
Public Class clsFont 'initializes font
    Public Name As String 'name of font
    Public Size As Integer 'size of font
    Public Underline As Boolean 'whether underline
    Public StrikeOut As Boolean 'whether striked out
    Public Style As Integer 'style of font
    Public Function ReturnWindowsFont() As System.Drawing.Font

    End Function

    ''' <summary>
    ''' Copies all five settings into a new instance, so later edits to the copy leave this font
    ''' unchanged.
    ''' </summary>
    Public Function Clone() As clsFont 'creates additional font
        Clone = New clsFont
        Clone.Style = Style
        Clone.Name = Name
        Clone.Size = Size
        Clone.Underline = Underline
        Clone.StrikeOut = StrikeOut
    End Function
    ''' <summary>
    ''' Defaults: regular style 0, size 8, Arial, with no underline or strike-out.
    ''' </summary>
    Public Sub New()
        Style = 0
        Size = 8
        Name = "Arial"
        Underline = False
        StrikeOut = False

    End Sub
End Class

''' <summary>
''' Holds independent Boolean switches that all start False; the class only stores them and ties no
''' switch to another.
''' </summary>
Public Class clsEventSuppression
    Private mbSwitchingContaminants As Boolean
    Private mbControlledLoadOfSADAInterface As Boolean
    Private mbSwitchingLayersOnlySoNoPolygonEvent As Boolean
    Private mbSuppressReturnToBasePicture As Boolean

    Public SwitchingDataTypes As Boolean
    Public Toggling3DViewerOnOrOff As Boolean
    Public Property SuppressReturnToBasePicture() As Boolean
        Get
            SuppressReturnToBasePicture = mbSuppressReturnToBasePicture
        End Get
        Set(ByVal aValue As Boolean)
            mbSuppressReturnToBasePicture = aValue
        End Set
    End Property
    Public Property ControlledLoadOfSADAInterface() As Boolean
        Get
            ControlledLoadOfSADAInterface = mbControlledLoadOfSADAInterface
        End Get
        Set(ByVal aValue As Boolean)
            mbControlledLoadOfSADAInterface = aValue
        End Set
    End Property
    Public Property SwitchingContaminants() As Boolean
        Get
            SwitchingContaminants = mbSwitchingContaminants
        End Get
        Set(ByVal Value As Boolean)
            mbSwitchingContaminants = Value
        End Set
    End Property
    Public Property SwitchingLayersOnlySoNoPolygonEvent() As Boolean
        Get
            SwitchingLayersOnlySoNoPolygonEvent = mbSwitchingLayersOnlySoNoPolygonEvent
        End Get
        Set(ByVal Value As Boolean)
            mbSwitchingLayersOnlySoNoPolygonEvent = Value
        End Set
    End Property
End Class
Public Class clsErrorReport
    ''' <summary>
    ''' Each report builds its own constants object, so comparisons use UserCanceled -5 and NoErrors
    ''' 0.
    ''' </summary>
    Public ErrorConstants As New clsErrorConstants
    Private mbShowErrorMessagingInThisSubroutine As Boolean
    Private mlErrorId As Integer
    Private msErrorDescription As String
    Private msErrorLocation As String
    Private mbShowFullErrorMessage As Boolean


    ''' <summary>
    ''' Any id other than 0 counts as an error here, including UserCanceled (-5) and GeneralError
    ''' (-1); NoErrors below is the exact opposite.
    ''' </summary>
    Public Function ThereAreErrors() As Boolean
        If mlErrorId <> ErrorConstants.NoErrors Then
            ThereAreErrors = True
        Else
            ThereAreErrors = False
        End If
    End Function
    Public Function NoErrors() As Boolean
        If mlErrorId = ErrorConstants.NoErrors Then
            NoErrors = True
        Else
            NoErrors = False
        End If
    End Function
    Public Property ShowFullErrorMessage() As Boolean
        Get
            ShowFullErrorMessage = mbShowFullErrorMessage
        End Get
        Set(ByVal Value As Boolean)
            mbShowFullErrorMessage = Value
        End Set
    End Property
    ''' <summary>
    ''' A message box appears only when messaging is switched on for this routine and the id is not
    ''' UserCanceled; the full form adds the id and the location path.
    ''' </summary>
    Public Sub DisplayErrorMessage()
        If mbShowErrorMessagingInThisSubroutine Then
            If mlErrorId <> ErrorConstants.UserCanceled Then
                If mbShowFullErrorMessage Then
                    MsgBox("An error (" & msErrorDescription & ") with error id = " & mlErrorId & " has occured at location " & msErrorLocation & ".")
                Else
                    MsgBox("An error (" & msErrorDescription & ") has occured.")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Me is the target of the copy. The caller's settings carry over, the id and description are
    ''' reset, and the routine name is appended: a location of "Main" with routine "Load" becomes
    ''' "Main\Load".
    ''' </summary>
    Public Sub PrepareMeAsLocalErrorReport(ByRef aclsIncomingErrorReport As clsErrorReport, ByRef asCurrentRoutineName As String)
        InternalClone(Me, aclsIncomingErrorReport)
        ErrorDescription = ""
        ErrorID = 0
        ErrorLocation = ErrorLocation & "\" & asCurrentRoutineName
    End Sub
    ''' <summary>
    ''' Only the description and number come from the Err object; the location built by
    ''' PrepareMeAsLocalErrorReport stays as it is.
    ''' </summary>
    Public Sub SetMyErrorProperties(ByRef aError As ErrObject)
        ErrorDescription = aError.Description
        ErrorID = aError.Number
    End Sub
    ''' <summary>
    ''' The new report gets the five copied values; its ErrorConstants comes from its own
    ''' constructor, not from this report.
    ''' </summary>
    Public Function Clone() As clsErrorReport
        Clone = New clsErrorReport
        InternalClone(Clone, Me)
    End Function
    ''' <summary>
    ''' The first argument receives the values and the second supplies them, so swapping them would
    ''' overwrite the source.
    ''' </summary>
    Private Sub InternalClone(ByRef aclsErrorReport As clsErrorReport, ByRef aclsErrorReportToClone As clsErrorReport)
        aclsErrorReport.ErrorDescription = aclsErrorReportToClone.ErrorDescription
        aclsErrorReport.ErrorID = aclsErrorReportToClone.ErrorID
        aclsErrorReport.ErrorLocation = aclsErrorReportToClone.ErrorLocation
        aclsErrorReport.ShowErrorMessagingInThisSubroutine = aclsErrorReportToClone.ShowErrorMessagingInThisSubroutine
        aclsErrorReport.ShowFullErrorMessage = aclsErrorReportToClone.ShowFullErrorMessage
    End Sub
    Public Property ShowErrorMessagingInThisSubroutine() As Boolean
        Get
            ShowErrorMessagingInThisSubroutine = mbShowErrorMessagingInThisSubroutine
        End Get
        Set(ByVal Value As Boolean)
            mbShowErrorMessagingInThisSubroutine = Value
        End Set
    End Property
    Public Property ErrorLocation() As String
        Get
            ErrorLocation = msErrorLocation
        End Get
        Set(ByVal Value As String)
            msErrorLocation = Value
        End Set
    End Property
    Public Property ErrorDescription() As String
        Get
            ErrorDescription = msErrorDescription
        End Get
        Set(ByVal Value As String)
            msErrorDescription = Value
        End Set
    End Property
    Public Property ErrorID() As Integer
        Get
            ErrorID = mlErrorId
        End Get
        Set(ByVal Value As Integer)
            mlErrorId = Value
        End Set
    End Property
End Class
''' <summary>
''' The codes are set in the constructor and stay public and writable on each instance.
''' </summary>
Public Class clsErrorConstants
    Public UserCanceled As Integer
    Public NoErrors As Integer
    Public GeneralError As Integer
    Public Sub New()
        UserCanceled = -5
        NoErrors = 0
        GeneralError = -1

    End Sub
End Class
''' <summary>
''' Pairs each preference flag with read-only display text describing it.
''' </summary>
Public Class clsEnvironmentalPreferences
    Private mbHideOpenWizardAtStartup As Boolean
    Private msHideOpenWizardAtStartupDescription As String = "Hide OpenWizard at startup"
    Private mbShowAdvancedSimulationOptions As Boolean
    ''' <summary>
    ''' This field has no declared type, so under Option Strict Off it is an Object holding the
    ''' string, and the String property converts it on read.
    ''' </summary>
    Private msShowAdvancedSimulationOptionsDescription = "Show Advanced Simulation Options"
    Public Property ShowAdvancedSimulationOptions() As Boolean
        Get
            ShowAdvancedSimulationOptions = mbShowAdvancedSimulationOptions
        End Get
        Set(ByVal aValue As Boolean)
            mbShowAdvancedSimulationOptions = aValue
        End Set
    End Property

    Public ReadOnly Property HideOpenWizardAtStartupDescription() As String
        Get
            HideOpenWizardAtStartupDescription = msHideOpenWizardAtStartupDescription
        End Get
    End Property
    Public ReadOnly Property ShowAdvancedSimulationOptionsDescription() As String
        Get
            ShowAdvancedSimulationOptionsDescription = msShowAdvancedSimulationOptionsDescription
        End Get
    End Property

    Public Property HideOpenWizardAtStartup() As Boolean
        Get
            HideOpenWizardAtStartup = mbHideOpenWizardAtStartup
        End Get
        Set(ByVal aValue As Boolean)
            mbHideOpenWizardAtStartup = aValue
        End Set
    End Property



End Class
