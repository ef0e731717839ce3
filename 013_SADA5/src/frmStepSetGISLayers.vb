' Manages the GIS layers for one step of the application as an MDI child window. Its checked list
' box mirrors the shared layer collection gcolGISInternals, and its buttons add, remove, reorder,
' show and hide layers, or shift, scale, rotate and geocode photo (OrthoQuad) layers through the
' shared canvas-event and picture-property objects. Most handlers change this shared state and
' then call MasterGraphControl to redraw the viewer. Handlers that check
' mbThisFormIsPermittedToRespondToEvents stay silent while the Update methods fill the controls
' from code. Layer order rests on each layer's Index being its list row plus one, and the reorder
' and remove code renumbers and rebuilds the collection so that rule keeps holding.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports DAO
Public Class frmStepSetGISLayers
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Gate for the handlers that check it. It starts False, so those handlers do nothing until
    ''' UpdateFormWithSelectionPersistentParameters or UpdateFormWithSelectionSpecificParameters
    ''' sets it True. The photo adjustment buttons do not check it.
    ''' </summary>
    Public mbThisFormIsPermittedToRespondToEvents As Boolean = False
    ''' <summary>
    ''' Passed to LoadGISFile, which hands it on to BrowseDialogBox to choose the open-file dialog.
    ''' </summary>
    Dim mclsSADAConstants As New clsSADAConstants
    Private Const mclHelpContextID As Integer = 1009
    ''' <summary>
    ''' It starts True, so any resize or move events raised while the designer code lays out the
    ''' form return at once. The constructor clears it only after the form is built and attached to
    ''' its MDI parent.
    ''' </summary>
    Public SuppressAllFormsResizeEvent As Boolean = True ' This flag will be set to true within the application any time we do not want this form's resize event triggered

    ''' <summary>
    ''' The order matters: controls exist only after InitializeComponent, and the MDI parent is set
    ''' before the resize guard is lifted.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' This is set after InitializeComponent, so it overrides whatever draw mode the designer
        ' gave the list box.
        Me.lstGISLayers.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        ' Attaching to the main form can move the window. That move is still ignored, because
        ' SuppressAllFormsResizeEvent is True at this point.
        Me.MdiParent = gfrmTheMainForm
        ' From here on, resizing or moving this form passes its bounds to gclsStepForms.
        SuppressAllFormsResizeEvent = False
    End Sub

    ''' <summary>
    ''' Hands the new bounds to gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows
    ''' through four locals. The form then applies the four values as they stand after the call, so
    ''' whatever that method leaves in them becomes this form's size and position.
    ''' </summary>
    Private Sub ThisFormJustGotResized(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim alLeft As Integer, alTop As Integer, alWidth As Integer, alHeight As Integer

        ' Used both during construction and whenever other code needs to change the form's bounds
        ' without starting synchronisation.
        If SuppressAllFormsResizeEvent Then Exit Sub

        ' Before gclsStepForms exists, the form resizes freely and nothing else is updated.
        If Not gclsStepForms Is Nothing Then
            With gclsStepForms
                alLeft = Me.Left
                alTop = Me.Top
                alWidth = Me.Width
                alHeight = Me.Height
                .SetStepFormWindowSizeAndLocationForAllStepWindows(alLeft, alTop, alWidth, alHeight)
                ' The four values are applied back in the order height, width, top, left.
                Me.Height = alHeight
                Me.Width = alWidth
                Me.Top = alTop
                Me.Left = alLeft
            End With
        End If

    End Sub

    ''' <summary>
    ''' Moves go through the same synchronisation as resizing, so dragging this window passes its
    ''' full bounds, size included, to gclsStepForms.
    ''' </summary>
    Private Sub ThisFormJustGotMovede(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.LocationChanged
        Dim alLeft As Integer, alTop As Integer, alWidth As Integer, alHeight As Integer

        ' Same guard as the resize handler.
        If SuppressAllFormsResizeEvent Then Exit Sub

        If Not gclsStepForms Is Nothing Then
            With gclsStepForms
                alLeft = Me.Left
                alTop = Me.Top
                alWidth = Me.Width
                alHeight = Me.Height
                .SetStepFormWindowSizeAndLocationForAllStepWindows(alLeft, alTop, alWidth, alHeight)
                Me.Height = alHeight
                Me.Width = alWidth
                Me.Top = alTop
                Me.Left = alLeft
            End With
        End If
    End Sub

    ''' <summary>
    ''' Fills the layer list and both check boxes from the given objects with event handling
    ''' switched off. Afterwards it turns event handling on, so this call is what arms the other
    ''' handlers.
    ''' </summary>
    Public Sub UpdateFormWithSelectionPersistentParameters(ByRef acolGISInternals As colGISInternals, ByRef aclsCanvasEvents As clsCanvasEvents, ByRef aclsPictureProperties As clsPictureProperties)
        ' Without this, setting the check boxes below would run their change handlers, which write
        ' into gclsPictureProperties and redraw the graph.
        mbThisFormIsPermittedToRespondToEvents = False

        SetupGISLayerFrame(acolGISInternals, aclsCanvasEvents)

        ' The box means "hide", so its state is the opposite of ShowingGIS: ShowingGIS True leaves
        ' it unchecked.
        If aclsPictureProperties.ShowingGIS = True Then
            chkHideLayers.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            chkHideLayers.CheckState = System.Windows.Forms.CheckState.Checked
        End If
        If aclsPictureProperties.ShowSpatialAxesWithGIS = True Then
            chkShowSpatialAxesWithGIS.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkShowSpatialAxesWithGIS.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' Set True whether or not it was True on entry.
        mbThisFormIsPermittedToRespondToEvents = True
    End Sub
    ''' <summary>
    ''' Changes no controls. Its only effect is to leave mbThisFormIsPermittedToRespondToEvents True
    ''' on return.
    ''' </summary>
    Public Sub UpdateFormWithSelectionSpecificParameters()

        mbThisFormIsPermittedToRespondToEvents = False

        'No code in this version of the UpdateFormWithSelectionParameters subroutine due to this form not containing
        '  any parameters which are specific to an induvidual selected element.

        mbThisFormIsPermittedToRespondToEvents = True

    End Sub
    ''' <summary>
    ''' Copies the axes check box into the shared picture properties, marks the 3D view for
    ''' redrawing and redraws at once.
    ''' </summary>
    Private Sub chkShowSpatialAxesWithGIS_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowSpatialAxesWithGIS.CheckStateChanged
        Dim lclsConstants As clsSADAConstants

        If mbThisFormIsPermittedToRespondToEvents = True Then
            lclsConstants = New clsSADAConstants
            ' The comparison on the right is worked out first, so the property is True only for
            ' Checked. Indeterminate counts as False.
            gclsPictureProperties.ShowSpatialAxesWithGIS = chkShowSpatialAxesWithGIS.CheckState = System.Windows.Forms.CheckState.Checked
            ' This is set before the MasterGraphControl call, so that call sees the flag.
            gbReDrawTrueThreeD = True
            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
            lclsConstants = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Runs three stages, each only if the one before left lbOk True: load the file, widen the
    ''' outer GIS boundaries, then refill the list. Unhiding the layers and refreshing the main
    ''' form's menu and toolbar happen whatever the outcome.
    ''' </summary>
    Private Sub cmdAddGISLayer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddGISLayer.Click
        Dim lbOk As Boolean

        If mbThisFormIsPermittedToRespondToEvents Then
            ' LoadGISFile reports through lbOk. It also updates gsUsersDirectory and gsUsersDrive
            ' from the current directory.
            LoadGISFile(gclsDataQueryTools, gcolGISInternals, gsUsersDirectory, gsUsersDrive, gclsSiteBoundaries, lbOk, mclsSADAConstants)
            If lbOk Then
                ' Putting ShowingGIS in parentheses makes it an expression, so a ByRef parameter
                ' receives a temporary copy and the call cannot change the property. The four
                ' boundary fields are passed directly and can be updated. lbOk is reused for this
                ' call's result.
                CalculateNewOuterGISBoundaries(gcolGISInternals, gtTheOuterGISBoundaries.EastingMax, gtTheOuterGISBoundaries.EastingMin, gtTheOuterGISBoundaries.NorthingMax, gtTheOuterGISBoundaries.NorthingMin, (gclsPictureProperties.ShowingGIS), lbOk)
            End If

            If lbOk Then
                SetupGISLayerFrame(gcolGISInternals, gclsCanvasEvents)
            End If

            ' If the box was checked, this change runs chkHideLayers_CheckedChanged, which sets
            ' ShowingGIS and redraws. That is the only redraw this handler causes, and it happens
            ' only when the check state actually changes.
            chkHideLayers.CheckState = System.Windows.Forms.CheckState.Unchecked

            ' Refreshes the main form's menu and toolbar so they match the new layer count.
            gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
        End If
    End Sub
    ''' <summary>
    ''' Asks the user for a GIS or image file, appends it as the last layer, copies its file to a
    ''' fresh temporary name in the SADA directory, records the collection in the file's GIS table
    ''' and adds the layer to the graphics viewer. abOk returns the outcome. Errors raised before
    ''' the copy are skipped, while errors from the copy onward go to ERROR_HANDLER, which takes the
    ''' new layer out again.
    ''' </summary>
    Public Sub LoadGISFile(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef acolGISInternals As colGISInternals, ByRef asUsersDirectory As String, ByRef asUsersDrive As String, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef abOk As Boolean, ByRef aclsSADAConstants As clsSADAConstants)
        Dim lclsGISInternal As clsGISInternal
        Dim lsGISFileName As String
        Dim liGISLayerIndex As Integer

        Dim lbok As Boolean
        Dim lsFilterString As String
        Dim lbCancel As Boolean

        'Define the possible extensions to the file to be read: 
        lsFilterString = "Data eXchange Format (*.dxf)|*.dxf" + "|" + "Shape Files (*.shp)|*.shp" + "|" + "JPEG (*.jpg)|*.jpg" + "|" + "GIF (*.gif)|*.gif" + "|" + "TIFF (*.tif)|*.tif" + "|" + "Bitmap (*.bmp)|*.bmp"

        ' While this is active, an error inside BrowseDialogBox jumps to ERROR_HANDLER. There lbok
        ' is still False and liGISLayerIndex is still 0, so nothing is removed and abOk ends up
        ' False.
        On Error GoTo ERROR_HANDLER

        'Now read in the name of the DXF file/ 
        Err.Clear()
        ' BrowseDialogBox fills lsGISFileName and lbCancel. The order of the filter entries sets
        ' the order of the file types offered, with DXF first.
        Call BrowseDialogBox(aclsSADAConstants.OpenDialogueBox, "", lsGISFileName, lsFilterString, lbCancel, aclsSADAConstants) ' OK to use constant here

        ' Until the layer file is copied, errors are skipped rather than handled. lbok is the only failure signal
        ' from adding the layer.
        On Error Resume Next

        'Save the path
        asUsersDirectory = CurDir()
        ' Keeps only the first character of the current directory, for example "C" from
        ' "C:\Data\Maps".
        asUsersDrive = VB.Left(asUsersDirectory, 1)

        'If the user clicked the CANCEL button then exit this subroutine or search subroutine
        If Err.Number <> 0 Then
            ' abOk takes the dialog's lbCancel value here rather than a fixed False. The cursor is
            ' reset because later exits from this method also reset it.
            abOk = lbCancel
            Err.Clear()
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' The object created here is not used again in this method.
        lclsGISInternal = New clsGISInternal
        ' The wait cursor stays on until one of the exit paths resets it to Default.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The new layer takes the next Index. For example, with three layers it gets Index 4 and
        ' so appears as list row 3, at the bottom.
        liGISLayerIndex = acolGISInternals.Count + 1
        ' Error skipping is still on, so if this call raises, lbok stays at its initial False and
        ' the failure branch below runs.
        Call acolGISInternals.AddGISLayerBySpecifyingFileName(aclsSiteBoundaries, lsGISFileName, liGISLayerIndex, lbok)
        If lbok = False Then
            ' When no file name came back, the method fails without showing a message.
            If lsGISFileName <> "" Then
                Call MsgBox("Error interpreting the GIS file " & lsGISFileName & ".")
            End If
            abOk = False
            ' This goes straight to the exit, without the removal that ERROR_HANDLER performs.
            GoTo EXIT_THIS_SUBROUTINE
        End If

        ' Resets the layer's table position to 0 before UpdateGISTable runs.
        acolGISInternals.Item(liGISLayerIndex).MyIndexInSADAFileTable = 0
        ' The copy gets a new temporary name inside the SADA directory, so the layer no longer
        ' depends on the user's original file.
        acolGISInternals.Item(liGISLayerIndex).MyTemporaryFileName = System.IO.Path.Combine(SADADirectoryLocation(), AValidSADATempFileName())
        ' Deleting a file that does not exist would raise an error, so errors are skipped for the
        ' delete alone. Normal handling is restored before the copy so that a failed copy reaches
        ' ERROR_HANDLER.
        On Error Resume Next
        Call Kill(acolGISInternals.Item(liGISLayerIndex).MyTemporaryFileName)
        On Error GoTo ERROR_HANDLER
        ' lbok is cleared so that if FileCopy or UpdateGISTable raises, ERROR_HANDLER sees False
        ' and removes the layer at liGISLayerIndex.
        lbok = False
        Call FileCopy(acolGISInternals.Item(liGISLayerIndex).FileName, acolGISInternals.Item(liGISLayerIndex).MyTemporaryFileName)

        With aclsDataQueryTools
            ' The whole collection is passed, not just the new layer. The result lands in lbok,
            ' which ERROR_HANDLER checks if a later step raises.
            Call UpdateGISTable(.SADAFile, acolGISInternals, lbok)
        End With

        ' The layer is read from gcolGISInternals, which is the collection that
        ' cmdAddGISLayer_Click passes in as acolGISInternals.
        Call gfrmGraphicsViewer.AddGISLayer(gcolGISInternals.Item(liGISLayerIndex), liGISLayerIndex, False)
        ' abOk is True whenever the steps above finish without raising, whatever UpdateGISTable
        ' left in lbok.
        abOk = True

EXIT_THIS_SUBROUTINE:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

' Reached from any error raised after the dialog call or after normal handling was restored.
ERROR_HANDLER:
        Err.Clear()
        ' A layer whose file could not be copied or stored is taken out of the collection again.
        If lbok = False And liGISLayerIndex > 0 Then Call acolGISInternals.Remove(liGISLayerIndex)
        ' If UpdateGISTable had already set lbok True before a later step raised, the layer is
        ' kept and the caller receives True.
        abOk = lbok
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Unchecks the hide box, turns GIS display on and redraws. If the box was checked, its change
    ''' handler redraws first, so the graph is drawn twice.
    ''' </summary>
    Private Sub cmdApplyGISLayers_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApplyGISLayers.Click
        If mbThisFormIsPermittedToRespondToEvents Then
            chkHideLayers.CheckState = System.Windows.Forms.CheckState.Unchecked
            gclsPictureProperties.ShowingGIS = True
            gbReDrawTrueThreeD = True
            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected layer, refills the list from the renumbered collection and redraws.
    ''' </summary>
    Private Sub cmdRemoveGISLayer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveGISLayer.Click

        If mbThisFormIsPermittedToRespondToEvents Then
            ' CloseDXF takes its argument ByRef and may replace it with a rebuilt collection.
            ' Passing the global itself lets gcolGISInternals pick up the new reference before
            ' SetupGISLayerFrame reads it.
            Call CloseDXF(gcolGISInternals)
            Call SetupGISLayerFrame(gcolGISInternals, gclsCanvasEvents)
            gbReDrawTrueThreeD = True
            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        End If

    End Sub

    ''' <summary>
    ''' The help topic is taken from the button's Tag.
    ''' </summary>
    Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click
        ShowHelpFile(Me, cmdStepHelp.Tag)
    End Sub

	Private Sub frmStepSetGISLayers_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
	End Sub

    ''' <summary>
    ''' Rebuilds the checked list in Index order, with each row's check taken from the layer's
    ''' ShowLayer. It then chooses which row is selected and refreshes which controls are visible
    ''' and enabled. Row r always shows the layer whose Index is r + 1, and other handlers depend on
    ''' this.
    ''' </summary>
    Public Sub SetupGISLayerFrame(ByRef acolGISInternals As colGISInternals, ByRef aclsCanvasEvents As clsCanvasEvents)
        Dim lclsGISInternal As clsGISInternal
        Dim liGISCount As Integer
        Dim iLeftIteration As Integer = 0

        lstGISLayers.Items.Clear()
        ' The outer loop walks list positions and the inner loop finds the layer with that Index,
        ' so rows follow Index order whatever order the collection holds. For example, layers held
        ' as Index 2 then Index 1 are listed as Index 1 first. A missing Index gives no row for
        ' that position, and a repeated Index gives two rows.
        For liGISCount = 0 To CInt(acolGISInternals.Count - 1)
            For Each lclsGISInternal In acolGISInternals
                If lclsGISInternal.Index = liGISCount + 1 Then
                    Call lstGISLayers.Items.Add(lclsGISInternal.FileNameWithoutPath, lclsGISInternal.ShowLayer)
                End If
            Next
        Next liGISCount 'only used to put items into the listbox

        ' With no layers, selection is skipped and only the enabled-state refresh at the end runs.
        If acolGISInternals.Count > 0 Then
            If acolGISInternals.CurrentlySelectedGISLayer Is Nothing Then
                ' When nothing is selected yet, the layer with Index 1 is selected in the
                ' collection and row 0 in the list.
                Call acolGISInternals.SetCurrentlySelectedGISLayerBySpecifyingItsIndex(acolGISInternals.DetermineWhichLayerIsAssociatedWithAnIndex(1).Index)
                ' Setting SelectedIndex raises lstGISLayers_SelectedIndexChanged, which is not
                ' gated, so the collection selection and the tool step sizes are refreshed again
                ' from row 0.
                lstGISLayers.SelectedIndex = 0
            Else
                ' If the stored Index gives a row outside the list, the assignment raises. That
                ' error is caught here and row 0 is used instead. Error skipping stays on for the
                ' rest of this method.
                On Error Resume Next
                lstGISLayers.SelectedIndex = CInt(acolGISInternals.CurrentlySelectedGISLayer.Index - 1)
                If Err.Number > 0 Then
                    lstGISLayers.SelectedIndex = 0
                End If
            End If
            SetVisiblePropertiesForControls(acolGISInternals.CurrentlySelectedGISLayer)
            ' With layers present, the enabled states are refreshed both here and again below.
            SetEnabledPropertiesForControls(aclsCanvasEvents, acolGISInternals)
        End If
        ' Also runs when the collection is empty, so the buttons still follow the canvas-event
        ' state.
        SetEnabledPropertiesForControls(aclsCanvasEvents, acolGISInternals)
    End Sub

    ''' <summary>
    ''' Keeps the last 35 characters of a long label and puts "..." in front, giving at most 38
    ''' characters. A label of exactly 35 characters comes back unchanged.
    ''' </summary>
    Public Function LayerLabelCaption(ByRef asLayerLabel As String) As String
        If Len(asLayerLabel) > 35 Then
            LayerLabelCaption = "..." & VB.Right(asLayerLabel, 35)
        Else
            LayerLabelCaption = asLayerLabel
        End If
    End Function
    ''' <summary>
    ''' Makes the layer with the given Index the current selection. An empty collection, or an Index
    ''' with no layer, leaves the selection as it was.
    ''' </summary>
    Public Sub LayerHighLighter(ByRef acolGISInternals As colGISInternals, ByRef alLayerToHighlight As Integer)
        Dim lclsGISInternal As clsGISInternal
        If acolGISInternals.Count > 0 Then
            ' The list handler passes SelectedIndex + 1, so row 0 maps to Index 1. No row selected
            ' gives 0.
            lclsGISInternal = acolGISInternals.DetermineWhichLayerIsAssociatedWithAnIndex(alLayerToHighlight)
            If Not lclsGISInternal Is Nothing Then
                Call acolGISInternals.SetCurrentlySelectedGISLayerBySpecifyingItsIndex(lclsGISInternal.Index)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the currently selected layer and closes the gap in the numbering. Every layer with a
    ''' higher Index moves down by one, a new collection is built from the renumbered layers, its
    ''' first layer is marked Selected, and the caller's variable is pointed at it. For example,
    ''' Indexes 1 to 4 with 2 removed become 1, 2 and 3.
    ''' </summary>
    Public Sub CloseDXF(ByRef acolGISLayers As colGISInternals)
        Dim lclsGISInternal As clsGISInternal
        Dim lcolTempGIS As New colGISInternals
        Dim liCurrentlySelectedIndex As Integer

        If acolGISLayers.Count > 0 Then
            If Not acolGISLayers.CurrentlySelectedGISLayer Is Nothing Then
                ' The Index is saved before Remove, so the renumbering below compares against the
                ' removed layer's position.
                liCurrentlySelectedIndex = acolGISLayers.CurrentlySelectedGISLayer.Index
                ' The layer is removed by its Index, the same way LoadGISFile's error handler
                ' removes a layer.
                Call acolGISLayers.Remove(acolGISLayers.CurrentlySelectedGISLayer.Index)
                ' When the last layer has just been removed, the emptied collection is kept and
                ' not replaced.
                If acolGISLayers.Count > 0 Then
                    ' The code below may look similar to ReorganizeGISLayersIntoANewCollection, but there are subtle differences.
                    ' ReorganizeGISLayersIntoANewCollection is passed an old GIS reference and it creates a renumbered collection with a new reference.
                    ' This sub is a bit more involved when removing an item.  Possibly a new reference need not be created.
                    For Each lclsGISInternal In acolGISLayers
                        ' Only layers above the removed position move down, which leaves the
                        ' Indexes running 1 to Count with no gaps.
                        If lclsGISInternal.Index > liCurrentlySelectedIndex Then
                            lclsGISInternal.Index = lclsGISInternal.Index - 1
                        End If
                    Next
                    ' Layers are added in the order the old collection returns them, each with its
                    ' renumbered Index as the second argument.
                    For Each lclsGISInternal In acolGISLayers
                        Call lcolTempGIS.Add(lclsGISInternal, lclsGISInternal.Index)
                    Next
                    ' Exit For limits this to the first layer the new collection returns.
                    For Each lclsGISInternal In lcolTempGIS
                        lclsGISInternal.Selected = True
                        Exit For
                    Next
                    ' The parameter is ByRef, so this replaces the caller's variable; from
                    ' cmdRemoveGISLayer_Click that is gcolGISInternals.
                    acolGISLayers = lcolTempGIS
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Every request to close this form is cancelled, so the instance and the state of its controls
    ''' survive.
    ''' </summary>
    Private Sub frmStepSetGISLayers_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Recomputes every tool's Enabled state from the canvas-event flags. A tool is usable only
    ''' when no canvas event is in progress and none of the four point modes (two-point,
    ''' three-point, rotate-and-stretch, pin-point) is active. Each mode's own button stays enabled
    ''' while that mode is on, so pressing it again ends the mode. For example, with
    ''' TwoPointGeocoding on and no canvas event in progress, cmdTwoPointGeocoding is enabled while
    ''' cmdThreePointCoding and the shift buttons are disabled.
    ''' </summary>
    Public Sub SetEnabledPropertiesForControls(ByRef aclsCanvasEvents As clsCanvasEvents, ByRef acolGISInternals As colGISInternals)

        Dim lbEnabledWhenNotClickState As Boolean
        With Me
            ' True when no canvas event is in progress. It is combined with each control's mode
            ' test below.
            lbEnabledWhenNotClickState = (Not aclsCanvasEvents.CanvasEventInProgress)

            ' This section checks for the correct control enabled/disabled property
            .cmdExpand.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            .cmdExpandAll.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            .cmdExpandHeight.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            ' This button depends only on canvas events in progress; the four modes do not affect
            ' it.
            .cmdPhotoToolProperties.Enabled = lbEnabledWhenNotClickState
            .cmdPinDown.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            ' The trailing Or keeps this button enabled while pin-point translation is active,
            ' even during a canvas event, so the mode can be turned off.
            .cmdPinPointTranslation.Enabled = (lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation)) Or aclsCanvasEvents.PinPointTranslation
            .cmdProperties.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            .cmdRestorePhoto.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            ' And binds more tightly than Or, so this reads as (free And no other mode) Or
            ' RotateAndStretchViaPointTranslation, the same pattern as the pin-point button.
            .cmdRotateAndStretch.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.PinPointTranslation) Or aclsCanvasEvents.RotateAndStretchViaPointTranslation
            .cmdShiftDown.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            .cmdShiftLayerDown.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            .cmdShiftLayerUp.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            .cmdShiftLeft.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            .cmdShiftRight.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            .cmdShiftUp.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            .cmdShrink.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            .cmdShrinkAll.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            .cmdShrinkHeight.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            .cmdSpinLeft.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)

            .cmdSpinRight.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            ' Left enabled while three-point geocoding is active, so that mode can be ended from
            ' here.
            .cmdThreePointCoding.Enabled = (lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.PinPointTranslation Or aclsCanvasEvents.RotateAndStretchViaPointTranslation)) Or aclsCanvasEvents.ThreePointGeocoding
            ' Left enabled while two-point geocoding is active, so that mode can be ended from
            ' here.
            .cmdTwoPointGeocoding.Enabled = (lbEnabledWhenNotClickState And Not (aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.PinPointTranslation Or aclsCanvasEvents.RotateAndStretchViaPointTranslation)) Or aclsCanvasEvents.TwoPointGeocoding

            .cmdApplyGISLayers.Enabled = lbEnabledWhenNotClickState And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            ' Has the same effect as the common test, written out with CanvasEventInProgress
            ' directly.
            .cmdAddGISLayer.Enabled = (Not aclsCanvasEvents.CanvasEventInProgress) And (Not aclsCanvasEvents.TwoPointGeocoding) And Not (aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            ' Also needs at least one layer, and stays disabled when the selected layer is the
            ' SADA result layer, so that layer cannot be removed with this button.
            .cmdRemoveGISLayer.Enabled = (Not aclsCanvasEvents.CanvasEventInProgress) And (acolGISInternals.Count > 0) And (Not aclsCanvasEvents.TwoPointGeocoding) And Not (aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation) And Not (acolGISInternals.CurrentlySelectedGISLayer.GISLayerType = acolGISInternals.CurrentlySelectedGISLayer.SADAResult)
            .chkHideLayers.Enabled = (Not aclsCanvasEvents.CanvasEventInProgress) And Not (aclsCanvasEvents.TwoPointGeocoding Or aclsCanvasEvents.ThreePointGeocoding Or aclsCanvasEvents.RotateAndStretchViaPointTranslation Or aclsCanvasEvents.PinPointTranslation)
            ' This section sets the visible property of these options in the right windows

            If Not acolGISInternals.CurrentlySelectedGISLayer Is Nothing Then
                ' Photo geocoding tools are enabled only for an OrthoQuad layer.
                .grpPhotoGeocoding.Enabled = (acolGISInternals.CurrentlySelectedGISLayer.GISLayerType = acolGISInternals.CurrentlySelectedGISLayer.OrthoQuad)
            Else
                .grpPhotoGeocoding.Enabled = False
            End If

        End With

    End Sub

    ''' <summary>
    ''' Makes the main layer controls visible in every case, and shows the photo geocoding group
    ''' only when the given layer is an OrthoQuad.
    ''' </summary>
    Public Sub SetVisiblePropertiesForControls(ByRef aclsCurrentlySelectedLayer As clsGISInternal)
        With Me
            .cmdAddGISLayer.Visible = True
            .cmdApplyGISLayers.Visible = True
            .cmdRemoveGISLayer.Visible = True
            .chkHideLayers.Visible = True
            .chkShowSpatialAxesWithGIS.Visible = True
            .cmdSpinRight.Visible = True

            If Not aclsCurrentlySelectedLayer Is Nothing Then
                ' This uses the same OrthoQuad test that SetEnabledPropertiesForControls applies
                ' to the group's Enabled state.
                .grpPhotoGeocoding.Visible = (aclsCurrentlySelectedLayer.GISLayerType = aclsCurrentlySelectedLayer.OrthoQuad)
            Else
                .grpPhotoGeocoding.Visible = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Adds the tool's RotationValue to the selected layer's Rotation and redraws. For example,
    ''' Rotation 10 with a step of 5 becomes 15. The redraw happens even when no layer is selected.
    ''' </summary>
    Private Sub cmdSpinRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSpinRight.Click
        Dim lclsGISInternal As clsGISInternal
        Dim lbOK As Boolean

        ' If lbOK comes back False, the handler ends before any layer data changes. This check
        ' opens most of the photo-tool handlers below.
        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        lclsGISInternal = gcolGISInternals.CurrentlySelectedGISLayer
        If Not lclsGISInternal Is Nothing Then
            With lclsGISInternal
                .OrthoQuadData.Rotation = .OrthoQuadData.Rotation + gclsPhotoToolProperties.RotationValue
            End With
        End If
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub

    ''' <summary>
    ''' Mirror of cmdSpinRight_Click: Rotation 10 with a step of 5 becomes 5.
    ''' </summary>
    Private Sub cmdSpinLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSpinLeft.Click
        Dim lclsGISInternal As clsGISInternal
        Dim lbOK As Boolean

        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        lclsGISInternal = gcolGISInternals.CurrentlySelectedGISLayer
        If Not lclsGISInternal Is Nothing Then
            With lclsGISInternal
                .OrthoQuadData.Rotation = .OrthoQuadData.Rotation - gclsPhotoToolProperties.RotationValue
            End With
        End If
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub

    ''' <summary>
    ''' Widens the selected layer by ExpansionValue and leaves its height as it is. ShrinkOrExpand
    ''' keeps the pin fixed on the map.
    ''' </summary>
    Private Sub cmdExpand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExpand.Click
        Dim lbOK As Boolean

        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        Call ShrinkOrExpand(gcolGISInternals.CurrentlySelectedGISLayer, gclsPhotoToolProperties.ExpansionValue, 0)
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub

    ''' <summary>
    ''' Narrows the selected layer by ExpansionValue and leaves its height as it is.
    ''' </summary>
    Private Sub cmdShrink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShrink.Click
        Dim lbOK As Boolean

        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        Call ShrinkOrExpand(gcolGISInternals.CurrentlySelectedGISLayer, -gclsPhotoToolProperties.ExpansionValue, 0)
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub
    ''' <summary>
    ''' Resizes a photo layer around its pin, so the pin keeps both its place on the map and its
    ''' relative place on the picture. XCo and YCo give the pin's distance from the upper-left
    ''' corner as a fraction of width and height. The corner moves out by that fraction of the size
    ''' change. Example: upper-left X 100, pin X 130, width 60 gives XCo 0.5; a change of 10 moves X
    ''' to 95 and width to 70, and (130-95)/70 is still 0.5. A Nothing layer is ignored.
    ''' </summary>
    Public Sub ShrinkOrExpand(ByRef aclsGISInternal As clsGISInternal, ByRef adXSizeChange As Double, ByRef adYSizeChange As Double)
        Dim XCo As Double
        Dim YCo As Double

        If Not aclsGISInternal Is Nothing Then
            With aclsGISInternal
                ' Abs makes this a distance, so the pin is taken to lie right of the corner. A
                ' zero width gives a non-finite Double here, not an exception.
                XCo = Math.Abs(.OrthoQuadData.CoordinateOfPictureUpperLeft.X - .OrthoQuadData.PinDownLocation.X) / .OrthoQuadData.Dimension.X
                ' Y grows upward, so the pin lies below the corner. Example: corner Y 500, pin Y
                ' 480, height 40 gives YCo 0.5.
                YCo = Math.Abs(.OrthoQuadData.CoordinateOfPictureUpperLeft.Y - .OrthoQuadData.PinDownLocation.Y) / .OrthoQuadData.Dimension.Y
                ' The corner moves left as the picture widens, by the share of the growth that
                ' lies left of the pin.
                .OrthoQuadData.CoordinateOfPictureUpperLeft.X = .OrthoQuadData.CoordinateOfPictureUpperLeft.X - XCo * adXSizeChange
                ' The corner moves up as the picture gets taller. Continuing the example, a change
                ' of -4 gives Y 498 and height 36, and (498-480)/36 is still 0.5.
                .OrthoQuadData.CoordinateOfPictureUpperLeft.Y = .OrthoQuadData.CoordinateOfPictureUpperLeft.Y + YCo * adYSizeChange
                ' The size changes only after both fractions and the corner have been computed
                ' from the old size.
                .OrthoQuadData.Dimension.X = .OrthoQuadData.Dimension.X + adXSizeChange
                .OrthoQuadData.Dimension.Y = .OrthoQuadData.Dimension.Y + adYSizeChange
            End With
        End If
    End Sub

    ''' <summary>
    ''' Moves both the picture corner and the pin left by ShiftValue, so the pin stays on the same
    ''' spot in the photo.
    ''' </summary>
    Private Sub cmdShiftLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShiftLeft.Click
        Dim lclsGISInternal As clsGISInternal
        Dim lbOK As Boolean

        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        lclsGISInternal = gcolGISInternals.CurrentlySelectedGISLayer
        If Not lclsGISInternal Is Nothing Then
            With lclsGISInternal
                .OrthoQuadData.CoordinateOfPictureUpperLeft.X = .OrthoQuadData.CoordinateOfPictureUpperLeft.X - gclsPhotoToolProperties.ShiftValue
                .OrthoQuadData.PinDownLocation.X = .OrthoQuadData.PinDownLocation.X - gclsPhotoToolProperties.ShiftValue
            End With
        End If
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub

    ''' <summary>
    ''' Moves the corner and the pin right by ShiftValue.
    ''' </summary>
    Private Sub cmdShiftRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShiftRight.Click
        Dim lclsGISInternal As clsGISInternal
        Dim lbOK As Boolean

        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        lclsGISInternal = gcolGISInternals.CurrentlySelectedGISLayer
        If Not lclsGISInternal Is Nothing Then
            With lclsGISInternal
                .OrthoQuadData.CoordinateOfPictureUpperLeft.X = .OrthoQuadData.CoordinateOfPictureUpperLeft.X + gclsPhotoToolProperties.ShiftValue
                .OrthoQuadData.PinDownLocation.X = .OrthoQuadData.PinDownLocation.X + gclsPhotoToolProperties.ShiftValue
            End With
        End If
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub

    ''' <summary>
    ''' Y grows upward, so adding ShiftValue moves the photo and its pin up.
    ''' </summary>
    Private Sub cmdShiftUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShiftUp.Click

        Dim lclsGISInternal As clsGISInternal
        Dim lbOK As Boolean

        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        lclsGISInternal = gcolGISInternals.CurrentlySelectedGISLayer
        If Not lclsGISInternal Is Nothing Then
            With lclsGISInternal
                .OrthoQuadData.CoordinateOfPictureUpperLeft.Y = .OrthoQuadData.CoordinateOfPictureUpperLeft.Y + gclsPhotoToolProperties.ShiftValue
                .OrthoQuadData.PinDownLocation.Y = .OrthoQuadData.PinDownLocation.Y + gclsPhotoToolProperties.ShiftValue
            End With
        End If
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub

    ''' <summary>
    ''' Subtracting ShiftValue moves the photo and its pin down.
    ''' </summary>
    Private Sub cmdShiftDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShiftDown.Click
        Dim lclsGISInternal As clsGISInternal
        Dim lbOK As Boolean

        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        lclsGISInternal = gcolGISInternals.CurrentlySelectedGISLayer
        If Not lclsGISInternal Is Nothing Then
            With lclsGISInternal
                .OrthoQuadData.CoordinateOfPictureUpperLeft.Y = .OrthoQuadData.CoordinateOfPictureUpperLeft.Y - gclsPhotoToolProperties.ShiftValue
                .OrthoQuadData.PinDownLocation.Y = .OrthoQuadData.PinDownLocation.Y - gclsPhotoToolProperties.ShiftValue
            End With
        End If
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub

    ''' <summary>
    ''' Reduces only the height, keeping the pin fixed.
    ''' </summary>
    Private Sub cmdShrinkHeight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShrinkHeight.Click
        Dim lbOK As Boolean

        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        Call ShrinkOrExpand(gcolGISInternals.CurrentlySelectedGISLayer, 0, -gclsPhotoToolProperties.ExpansionValue)
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)


    End Sub

    ''' <summary>
    ''' Increases only the height, keeping the pin fixed.
    ''' </summary>
    Private Sub cmdExpandHeight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExpandHeight.Click
        Dim lbOK As Boolean

        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        Call ShrinkOrExpand(gcolGISInternals.CurrentlySelectedGISLayer, 0, gclsPhotoToolProperties.ExpansionValue)
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub

    ''' <summary>
    ''' Grows width and height by the same ExpansionValue around the pin.
    ''' </summary>
    Private Sub cmdExpandAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExpandAll.Click
        Dim lbOK As Boolean

        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        Call ShrinkOrExpand(gcolGISInternals.CurrentlySelectedGISLayer, gclsPhotoToolProperties.ExpansionValue, gclsPhotoToolProperties.ExpansionValue)
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub

    ''' <summary>
    ''' Shrinks width and height by the same ExpansionValue around the pin.
    ''' </summary>
    Private Sub cmdShrinkAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShrinkAll.Click
        Dim lbOK As Boolean

        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        Call ShrinkOrExpand(gcolGISInternals.CurrentlySelectedGISLayer, -gclsPhotoToolProperties.ExpansionValue, -gclsPhotoToolProperties.ExpansionValue)
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub

    ''' <summary>
    ''' Toggles PinningGISOrthoQuadDown only when a layer is selected, and does not redraw. Pressing
    ''' the button again switches the flag back.
    ''' </summary>
    Private Sub cmdPinDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPinDown.Click
        Dim lbOK As Boolean

        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        If gcolGISInternals.Count > 0 Then
            If Not gcolGISInternals.CurrentlySelectedGISLayer Is Nothing Then
                ' A toggle, so two presses return it to its earlier value.
                gclsCanvasEvents.PinningGISOrthoQuadDown = Not gclsCanvasEvents.PinningGISOrthoQuadDown
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches two-point geocoding on or off, clears its progress flags, tells the user which
    ''' state is now active and refreshes the main toolbar.
    ''' </summary>
    Private Sub cmdTwoPointGeocoding_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTwoPointGeocoding.Click
        Dim lbOK As Boolean

        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        lbOK = False
        gclsCanvasEvents.TwoPointGeocoding = Not gclsCanvasEvents.TwoPointGeocoding
        ' Both progress flags are cleared on every toggle, so each session starts from its first
        ' point.
        gclsCanvasEvents.PointTranslationInProcess = False
        gclsCanvasEvents.TwoPointGeocodeFirstPartFinished = False
        If gclsCanvasEvents.TwoPointGeocoding Then
            Call MsgBox("To start the rubbersheeting, please click on a point in your photo " & "and draw a line to where this point should be. " & "To discontinue this process just press the rubbersheet button again.")
        Else
            Call MsgBox("Rubbersheeting has been terminated.")
        End If
        ' Lets the main menu and toolbar reflect the new mode.
        gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

    End Sub

    ''' <summary>
    ''' Regenerates the selected photo layer from its temporary file using its current extents and
    ''' OrthoQuad data, then redraws. The redraw happens whatever lbOK the geocode call returns.
    ''' </summary>
    Private Sub cmdRestorePhoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRestorePhoto.Click
        Dim lbOK As Boolean

        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        lbOK = False
        Call gcolGISInternals.GeocodeOrthoQuad(gclsSiteBoundaries, gcolGISInternals.CurrentlySelectedGISLayer.MinimumExtent, gcolGISInternals.CurrentlySelectedGISLayer.MaximumExtent, gcolGISInternals.CurrentlySelectedGISLayer.MyTemporaryFileName, _
         gcolGISInternals.CurrentlySelectedGISLayer.OrthoQuadData, lbOK) 'create new pic in file
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub

    ''' <summary>
    ''' Not gated by mbThisFormIsPermittedToRespondToEvents, so selection made from code in
    ''' SetupGISLayerFrame also updates the collection. It maps the row to an Index, refreshes the
    ''' controls, loads the transparency slider for photo layers and, unless the user has edited
    ''' them, resets the tool steps to 2% of the site's larger range.
    ''' </summary>
    Private Sub lstGISLayers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGISLayers.SelectedIndexChanged
        ' Row r selects Index r + 1. No row gives 0, and LayerHighLighter then keeps the current
        ' selection.
        Call LayerHighLighter(gcolGISInternals, lstGISLayers.SelectedIndex + 1)
        If Not gcolGISInternals.CurrentlySelectedGISLayer Is Nothing Then
            SetVisiblePropertiesForControls(gcolGISInternals.CurrentlySelectedGISLayer)
            SetEnabledPropertiesForControls(gclsCanvasEvents, gcolGISInternals)
            If gcolGISInternals.CurrentlySelectedGISLayer.GISLayerType = gcolGISInternals.CurrentlySelectedGISLayer.OrthoQuad Then
                ' Maximum is set before Value because a trackbar raises an error for a Value above
                ' Maximum. Setting Value can raise trkPhotoTransparency_ValueChanged.
                trkPhotoTransparency.Maximum = 10
                trkPhotoTransparency.Value = gcolGISInternals.CurrentlySelectedGISLayer.OrthoQuadData.RawTransparency
            End If
        End If
        If (Not gclsPhotoToolProperties.UserHasEdited) Then
            ' We only reset the values if the user HASN'T touched these variables
            gclsPhotoToolProperties.ExpansionValue = 0.02 * Math.Max(gclsUserDefinedSiteBoundaries.EastingRange, gclsUserDefinedSiteBoundaries.NorthingRange)
            gclsPhotoToolProperties.ShiftValue = 0.02 * Math.Max(gclsUserDefinedSiteBoundaries.EastingRange, gclsUserDefinedSiteBoundaries.NorthingRange)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every layer's ShowLayer from the list's checked rows, keeps the SADA result layer
    ''' shown, then redraws.
    ''' </summary>
    Private Sub lstGISLayers_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGISLayers.SelectedValueChanged
        Dim lclsGISInternal As clsGISInternal
        Dim liLayerIterationSubScript As Integer

        If mbThisFormIsPermittedToRespondToEvents Then

            ' Everything is cleared first, so any layer whose row is unchecked ends up hidden.
            For Each lclsGISInternal In gcolGISInternals
                lclsGISInternal.ShowLayer = False
            Next

            ' Row r is the layer with Index r + 1, the rule SetupGISLayerFrame keeps.
            For Each liLayerIterationSubScript In lstGISLayers.CheckedIndices
                For Each lclsGISInternal In gcolGISInternals
                    If lclsGISInternal.Index = liLayerIterationSubScript + 1 Then
                        lclsGISInternal.ShowLayer = True
                    End If
                Next
            Next
            ' If the SADA result layer was unchecked, the user is told, the layer is turned back
            ' on and its row is checked again at Index - 1.
            If gcolGISInternals.SADAResultLayer.ShowLayer = False Then
                MsgBox("You can't turn off the SADA Result layer.")
                gcolGISInternals.SADAResultLayer.ShowLayer = True
                lstGISLayers.SetItemCheckState(gcolGISInternals.SADAResultLayer.Index - 1, CheckState.Checked)
            End If
            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        End If
    End Sub

    ''' <summary>
    ''' Turns GIS display on or off from the hide box, resyncs each layer's ShowLayer with the
    ''' checked rows and redraws.
    ''' </summary>
    Private Sub chkHideLayers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHideLayers.CheckedChanged
        Dim lclsGISInternal As clsGISInternal
        Dim liLayerIterationSubScript As Integer
        Dim lclsConstants As clsSADAConstants

        If mbThisFormIsPermittedToRespondToEvents = True Then
            lclsConstants = New clsSADAConstants
            ' Unchecked means show, so ShowingGIS is the opposite of the box.
            gclsPictureProperties.ShowingGIS = (chkHideLayers.CheckState = System.Windows.Forms.CheckState.Unchecked)
            gbReDrawTrueThreeD = True
            ' Same clear-then-set pass as lstGISLayers_SelectedValueChanged, so the visibility
            ' also follows the list after hiding or unhiding.
            For Each lclsGISInternal In gcolGISInternals
                lclsGISInternal.ShowLayer = False
            Next
            For Each liLayerIterationSubScript In lstGISLayers.CheckedIndices
                For Each lclsGISInternal In gcolGISInternals
                    If lclsGISInternal.Index = liLayerIterationSubScript + 1 Then
                        lclsGISInternal.ShowLayer = True
                    End If
                Next
            Next
            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
            lclsConstants = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Swaps the selected layer with the one above it: its Index goes down by one and the
    ''' neighbour's goes up. The collection is then rebuilt in the new order and the list refilled.
    ''' For example, selected Index 3 and neighbour 2 become 2 and 3. The top layer, Index 1, is
    ''' left alone.
    ''' </summary>
    Private Sub cmdShiftLayerUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShiftLayerUp.Click

        Dim lclsGISInternal1 As clsGISInternal
        Dim lclsGISInternal2 As clsGISInternal
        Dim lcolNewOrderGIS As colGISInternals

        If mbThisFormIsPermittedToRespondToEvents Then
            If gcolGISInternals.Count > 0 Then
                If Not gcolGISInternals.CurrentlySelectedGISLayer Is Nothing Then
                    lclsGISInternal1 = gcolGISInternals.CurrentlySelectedGISLayer
                    If lclsGISInternal1.Index > 1 Then
                        lclsGISInternal2 = gcolGISInternals.DetermineWhichLayerIsAssociatedWithAnIndex(lclsGISInternal1.Index - 1)
                        ' The neighbour was found before the selected layer's Index changed;
                        ' afterwards both would share an Index and the lookup could return either.
                        lclsGISInternal2.Index = lclsGISInternal1.Index
                        lclsGISInternal1.Index = lclsGISInternal1.Index - 1
                        ' The new collection is created inside
                        ' ReorganizeGISLayersIntoANewCollection and handed back through the ByRef
                        ' parameter.
                        Call ReorganizeGISLayersIntoANewCollection(gcolGISInternals, lcolNewOrderGIS)
                        gcolGISInternals = lcolNewOrderGIS
                        ' Refilling the list sets its selected row from
                        ' CurrentlySelectedGISLayer.Index.
                        Call SetupGISLayerFrame(gcolGISInternals, gclsCanvasEvents)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a new collection holding the layers of the old one in Index order from 1 to Count. A
    ''' layer whose Index is outside that range is left out, and a repeated Index is added once for
    ''' each layer that has it. The nested loop costs Count squared comparisons.
    ''' </summary>
    Public Sub ReorganizeGISLayersIntoANewCollection(ByRef acolOldGISLayerCollection As colGISInternals, ByRef acolNewGISLayerCollection As colGISInternals)
        Dim liLoopSubScript As Integer
        Dim lclsGISInternal As clsGISInternal
        acolNewGISLayerCollection = New colGISInternals
        ' The old collection's Count fixes which Indexes are searched for.
        For liLoopSubScript = 1 To acolOldGISLayerCollection.Count
            For Each lclsGISInternal In acolOldGISLayerCollection
                If lclsGISInternal.Index = liLoopSubScript Then
                    Call acolNewGISLayerCollection.Add(lclsGISInternal, lclsGISInternal.Index)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Mirror of cmdShiftLayerUp_Click: the selected layer's Index goes up by one and the
    ''' neighbour's down. The bottom layer, Index = Count, is left alone.
    ''' </summary>
    Private Sub cmdShiftLayerDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShiftLayerDown.Click

        Dim lclsGISInternal1 As clsGISInternal
        Dim lclsGISInternal2 As clsGISInternal
        Dim lcolNewOrderGIS As colGISInternals

        If mbThisFormIsPermittedToRespondToEvents Then
            If gcolGISInternals.Count > 0 Then
                If Not gcolGISInternals.CurrentlySelectedGISLayer Is Nothing Then
                    lclsGISInternal1 = gcolGISInternals.CurrentlySelectedGISLayer
                    ' A layer at Index Count has no neighbour below it.
                    If lclsGISInternal1.Index < gcolGISInternals.Count Then
                        lclsGISInternal2 = gcolGISInternals.DetermineWhichLayerIsAssociatedWithAnIndex(lclsGISInternal1.Index + 1)
                        lclsGISInternal2.Index = lclsGISInternal1.Index
                        lclsGISInternal1.Index = lclsGISInternal1.Index + 1
                        Call ReorganizeGISLayersIntoANewCollection(gcolGISInternals, lcolNewOrderGIS)
                        gcolGISInternals = lcolNewOrderGIS
                        Call SetupGISLayerFrame(gcolGISInternals, gclsCanvasEvents)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the GIS properties dialog for the whole collection, then reselects the layer position
    ''' that was selected before.
    ''' </summary>
    Private Sub cmdProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProperties.Click
        Dim gfrmProperties As New frmGISProperties
        Dim liIndex As Integer
        ' Saved before the dialog, so the same Index is selected again afterwards.
        liIndex = gcolGISInternals.CurrentlySelectedGISLayer.Index
        gfrmProperties.ShowTheForm(gcolGISInternals)
        gfrmProperties = Nothing
        gcolGISInternals.SetCurrentlySelectedGISLayerBySpecifyingItsIndex(liIndex)
    End Sub

    ''' <summary>
    ''' Shows the photo tool properties dialog, copies its pin colour to every layer, and redraws
    ''' only when that colour has changed.
    ''' </summary>
    Private Sub cmdPhotoToolProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPhotoToolProperties.Click
        Dim lclsGISInternal As clsGISInternal
        Dim gfrmPhotoToolProperties As New frmPhotoToolProperties
        Dim lcolGISPinColor As Color

        ' The old colour is kept so it can be compared once the dialog returns.
        lcolGISPinColor = gclsPhotoToolProperties.PinColor
        gfrmPhotoToolProperties.ShowTheForm(gclsPhotoToolProperties)
        ' The copy runs even when the colour is unchanged.
        For Each lclsGISInternal In gcolGISInternals
            lclsGISInternal.OrthoQuadData.PinColor = gclsPhotoToolProperties.PinColor
        Next

        With gclsPhotoToolProperties
            ' ToArgb compares numeric colour values only. Color equality also compares how the
            ' colour was named, so a named colour and the same ARGB value would count as
            ' different.
            If .PinColor.ToArgb <> lcolGISPinColor.ToArgb Then
                MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
            End If
        End With

        gfrmPhotoToolProperties = Nothing
    End Sub

    ''' <summary>
    ''' Switches three-point geocoding on or off. Switching it on marks the process as running,
    ''' regenerates the selected photo from its temporary file, redraws and explains the steps.
    ''' Switching it off clears the running flag. Unlike the other mode buttons, it does not call
    ''' Check2dCompatibilityWithCurrentViewer.
    ''' </summary>
    Private Sub cmdThreePointCoding_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdThreePointCoding.Click

        gclsCanvasEvents.ThreePointGeocoding = Not gclsCanvasEvents.ThreePointGeocoding
        ' Both part flags are cleared on every toggle, so a session always starts at its first
        ' point.
        gclsCanvasEvents.ThreePointGeocodeFirstPartFinished = False
        gclsCanvasEvents.ThreePointGeocodeSecondPartFinished = False

        If gclsCanvasEvents.ThreePointGeocoding Then
            ' Turning the mode on needs a selected layer, because the next call reads its extents
            ' and OrthoQuad data.
            gclsCanvasEvents.ThreePointGeocodingInProcess = True
            Dim lbOk As Boolean

            Call gcolGISInternals.GeocodeOrthoQuad(gclsSiteBoundaries, gcolGISInternals.CurrentlySelectedGISLayer.MinimumExtent, gcolGISInternals.CurrentlySelectedGISLayer.MaximumExtent, gcolGISInternals.CurrentlySelectedGISLayer.MyTemporaryFileName, _
            gcolGISInternals.CurrentlySelectedGISLayer.OrthoQuadData, lbOk) 'create new pic in file
            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, _
             gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

            Call MsgBox("To start the three point geocoding process, please click on a point in your photo " _
             & "and enter the coordinates where this point on the photo should be located on the map. " _
             & "To discontinue this process just press the three point geocode button again.")
        Else
            gclsCanvasEvents.ThreePointGeocodingInProcess = False
            Call MsgBox("Three point geocoding has been terminated.")
        End If
    End Sub

    ''' <summary>
    ''' Switches pin-point translation on or off, clears PointTranslationInProcess, tells the user
    ''' the new state and refreshes the main toolbar.
    ''' </summary>
    Private Sub cmdPinPointTranslation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPinPointTranslation.Click

        Dim lbOK As Boolean

        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        lbOK = False
        gclsCanvasEvents.PinPointTranslation = Not gclsCanvasEvents.PinPointTranslation
        gclsCanvasEvents.PointTranslationInProcess = False
        If gclsCanvasEvents.PinPointTranslation Then
            Call MsgBox("Select a point on the picture and draw a line to where it should be. SADA will shift the image so that this point " _
             & "is moved to the correct location and will make this new location the pinpoint.")
        Else
            Call MsgBox("Pin point translation has been terminated.")
        End If
        gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

    End Sub

    ''' <summary>
    ''' Switches rotate-and-stretch on or off, with the same flag reset, message and toolbar refresh
    ''' as pin-point translation.
    ''' </summary>
    Private Sub cmdRotateAndStretch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRotateAndStretch.Click

        Dim lbOK As Boolean

        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        lbOK = False
        gclsCanvasEvents.RotateAndStretchViaPointTranslation = Not gclsCanvasEvents.RotateAndStretchViaPointTranslation
        gclsCanvasEvents.PointTranslationInProcess = False
        If gclsCanvasEvents.RotateAndStretchViaPointTranslation Then
            Call MsgBox("Click on a point on the picture and draw a line to where it should be. SADA will then " _
             & "rotate the image about the pinpoint and stretch or shrink the image to move the point to is correct location.")
        Else
            Call MsgBox("Pin point translation has been terminated.")
        End If
        gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

    End Sub


    ''' <summary>
    ''' Copies the pin check box to the selected layer's ShowPin and redraws, but only while event
    ''' handling is on.
    ''' </summary>
    Private Sub chkShowPin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowPin.CheckedChanged
        If mbThisFormIsPermittedToRespondToEvents Then
            gcolGISInternals.CurrentlySelectedGISLayer.OrthoQuadData.ShowPin = chkShowPin.Checked
            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        End If
    End Sub

    ''' <summary>
    ''' Opens the manual orientation dialog for the selected layer, and redraws only when the dialog
    ''' leaves lbCancelFlag True. This method has no Handles clause.
    ''' </summary>
    Private Sub cmdWorldFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmPhotoManualOrientation1 As frmPhotoManualOrientation = New frmPhotoManualOrientation
        Dim lbCancelFlag As Boolean

        frmPhotoManualOrientation1.ShowTheForm(gcolGISInternals.CurrentlySelectedGISLayer, lbCancelFlag)

        If lbCancelFlag Then
            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        End If
    End Sub

    Private Sub cmdRemoveGISLayer_ContextMenuChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveGISLayer.ContextMenuChanged

    End Sub

    ''' <summary>
    ''' Zooms the viewer to the extents of the selected row's layer. The SADA result layer uses the
    ''' site boundaries; other layers use their own minimum and maximum extents. The extents are
    ''' turned into picture scaling values, saved as the zoom scale, and the graph is redrawn.
    ''' </summary>
    Private Sub cmdZoomToLayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZoomToLayer.Click
        ' PROGRAMMER NOTE:  This routine assumes that the list box "lstGISLayers" is sorted in order of index.  If this condition
        '  is ever changed, this routine will have to be changed.  However, to date, that list box has always been sorted in 
        '  appropriate order.
        Dim lclsGISInternal As clsGISInternal
        Dim ldEastingMax As Double, ldEastingMin As Double, ldNorthingMax As Double, ldNorthingMin As Double
        Dim lbOK As Boolean
        Dim ldTopOfPicture As Double
        Dim ldYExtentOfPicture As Double
        Dim ldLeftOfPicture As Double
        Dim ldXExtentOfPicture As Double

        lclsGISInternal = New clsGISInternal
        Call Check2dCompatibilityWithCurrentViewer(lbOK, gbViewThreeDimensional)
        If Not lbOK Then
            Exit Sub
        End If
        lbOK = False
        ' With no row selected, nothing changes.
        If lstGISLayers.SelectedIndex <> -1 Then
            ' The layer is fetched by collection position row + 1, not by its Index.
            lclsGISInternal = gcolGISInternals.Item(CInt(lstGISLayers.SelectedIndex + 1))
            ' The zoomed flag is set before the new scale is stored and drawn.
            gclsPictureProperties.ThePictureIsZoomed = True
            If lclsGISInternal.GISLayerType = lclsGISInternal.SADAResult Then
                ldNorthingMin = gclsSiteBoundaries.NorthingMinimum
                ldEastingMin = gclsSiteBoundaries.EastingMinimum
                ldEastingMax = gclsSiteBoundaries.EastingMaximum
                ldNorthingMax = gclsSiteBoundaries.NorthingMaximum
            Else
                ldNorthingMin = lclsGISInternal.MinimumExtent.Y
                ldEastingMin = lclsGISInternal.MinimumExtent.X
                ldEastingMax = lclsGISInternal.MaximumExtent.X
                ldNorthingMax = lclsGISInternal.MaximumExtent.Y
            End If

            ' The outputs come in the order top, Y extent, X extent, left, and the four
            ' assignments below follow that order.
            Call DetermineGISPictureScaling(gfrmGraphicsViewer.GraphicsPicturebox, ldEastingMin, ldEastingMax, ldNorthingMin, _
             ldNorthingMax, ldTopOfPicture, ldYExtentOfPicture, ldXExtentOfPicture, ldLeftOfPicture)
            gclsPictureProperties.ZoomScaleTop = ldTopOfPicture
            gclsPictureProperties.ZoomScaleHeight = ldYExtentOfPicture
            gclsPictureProperties.ZoomScaleWidth = ldXExtentOfPicture
            gclsPictureProperties.ZoomScaleLeft = ldLeftOfPicture

            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)


        End If
    End Sub

    ''' <summary>
    ''' Writes the slider value into the selected layer's RawTransparency, but only while event
    ''' handling is on and only when it differs. The comparison reads Transparency() while the write
    ''' goes to RawTransparency.
    ''' </summary>
    Private Sub trkPhotoTransparency_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trkPhotoTransparency.ValueChanged
        Dim lclsGISInternal As New clsGISInternal

        If mbThisFormIsPermittedToRespondToEvents Then
            If Not gcolGISInternals.CurrentlySelectedGISLayer Is Nothing Then
                lclsGISInternal = gcolGISInternals.CurrentlySelectedGISLayer
                ' Skipping the write when the values already match means that loading the slider
                ' from the layer does not write the same value back.
                If lclsGISInternal.OrthoQuadData.Transparency() <> trkPhotoTransparency.Value Then
                    lclsGISInternal.OrthoQuadData.RawTransparency = trkPhotoTransparency.Value
                End If
            End If
        End If
    End Sub
End Class
