' Handles events on the map form: it sends legend clicks to main-form menu handlers, answers the
' 3D control's requests for value and include arrays, and copies cached map or graph bitmaps onto
' the picture box. It also shifts polygon structures by a drag offset and steps the current
' simulation number. The handlers share global state: glPictureContent picks the result document,
' gclsCanvasEvents holds the drawing and drag flags, and gclsStoredModelResults holds the
' simulation counts. Every simulation change runs in the same order: validate the text box, update
' the advance buttons, set gbReDrawTrueThreeD, store the number, then redraw through
' MasterGraphControl.
Option Strict Off
Option Explicit On

Imports AxThreeD
Imports ThreeD
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmMap
    Inherits System.Windows.Forms.Form
    Implements IHasDBForSavingViews


    Private Sub lblErrorScreenHyperlink_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Clicking the error-screen hyperlink sends the steps window back to its base picture.
        gfrmStepsWindow.ReturnToBasePicture()
    End Sub


    Private Sub pbxEngineeringHorizontalLegend_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Double-clicking either engineering legend does the same as choosing the engineering
        ' annotations menu item. The main form's handler is called directly with that menu item as
        ' the sender.
        gfrmTheMainForm.mnuEngineeringAnnotations_Click(gfrmTheMainForm.mnuEngineeringAnnotations, New System.EventArgs())
    End Sub

    Private Sub pbxEngineeringVerticalLegend_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        gfrmTheMainForm.mnuEngineeringAnnotations_Click(gfrmTheMainForm.mnuEngineeringAnnotations, New System.EventArgs())
    End Sub

    Private Sub pbxFixedColorLegend_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Double-clicking the fixed color legend opens the legend manager through the main form's
        ' menu handler.
        gfrmTheMainForm.mnuLegendManager_Click(gfrmTheMainForm.mnuLegendManager, New System.EventArgs())
    End Sub


    Private Sub pbxFixedColorLegend_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        ' Integer division turns the .NET MouseButtons flag into the VB6 button code: Right is
        ' &H200000, which gives 2 (RightButton), and Left is &H100000, which gives 1. Shift works
        ' the same way, so Shift, Control and Alt map to 1, 2 and 4.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        ' Only a right-button press opens the legend manager. Other buttons do nothing here.
        If Button = VB6.MouseButtonConstants.RightButton Then
            gfrmTheMainForm.mnuLegendManager_Click(gfrmTheMainForm.mnuLegendManager, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Raised by See3D1 when it needs its arrays. The result document is looked up with
    ''' glPictureContent as a string key, so 7 becomes "7". The value array is passed as both the
    ''' first and the third argument, with IncludeBlock in between.
    ''' </summary>
    Private Sub See3D1_NeedArrays(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles See3D1.NeedArrays
        Dim mclsSADAConstants As New clsSADAConstants

        ' If the key is missing or the lookup fails, the error is swallowed and nothing is passed
        ' to See3D1.
        On Error Resume Next

        ' Picture contents 10 and 39 supply AlternateFinalMapValues; every other content supplies
        ' FinalMapValues.
        If glPictureContent = 10 Or glPictureContent = 39 Then
            Call See3D1.PassArrays(gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.AlternateFinalMapValues, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludeBlock, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.AlternateFinalMapValues)
        Else
            Call See3D1.PassArrays(gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludeBlock, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues)
        End If
        mclsSADAConstants = Nothing
    End Sub

    ''' <summary>
    ''' Same lookup and 10/39 choice as NeedArrays, but only the value array and IncludeBlock are
    ''' passed.
    ''' </summary>
    Private Sub See3D1_NeedValueAndIncludeArrays(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles See3D1.NeedValueAndIncludeArrays
        Dim mclsSADAConstants As New clsSADAConstants

        On Error Resume Next

        If glPictureContent = 10 Or glPictureContent = 39 Then
            Call See3D1.PassValueAndIncludeArrays(gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.AlternateFinalMapValues, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludeBlock)
        Else
            Call See3D1.PassValueAndIncludeArrays(gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludeBlock)
        End If

    End Sub

    ''' <summary>
    ''' Same lookup and 10/39 choice again, passing only the value array.
    ''' </summary>
    Private Sub See3D1_NeedValueArray(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles See3D1.NeedValueArray
        Dim mclsSADAConstants As New clsSADAConstants

        On Error Resume Next

        If glPictureContent = 10 Or glPictureContent = 39 Then
            Call See3D1.PassValueArray(gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.AlternateFinalMapValues)
        Else
            Call See3D1.PassValueArray(gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues)
        End If

    End Sub

    Public Function AddGISLayer(ByRef clsGIS As clsGISStructurePrint, ByRef Key As String, Optional ByRef bReDrawImmediatelY As Boolean = False)
        ' Thin wrapper: the layer is added by See3D1. Its result is returned untyped, which Option
        ' Strict Off allows.
        Return See3D1.AddGISLayer(clsGIS, Key, bReDrawImmediatelY)
    End Function


    Private Function ClsHasNeededArrays_getPrinter() As Object
    End Function

    Public Function pbxToDrawOn() As System.Windows.Forms.PictureBox
        ' Exposes the picture box that See3D1 draws on, so callers outside the form can reach it.
        Return See3D1.pbxToDrawOn
    End Function

    Public Sub RemoveGISLayerIfThere(ByRef clsGIS As clsGISStructurePrint)
        ' Removal is delegated to See3D1's GIS layer collection.
        Call See3D1.getClsGISLayers.RemoveGISLayerIfThere(clsGIS)
    End Sub

    Private Sub GraphicsPicturebox_Resize(ByVal sender As System.Object, ByVal e As EventArgs) Handles GraphicsPicturebox.Resize
        ' The viewer's bitmap is reallocated whenever either picture box is resized. The Nothing
        ' check skips this before gfrmGraphicsViewer is assigned.
        If Not gfrmGraphicsViewer Is Nothing Then
            Call gfrmGraphicsViewer.AllocateBitmap()
        End If
    End Sub

    Private Sub pbxDefaultViewLegendBox_Resize(ByVal sender As System.Object, ByVal e As EventArgs) Handles pbxDefaultViewLegendBox.Resize
        If Not gfrmGraphicsViewer Is Nothing Then
            Call gfrmGraphicsViewer.AllocateBitmap()
        End If
    End Sub

    Private Sub frmMap_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The active polygon is drawn only when a SADA file is open and a polygon structure
        ' exists. Drawing mode passes False and editing mode passes True as the third argument. If
        ' both flags are set, the polygon is drawn twice. The last string names the caller.
        If Not TheSADAFileName = vbNullString Then
            If Not gclsActivePolygonStructure Is Nothing Then
                If gclsCanvasEvents.IAmDrawingAPolygon Then
                    Call TheMap.DrawAPolygonStructureOverTheMap(gclsActivePolygonStructure, System.Drawing.Color.Blue, False, VertexId, "frmMap_Paint1")
                End If
                If gclsCanvasEvents.IAmEditingAPolygon Then
                    Call TheMap.DrawAPolygonStructureOverTheMap(gclsActivePolygonStructure, System.Drawing.Color.Blue, True, VertexId, "frmMap_Paint2")
                End If
            End If
        End If
    End Sub


    Public Sub RedrawTwoDPictureBox()
        Dim mGraphics As System.Drawing.Graphics
        ' Redraws the bitmap over the picture box.
        If Not TheMap Is Nothing Then
            If Not TheMap.PictureBoxBitmap Is Nothing Then
                mGraphics = GraphicsPicturebox.CreateGraphics()
                mGraphics.DrawImage(TheMap.PictureBoxBitmap, 0, 0)
                mGraphics.Dispose()
            End If
        End If
    End Sub

    Public Sub RedrawTwoDPictureBoxForGraphs()
        Dim mGraphics As System.Drawing.Graphics
        ' Redraws the bitmap over the picture box.
        If Not TheGraph Is Nothing Then
            If Not TheGraph.PictureBoxBitmap Is Nothing Then
                mGraphics = GraphicsPicturebox.CreateGraphics()
                mGraphics.DrawImage(TheGraph.PictureBoxBitmap, 0, 0)
                mGraphics.Dispose()
            End If
        End If
    End Sub

    Private Sub frmMap_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

    End Sub

    Public Sub MoveEntirePolygonStructureOverAMapAsAGhost(ByRef aclsCanvasEvents As clsCanvasEvents, ByVal aclsOriginalPolygonStructure As clsPolygonStructure, ByRef aclsMovingGhostPolygonStructure As clsPolygonStructure)
        Dim Index As Integer
        Dim mEastingTranslation As Double
        Dim mNorthingTranslation As Double

        ' The original is cloned into the ghost first, so only the ghost moves and the original
        ' stays where it was.
        Call aclsOriginalPolygonStructure.Clone(aclsMovingGhostPolygonStructure)

        ' The offset is the drag vector in map coordinates. A drag from (100, 200) to (130, 190)
        ' gives +30 easting and -10 northing.
        mEastingTranslation = aclsCanvasEvents.SecondPointInMapCoordinates.X - aclsCanvasEvents.FirstPointInMapCoordinates.X
        mNorthingTranslation = aclsCanvasEvents.SecondPointInMapCoordinates.Y - aclsCanvasEvents.FirstPointInMapCoordinates.Y

        With aclsMovingGhostPolygonStructure
            ' Lines are indexed from 1 to NumberOfLines, and both endpoints of each line get the
            ' same offset. A structure with zero lines is left unchanged.
            For Index = 1 To .NumberOfLines
                .FirstX(Index) = .FirstX(Index) + mEastingTranslation
                .SecondX(Index) = .SecondX(Index) + mEastingTranslation
                .FirstY(Index) = .FirstY(Index) + mNorthingTranslation
                .SecondY(Index) = .SecondY(Index) + mNorthingTranslation
            Next
        End With

    End Sub

    ''' <summary>
    ''' Applies the same drag offset as the ghost version, but moves the given structure itself with
    ''' no clone.
    ''' </summary>
    Public Sub MoveEntirePolygonStructureToANewLocation(ByRef aclsCanvasEvents As clsCanvasEvents, ByRef aclsPolygonStructure As clsPolygonStructure)
        Dim Index As Integer
        Dim mEastingTranslation As Double
        Dim mNorthingTranslation As Double

        mEastingTranslation = aclsCanvasEvents.SecondPointInMapCoordinates.X - aclsCanvasEvents.FirstPointInMapCoordinates.X
        mNorthingTranslation = aclsCanvasEvents.SecondPointInMapCoordinates.Y - aclsCanvasEvents.FirstPointInMapCoordinates.Y

        With aclsPolygonStructure
            For Index = 1 To .NumberOfLines
                .FirstX(Index) = .FirstX(Index) + mEastingTranslation
                .SecondX(Index) = .SecondX(Index) + mEastingTranslation
                .FirstY(Index) = .FirstY(Index) + mNorthingTranslation
                .SecondY(Index) = .SecondY(Index) + mNorthingTranslation
            Next
        End With
    End Sub

    Private Sub GraphicsPicturebox_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GraphicsPicturebox.Paint
        ' Same polygon overlay logic as frmMap_Paint, run when the picture box repaints.
        If Not TheSADAFileName = vbNullString Then
            If Not gclsActivePolygonStructure Is Nothing Then
                If gclsCanvasEvents.IAmDrawingAPolygon Then
                    Call TheMap.DrawAPolygonStructureOverTheMap(gclsActivePolygonStructure, System.Drawing.Color.Blue, False, VertexId, "graphicspicturebox_paint1")
                End If
                If gclsCanvasEvents.IAmEditingAPolygon Then
                    Call TheMap.DrawAPolygonStructureOverTheMap(gclsActivePolygonStructure, System.Drawing.Color.Blue, True, VertexId, "graphicspicturebox_paint2")
                End If
            End If
        End If
    End Sub

    Public Sub CheckSimulationNumberTextBox(ByRef abOk As Boolean)

        ' Checks run in order: the text must be non-empty, then numeric, then accepted by
        ' IsInteger, and only then converted with CInt and tested against the range 1 to
        ' NumberOfSimulations. Any failure sets abOk to False and shows one message giving the
        ' valid range.
        abOk = True
        If txtSimulationNumber.Text = vbNullString Then
            abOk = False
        Else
            If Not IsNumeric(txtSimulationNumber.Text) Then
                abOk = False
            Else
                If Not (IsInteger(txtSimulationNumber.Text)) Then
                    abOk = False
                Else
                    If CInt(txtSimulationNumber.Text) > gclsStoredModelResults.SimulationResults.CurrentSimulationResult.NumberOfSimulations Or CInt(txtSimulationNumber.Text) < 1 Then
                        abOk = False
                    End If
                End If
            End If
        End If
        If Not abOk Then
            MsgBox("You must select a value from 1 to " & CStr(gclsStoredModelResults.SimulationResults.CurrentSimulationResult.NumberOfSimulations) & ".")
        End If
    End Sub

    Public Sub SetEnabledPropertiesForSimulationAdvanceButtons()
        ' The text must already be a valid integer here, or CInt throws, so every caller validates
        ' first. With 5 simulations, a value of 5 disables Next and enables Previous, and a value
        ' of 1 does the reverse.
        cmdPreviousSimulation.Enabled = (CInt(txtSimulationNumber.Text) > 1)
        cmdNextSimulation.Enabled = (CInt(txtSimulationNumber.Text) < gclsStoredModelResults.SimulationResults.CurrentSimulationResult.NumberOfSimulations)
    End Sub

    Private Sub txtSimulationNumber_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSimulationNumber.KeyDown

        Dim bOK As Boolean

        ' Only the Return key commits the typed number. Other keys leave the simulation unchanged.
        If e.KeyCode = System.Windows.Forms.Keys.Return Then
            CheckSimulationNumberTextBox(bOK)
            If bOK Then
                SetEnabledPropertiesForSimulationAdvanceButtons()
                gbReDrawTrueThreeD = True
                ' The stored simulation number is set before MasterGraphControl runs, so the
                ' redraw uses the new number.
                gclsStoredModelResults.SimulationResults.CurrentSimulationResult.CurrentSimulationNumber = CLng(txtSimulationNumber.Text)
                ' Redraws using the viewer's picture box, bitmaps, graphics objects and legend
                ' box, and reports to the main form's status bar.
                Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, _
                Nothing, gfrmTheMainForm.StatusBar1, False)
            End If
        End If
    End Sub

    Private Sub cmdNextSimulation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNextSimulation.Click
        Dim bOK As Boolean

        Call CheckSimulationNumberTextBox(bOK)
        If bOK AndAlso CInt(txtSimulationNumber.Text) < gclsStoredModelResults.SimulationResults.CurrentSimulationResult.NumberOfSimulations Then
            ' The current text is checked, and the increment happens only below
            ' NumberOfSimulations.
            txtSimulationNumber.Text = CStr(CInt(txtSimulationNumber.Text) + 1)

            ' The buttons are updated after the text changes, so they reflect the new number. For
            ' example, stepping from 4 to 5 of 5 disables Next.
            Call SetEnabledPropertiesForSimulationAdvanceButtons()
            gbReDrawTrueThreeD = True
            gclsStoredModelResults.SimulationResults.CurrentSimulationResult.CurrentSimulationNumber = CLng(txtSimulationNumber.Text)
            Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, _
            Nothing, gfrmTheMainForm.StatusBar1, False)
        End If

    End Sub

    Private Sub cmdPreviousSimulation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreviousSimulation.Click
        Dim bOK As Boolean

        Call CheckSimulationNumberTextBox(bOK)

        If bOK AndAlso CInt(txtSimulationNumber.Text) > 1 Then
            ' The decrement happens only above 1, so the value does not drop to 0.
            txtSimulationNumber.Text = CStr(CInt(txtSimulationNumber.Text) - 1)
            ' Updates the buttons for the decremented value, so reaching 1 disables Previous.
            Call SetEnabledPropertiesForSimulationAdvanceButtons()
            gbReDrawTrueThreeD = True
            gclsStoredModelResults.SimulationResults.CurrentSimulationResult.CurrentSimulationNumber = CLng(txtSimulationNumber.Text)

            Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, _
            Nothing, gfrmTheMainForm.StatusBar1, False)
        End If
    End Sub

    Private Sub GraphicsPicturebox_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphicsPicturebox.MouseLeave
        ' Drawing a reversible frame again with the same rectangle erases it. The flag is cleared
        ' afterwards so the frame is not inverted a second time.
        If Not gclsCanvasEvents Is Nothing Then
            If gclsCanvasEvents.ReversibleRectangleExists Then
                System.Windows.Forms.ControlPaint.DrawReversibleFrame(mReversibleRectangle, System.Drawing.Color.Black, System.Windows.Forms.FrameStyle.Thick)
                gclsCanvasEvents.ReversibleRectangleExists = False
            End If

            ' While a point translation is in progress, the reversible line is erased only if it
            ' is currently drawn. Line drawing is then suspended and the drawn flag cleared, so
            ' leaving the picture box does not leave a stray line.
            If gclsCanvasEvents.PointTranslationInProcess Then
                If Not gclsCanvasEvents.TemporarilySuspendReversibleLineDrawing Then
                    If gclsCanvasEvents.ReversibleLineIsDrawn Then
                        System.Windows.Forms.ControlPaint.DrawReversibleLine(mReversibleLineFirstScreenPoint, mReversibleLineSecondScreenPoint, System.Drawing.Color.Black)
                    End If
                    gclsCanvasEvents.TemporarilySuspendReversibleLineDrawing = True
                    gclsCanvasEvents.ReversibleLineIsDrawn = False
                End If
            End If
        End If

    End Sub

    Private Sub frmMap_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If Not TheSADAFileName = vbNullString Then

            ' Delete removes the selected judgmental point, but only when a file is open, points
            ' are being added, and the point id is nonzero.
            If e.KeyValue = System.Windows.Forms.Keys.Delete Then
                If gclsCanvasEvents.AddingJudgmentalPoints Then
                    If Not gclsCanvasEvents.JudgmentalPointId = 0 Then
                        ' The sample is removed by the string form of its id. If no sample has
                        ' that key, the error is ignored, and this handler stays in effect for the
                        ' rest of the method.
                        On Error Resume Next
                        gclsNewSampleDesignParameters.UserDefinedSamples.Remove(CStr(gclsCanvasEvents.JudgmentalPointId))
                        ' The cached map bitmap is repainted first, then the new-sample picture is
                        ' rebuilt from the remaining user-defined samples.
                        RedrawTwoDPictureBox()
                        SetPictureClassNewSamplesForUserDefinedSamples(gclsNewSampleDesignParameters.UserDefinedSamples, TheMap, gcolLayerDesigns.CurrentLayerDesign.Layers, gclsPictureProperties, gclsNewSampleDesignParameters.PrintLayerWithNewSampleLocation, False, mclsSADAConstants, 0, gclsNewSampleDesignParameters.NewSampleEasting, gclsNewSampleDesignParameters.NewSampleNorthing, gclsNewSampleDesignParameters.NewSampleDepth, gclsNewSampleDesignParameters.CoreID)
                    End If
                End If
            End If
        End If

        ' Focus returns to the form after every key press, whether or not anything was deleted.
        Me.Focus()

    End Sub
End Class
