''' <summary>
''' Warns that a data set's sample depths reach beyond the vertical range of the current layer
''' design, then hands the user's choice back to the caller. ShowTheForm compares the two extents,
''' shows one of three pictures with a matching message, fills in the depth labels and blocks on
''' ShowDialog. The two button handlers only set private flags and hide the form, which ends
''' ShowDialog. ShowTheForm then copies those flags into its ByRef arguments.
''' </summary>
Public Class frmLayeringExtentHelp
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

''' <summary>
''' Set only by the Skip button from the check box, and inverted into abWarnTheUserInTheFuture.
''' </summary>
Private mbDontWarnAgain As Boolean
Private mbAdjust As Boolean
Private mbUserWantsToGoStraightToLayerEditing As Boolean

Public Sub ShowTheForm(ByRef aclsCurrentLayerDesign As clsLayerDesign, ByRef aclsInformationExtent As clsDataSpatialExtent, _
ByRef abWarnTheUserInTheFuture As Boolean, ByRef abUserWantsToGoStraightToLayerEditing As Boolean, ByRef abUserCanBeGivenOptionToEdit As Boolean)


    Const k_MessageAbove As String = "This data set has points above the currently selected depth layers."
    Const k_MessageBelow As String = "This data set has points below the currently selected depth layers."
    Const k_MessageAboveAndBelow As String = "This data set has points above and below the currently selected depth layers."
    Const k_Postfix As String = " SADA can help - if the Edit Layers Now button is enabled (below) you can go and extend your layers right away. " & _
    "If it isn't, then you are currently using an uneditable layering design. In this case you'll just continue on and then create a new layering scheme later."
    Dim sMessage As String
    Dim bAbove As Boolean
    Dim bBelow As Boolean

    ' Larger values are deeper, so a data maximum at or past the layer maximum counts as below.
    ' For example, data from 0 to 12 against layers from 2 to 10 sets both flags: 12 >= 10 and 0 <
    ' 2.
    If aclsInformationExtent.VerticalMaximum >= aclsCurrentLayerDesign.Layers.VerticalMaximum Then
        bBelow = True
    End If

    If aclsInformationExtent.VerticalMinimum < aclsCurrentLayerDesign.Layers.VerticalMinimum Then
        bAbove = True
    End If

    ' All three pictures are hidden first, so at most one is shown per call.
    pbxDataAboveAndBelowLayers.Visible = False
    pbxDataAboveLayers.Visible = False
    pbxDataBelowLayers.Visible = False


    ' If neither flag is set, no picture is shown and the message label gets no text.
    If bBelow And bAbove Then
        pbxDataAboveAndBelowLayers.Visible = True
        sMessage = k_MessageAboveAndBelow & vbCr & k_Postfix
    Else

        If bBelow Then
            pbxDataBelowLayers.Visible = True
            sMessage = k_MessageBelow & vbCr & k_Postfix
        End If

        If bAbove Then
            pbxDataAboveLayers.Visible = True
            sMessage = k_MessageAbove & vbCr & k_Postfix
        End If
    End If


    lblMessage.Text = sMessage

    With aclsInformationExtent
        lblDataMin.Text = "Shallowest sample depth = " & .VerticalMinimum
        lblDataMax.Text = "Deepest sample depth = " & .VerticalMaximum
    End With

    With aclsCurrentLayerDesign
        lblLayerName.Text = .Name
        lblShallowestLayerMin.Text = "Shallowest vertical layer (top) = " & .Layers.VerticalMinimum
        lblDeepestLayerMax.Text = "Deepest vertical layer (bottom)  = " & .Layers.VerticalMaximum
    End With

    cmdEditNow.Enabled = abUserCanBeGivenOptionToEdit


    ' This is modal, so the lines below run only after a handler hides the form or it is closed.
    Me.ShowDialog()

      abWarnTheUserInTheFuture = Not mbDontWarnAgain
      abUserWantsToGoStraightToLayerEditing = mbUserWantsToGoStraightToLayerEditing

End Sub

Private Sub cmdSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSkip.Click
    mbDontWarnAgain = CheckBox1.Checked
    Me.Hide()
End Sub

''' <summary>
''' The check box is not read here, so the don't-warn flag keeps its earlier value.
''' </summary>
Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditNow.Click
    mbUserWantsToGoStraightToLayerEditing = True
    Me.Hide()
End Sub
End Class
