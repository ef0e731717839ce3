' Shows a graph and its legend in two picture boxes, each drawn into an off-screen bitmap through
' a Graphics object taken from that bitmap, with MasterGraphControl doing the drawing. The bitmaps
' are rebuilt on load and when the graph box is resized, and the graph is redrawn when the form
' becomes visible, after a visible resize and after Advance or Rewind shifts the range of core
' holes shown. The toolbar prints or copies the graph and legend joined side by side, exports a
' CSV file, or moves that range. A list of IDs lets the user circle a matching core hole on the
' main viewer in a chosen color, using the shared globals gclsCoreHoleInformation, TheMap and
' gclsColorPreferencesForVariousItems.
Option Strict Off
Option Explicit On

Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports AxThreeD

Public Class frmAuxiliaryGraphics
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Each Graphics draws onto the bitmap it was taken from, so AllocateBitmap recreates both
    ''' together; all four are passed to MasterGraphControl on every redraw.
    ''' </summary>
    Public mTwoDViewerBitmap As Bitmap
    Public mTwoDViewerGraphics As Graphics
    Public mLegendBitmap As Bitmap
    Public mLegendGraphics As Graphics
    Private mclsSADAConstants As clsSADAConstants = New clsSADAConstants
    ''' <summary>
    ''' Positions of the Advance and Rewind buttons in ToolBar1.Buttons; SetVisibilityProperties
    ''' relies on these matching the toolbar's button order.
    ''' </summary>
    Private llAdvanceToolBarButtonIndex As Int32 = 4
    Private llRewindToolBarButtonIndex As Int32 = 3


    Public mGraph As clsGraphStructure

    ''' <summary>
    ''' The show-me combo and button stay disabled until SetMyProfileIDComboBox receives a list of
    ''' IDs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        cmdShowMeWhere.Enabled = False
        cmbShowMeCombo.Enabled = False
        mGraph = New clsGraphStructure

    End Sub

    ''' <summary>
    ''' The old Graphics objects are disposed first because they refer to the bitmaps about to be
    ''' reallocated, and new ones are then taken from whatever the bitmap fields hold after
    ''' AllocateBitmapNew.
    ''' </summary>
    Public Sub AllocateBitmap()
        If mTwoDViewerGraphics IsNot Nothing Then mTwoDViewerGraphics.Dispose()
        If mLegendGraphics IsNot Nothing Then mLegendGraphics.Dispose()
        Call AllocateBitmapNew(mTwoDViewerBitmap, pbxGraphics, True)
        mTwoDViewerGraphics = Graphics.FromImage(mTwoDViewerBitmap)

        Call AllocateBitmapNew(mLegendBitmap, pbxLegendBox, True)
        mLegendGraphics = Graphics.FromImage(mLegendBitmap)
    End Sub

    ''' <summary>
    ''' Double buffering is switched on before the first bitmaps are allocated.
    ''' </summary>
    Private Sub frmAuxiliaryGraphics_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call UseDoubleBuffer()
        Call AllocateBitmap()
    End Sub

    ''' <summary>
    ''' While the form is hidden only nothing happens here; the VisibleChanged handler draws once
    ''' the form is shown.
    ''' </summary>
    Private Sub pbxGraphics_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxGraphics.Resize
        If Me.Visible = True Then
            Call AllocateBitmap()
            Call MasterGraphControl(TheMap, mGraph, Me, pbxGraphics, mTwoDViewerBitmap, mTwoDViewerGraphics, pbxLegendBox, mLegendGraphics, mLegendBitmap)
        End If
    End Sub

    Private Sub UseDoubleBuffer()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.DoubleBuffer, True)
        UpdateStyles()
    End Sub

    ''' <summary>
    ''' Toolbar button visibility is set before drawing, so Advance and Rewind match the content in
    ''' glPictureContent.
    ''' </summary>
    Private Sub frmAuxiliaryGraphics_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible = True Then
            Call SetVisibilityProperties(glPictureContent)
            Call MasterGraphControl(TheMap, mGraph, Me, pbxGraphics, mTwoDViewerBitmap, mTwoDViewerGraphics, pbxLegendBox, mLegendGraphics, mLegendBitmap)
        End If
    End Sub

    ''' <summary>
    ''' Advance and Rewind are shown only when the content code equals 53; any other value hides
    ''' both.
    ''' </summary>
    Sub SetVisibilityProperties(ByRef alPictureContent As Int32)
        ToolBar1.Buttons(llAdvanceToolBarButtonIndex).Visible = (alPictureContent = 53)
        ToolBar1.Buttons(llRewindToolBarButtonIndex).Visible = (alPictureContent = 53)
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Dim psFileName As String, lsMessage As String
        Dim llImageToSave As System.Drawing.Bitmap
        Dim llImageToSave2 As System.Drawing.Bitmap
        Dim llAppendedImage As System.Drawing.Bitmap

        ' Buttons are told apart by their Tag text, so these strings must match the tags set on
        ' the toolbar buttons.
        Select Case CStr(e.Button.Tag)
            Case "Print"
                Dim llPrintDialog As PrintDialog = New PrintDialog()
                With llPrintDialog
                    .AllowPrintToFile = False
                    .AllowSelection = False
                    .AllowSomePages = False
                    .PrintToFile = False
                    .PrinterSettings = gclsPrinterSettings
                End With

                Dim dbGetPrint As DialogResult = llPrintDialog.ShowDialog()

                If dbGetPrint = DialogResult.OK Then
                    ' Printing and copying use the bitmaps as last drawn, with the legend appended
                    ' to the side of the graph.
                    llImageToSave = mTwoDViewerBitmap
                    llImageToSave2 = mLegendBitmap
                    llAppendedImage = AppendTwoBitmapsTogetherSideBySide(llImageToSave, llImageToSave2)
                    PrintABitmapToPrinter(llAppendedImage, llPrintDialog.PrinterSettings)
                End If

            Case "CopyToClipBoard"
                 Dim llImageToCopy As System.Drawing.Bitmap
                 llImageToCopy = AppendTwoBitmapsTogetherSideBySide(mTwoDViewerBitmap, mLegendBitmap)
                 Clipboard.SetDataObject(llImageToCopy)

            ' Writes the core hole data to a CSV file chosen by the user; cancelling the dialog
            ' leaves the handler without exporting.
            Case "CopyToFile"
                SaveFileDialog1.AddExtension = True
                SaveFileDialog1.Filter = "Comma Separated Values (*.csv)|*.csv"
                SaveFileDialog1.OverwritePrompt = True
                Dim dbGetFileName As DialogResult = SaveFileDialog1.ShowDialog()
                If dbGetFileName = DialogResult.OK Then
                    psFileName = SaveFileDialog1.FileName
                    Call ExportVerticalProfile(psFileName, gclsCoreHoleInformation)
                Else
                    Exit Sub
                End If

            ' Start and end both move up by one, so the number of cores shown stays the same; for
            ' example start 2 and end 4 with 5 cores becomes 3 to 5, after which Advance does
            ' nothing.
            Case "Advance"
                If gclsCoreHoleInformation.ShowCoreHoleEnd = gclsCoreHoleInformation.NumberOfCores Then
                    Exit Sub '/// we are already at the last core.. no need to move forward
                End If

                gclsCoreHoleInformation.ShowCoreHoleStart = gclsCoreHoleInformation.ShowCoreHoleStart + 1
                gclsCoreHoleInformation.ShowCoreHoleEnd = gclsCoreHoleInformation.ShowCoreHoleEnd + 1

                If Me.Visible = True Then
                    Call MasterGraphControl(TheMap, mGraph, Me, pbxGraphics, mTwoDViewerBitmap, mTwoDViewerGraphics, pbxLegendBox, mLegendGraphics, mLegendBitmap)
                End If

            ' The mirror of Advance: both ends move down by one until the start reaches core 1.
            Case "Rewind"
                If gclsCoreHoleInformation.ShowCoreHoleStart = 1 Then
                    Exit Sub '/// we are already at the first core.. no need to rewind
                End If

                gclsCoreHoleInformation.ShowCoreHoleStart = gclsCoreHoleInformation.ShowCoreHoleStart - 1
                gclsCoreHoleInformation.ShowCoreHoleEnd = gclsCoreHoleInformation.ShowCoreHoleEnd - 1

                If Me.Visible = True Then
                    Call MasterGraphControl(TheMap, mGraph, Me, pbxGraphics, mTwoDViewerBitmap, mTwoDViewerGraphics, pbxLegendBox, mLegendGraphics, mLegendBitmap)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Replaces the combo items with the given IDs and selects the first; a Nothing array disables
    ''' the combo and its button instead.
    ''' </summary>
    Public Sub SetMyProfileIDComboBox(ByRef asValuesForTheMapID() As String)
        Dim I As Int32

        If asValuesForTheMapID Is Nothing = False Then
            cmbShowMeCombo.Items.Clear()
            For I = 0 To asValuesForTheMapID.GetUpperBound(0)
                cmbShowMeCombo.Items.Add(asValuesForTheMapID(I))
            Next
            cmbShowMeCombo.SelectedIndex = 0
            cmbShowMeCombo.Enabled = True
            cmdShowMeWhere.Enabled = True
        Else
            cmbShowMeCombo.Enabled = False
            cmdShowMeWhere.Enabled = False
        End If
    End Sub

    Public Sub ShowTheForm()
        Label1.BackColor = gclsColorPreferencesForVariousItems.VerticalProfileIDColor.ColorValue
        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Core holes are numbered from 1; the first one whose CoreMetaID equals the selected item is
    ''' circled, and if none matches nothing is drawn.
    ''' </summary>
    Private Sub cmdShowMeWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowMeWhere.Click
        Dim lI As Int32
        Dim llCircleRadius As Double
        For lI = 1 To gclsCoreHoleInformation.NumberOfCores
            If cmbShowMeCombo.SelectedItem = gclsCoreHoleInformation.CoreMetaID(lI) Then
                ' The main viewer is redrawn before the circle is added, which clears any circle
                ' drawn by an earlier click.
                Call gfrmGraphicsViewer.RedrawTwoDPictureBox()
                llCircleRadius = TheMap.PlotRadius
                ' The circle uses the map's plot radius and the core hole's first coordinate pair,
                ' in the ID color also shown on Label1.
                TheMap.DrawASelectCircleAroundACoreHole(gclsCoreHoleInformation.CoreholeX(lI, 1), gclsCoreHoleInformation.CoreholeY(lI, 1), _
                                                        llCircleRadius, gclsColorPreferencesForVariousItems.VerticalProfileIDColor.ColorValue)

                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' The color preference and Label1 change only when the palette reports that a color was
    ''' accepted.
    ''' </summary>
    Private Sub cmdIDCOlor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIDCOlor.Click
        Dim lbResults As Boolean
        Dim llColor As Color
        llColor = gclsColorPreferencesForVariousItems.VerticalProfileIDColor.ColorValue
        Call ShowSystemColorPalette(llColor, lbResults)
        If lbResults = True Then
            gclsColorPreferencesForVariousItems.VerticalProfileIDColor.ColorValue = llColor
            Label1.BackColor = gclsColorPreferencesForVariousItems.VerticalProfileIDColor.ColorValue
        End If
    End Sub

    ''' <summary>
    ''' The help topic comes from the button's Tag.
    ''' </summary>
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Call ShowHelpFile(Me, cmdHelp.Tag)
    End Sub

    Private Sub frmAuxiliaryGraphics_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Validating

    End Sub
End Class
