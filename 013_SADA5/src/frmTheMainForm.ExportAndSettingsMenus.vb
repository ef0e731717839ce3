' Handles the main form's Export, Settings and Tools menu clicks. The export handlers ask for a
' target file, stopping if the user cancels, and then pass the current result to export routines.
' Most settings handlers follow one pattern: they change a value on the shared
' gclsColorPreferencesForVariousItems object, set gbReDrawTrueThreeD, and then call
' MasterGraphControl with the graphics viewer's bitmaps and legend objects so the map redraws. The
' flag is always set before MasterGraphControl is called, so the redraw sees it.
#Region "Imports statements"

Imports System.io

#End Region 'End imports statements

Partial Friend Class frmTheMainForm
    Inherits System.Windows.Forms.Form

#Region "Members"

#End Region 'Members

#Region "Menustrip Events"

#Region "Export Menu"
    ''' <summary>
    ''' Exports the current layer's polygons to an area shapefile in two steps: the polygons are
    ''' first written to a temporary file, and that file is then converted. It stops early if the
    ''' current layer has no polygon level or if the user cancels the save dialog.
    ''' </summary>
    Private Sub mnuPolygonToShape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPolygonToShape.Click
        Dim blnOK As Boolean
        Dim strDialogTitle As String
        Dim strShapeFileName As String
        Dim strStandardPolygonFileName As String

        ' The same fixed temporary name goes to both export calls below, so the second call reads
        ' exactly what the first one wrote. A second export overwrites it.
        strStandardPolygonFileName = "poltotemp.tmp"

        ' If this guard were removed, a layer with no polygons would reach the export routines
        ' with a Nothing polygon level.
        If gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel Is Nothing Then
            MsgBox("You don't have any polygons in this current view.") : Exit Sub
        End If
        strDialogTitle = "Shape File (*.shp)|*.shp"
        Call BrowseDialogBox(mclsSADAConstants.SaveAsDialogueBox, "*.shp", strShapeFileName, strDialogTitle, blnOK, mclsSADAConstants)

        ' Only the path without its extension goes to the shapefile writer, so "C:\out\sites.shp"
        ' becomes "C:\out\sites". The stripping runs before the cancel check, but on cancel its
        ' result is never used.
        strShapeFileName = PathWithFileNameWithExtensionStrippedOff(strShapeFileName)

        If blnOK = False Then Exit Sub

        ' Result documents are keyed by the picture-content number as a string, so a
        ' glPictureContent of 7 looks up item "7".
        Call ExportCurrentMapPolygonsToTemporaryFile(gcolResultDocuments.Item(CStr(glPictureContent)), strStandardPolygonFileName)

        ' This step must run after the temporary file has been written, because it reads polygons
        ' from that file.
        Call ExportTemporaryPolygonFileToAreaShapeFile(strStandardPolygonFileName, strShapeFileName)

        MsgBox("Export complete.")

    End Sub

    ''' <summary>
    ''' Writes the current result as an ASCII raster, but only when ContainsEstimatedValues reports
    ''' estimated values for the current picture, medium and sample design. Otherwise the user gets
    ''' a message and no file is chosen.
    ''' </summary>
    Private Sub mnuModelToASCII_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuModelToASCII.Click
        Dim strFilename As String
        Dim blnOK As Boolean


        If ContainsEstimatedValues(glPictureContent, gclsDataQueryTools.MediaData.MediaId, gclsNewSampleDesignParameters.NewSampleDesignID) Then
            'It is a model
            Dim strDialogTitle As String
            strDialogTitle = "ASCII (*.asc)|*.asc"
            ' The dialog only filters on *.asc. The chosen name is passed on as returned,
            ' extension included, unlike the shapefile export, which strips it.
            Call BrowseDialogBox(mclsSADAConstants.SaveAsDialogueBox, "*.asc", strFilename, strDialogTitle, blnOK, mclsSADAConstants)
            If blnOK = False Then Exit Sub

            Call ExportModelToAsciiRaster(glPictureContent, gclsDataQueryTools, gcolResultDocuments, strFilename)
        Else
            MsgBox("Current result is not a spatial model.")
        End If

    End Sub

#End Region 'Export Menu

#Region "Settings Menu"

#Region "Colors Submenu"

    ''' <summary>
    ''' Lets the user pick the axis color, starting from the current one. Cancelling leaves the
    ''' preference as it was and skips the redraw.
    ''' </summary>
    Private Sub mnuAxisColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAxisColor.Click
        Dim bChangeColor As Boolean
        Dim theColor As System.Drawing.Color = gclsColorPreferencesForVariousItems.AxisColor.ColorValue

        ' The code reads theColor and bChangeColor after this call, so both are expected to come
        ' back through the arguments: the picked color and whether the user confirmed it.
        ShowSystemColorPalette(theColor, bChangeColor)
        If bChangeColor = False Then
            Exit Sub
        Else
            gclsColorPreferencesForVariousItems.AxisColor.ColorValue = theColor
        End If

        'fix for erroneous color displays
        gbReDrawTrueThreeD = True
        ' This redraws with the viewer's current 2D bitmap, graphics and legend objects, so the
        ' new color appears at once rather than on the next unrelated redraw.
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

    End Sub

    ''' <summary>
    ''' Same pick, store and redraw sequence as the axis color, applied to the site boundary box
    ''' color.
    ''' </summary>
    Private Sub mnuSiteboundaryboxColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSiteboundaryboxColor.Click
        Dim bChangeColor As Boolean
        Dim theColor As System.Drawing.Color = gclsColorPreferencesForVariousItems.SiteBoundaryBoxColor.ColorValue

        ShowSystemColorPalette(theColor, bChangeColor)
        If bChangeColor = False Then
            Exit Sub
        Else
            gclsColorPreferencesForVariousItems.SiteBoundaryBoxColor.ColorValue = theColor
        End If
        'fix for erroneous color displays
        gbReDrawTrueThreeD = True
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

    End Sub

    ''' <summary>
    ''' Turns on hash marking of unestimated blocks. There is no confirmation step, so the handler
    ''' always redraws, even if the value was already True.
    ''' </summary>
    Private Sub mnuShowHashYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowHashYes.Click
        gclsColorPreferencesForVariousItems.ShowUnEstimatedBlocksWithAHash = True
        'fix for erroneous color displays
        gbReDrawTrueThreeD = True
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub

    ''' <summary>
    ''' Turns off hash marking of unestimated blocks and always redraws, whatever the previous
    ''' value.
    ''' </summary>
    Private Sub mnuShowHashNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowHashNo.Click
        gclsColorPreferencesForVariousItems.ShowUnEstimatedBlocksWithAHash = False
        'fix for erroneous color displays
        gbReDrawTrueThreeD = True
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

    End Sub

#Region "Unestimated Blocks Submenu"
    ''' <summary>
    ''' Stops unestimated blocks from being drawn with their own color and then redraws. It is the
    ''' counterpart of mnuUnestShowColorYes_Click.
    ''' </summary>
    Private Sub mnuUnestShowcolorNO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnestShowcolorNO.Click
        gclsColorPreferencesForVariousItems.ShowColorForUnestimatedBlocks = False
        'fix for erroneous color displays
        gbReDrawTrueThreeD = True
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub

    ''' <summary>
    ''' Makes unestimated blocks draw in their own color and then redraws. The color itself is
    ''' chosen in mnuUnestSetColor_Click.
    ''' </summary>
    Private Sub mnuUnestShowColorYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnestShowColorYes.Click
        gclsColorPreferencesForVariousItems.ShowColorForUnestimatedBlocks = True
        'fix for erroneous color displays
        gbReDrawTrueThreeD = True
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

    End Sub

    ''' <summary>
    ''' Sets the color used for unestimated blocks. Confirming a color does not switch
    ''' ShowColorForUnestimatedBlocks on, so the color is stored even while that option is off.
    ''' </summary>
    Private Sub mnuUnestSetColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnestSetColor.Click
        Dim bChangeColor As Boolean
        Dim theColor As System.Drawing.Color = gclsColorPreferencesForVariousItems.UnestimatedBlocks.ColorValue

        ShowSystemColorPalette(theColor, bChangeColor)
        If bChangeColor = False Then
            Exit Sub
        Else
            gclsColorPreferencesForVariousItems.UnestimatedBlocks.ColorValue = theColor
        End If

        'fix for erroneous color displays
        gbReDrawTrueThreeD = True
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub
#End Region

    ''' <summary>
    ''' Same pick, store and redraw sequence, applied to the label color.
    ''' </summary>
    Private Sub mnuLabelColors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLabelColors.Click
        Dim bChangeColor As Boolean
        Dim theColor As System.Drawing.Color = gclsColorPreferencesForVariousItems.LabelColor.ColorValue

        ShowSystemColorPalette(theColor, bChangeColor)
        If bChangeColor = False Then
            Exit Sub
        Else
            gclsColorPreferencesForVariousItems.LabelColor.ColorValue = theColor
        End If

        'fix for erroneous color displays
        gbReDrawTrueThreeD = True
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

    End Sub

#End Region 'End Color Submenu

#Region "Vertical Profile Submenu"
    ''' <summary>
    ''' Asks the mapping entry point for a multiple vertical profile plot, passing the temporary log
    ''' file and the previous picture-content number.
    ''' </summary>
    Private Sub mnuShowAllVerticalProfiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowAllVerticalProfiles.Click
        Call InitiateMajorMappingFunctions(clsPictureTypes.MultipleVerticalProfilePlot, Nothing, gcolResultDocuments.TemporaryLogFile, glPreviousPictureContent)
    End Sub

    Private Sub mnuSetProfileIDMethod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetProfileIDMethod.Click
        ' A new selection form is created on every click and given the shared core-hole and query
        ' objects, along with this form.
        Dim fSetProfileType As New frmVerticalProfileSelectionMethod
        fSetProfileType.ShowTheForm(gclsCoreHoleInformation, gclsDataQueryTools, gfrmTheMainForm)
    End Sub

    ''' <summary>
    ''' Unlike the other color handlers, this one stores the vertical profile ID color but neither
    ''' sets the redraw flag nor calls MasterGraphControl.
    ''' </summary>
    Private Sub mnuVerticalProfileIDColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVerticalProfileIDColor.Click
        Dim bChangeColor As Boolean
        Dim theColor As System.Drawing.Color = gclsColorPreferencesForVariousItems.VerticalProfileIDColor.ColorValue

        ShowSystemColorPalette(theColor, bChangeColor)
        If bChangeColor = False Then
            Exit Sub
        Else
            gclsColorPreferencesForVariousItems.VerticalProfileIDColor.ColorValue = theColor
        End If

    End Sub
#End Region 'End Vertical Profile submenu

    ''' <summary>
    ''' Same pick, store and redraw sequence, applied to the pooled data color.
    ''' </summary>
    Private Sub mnuPooledDataColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPooledDataColor.Click
        Dim bChangeColor As Boolean
        Dim theColor As System.Drawing.Color = gclsColorPreferencesForVariousItems.PooledDataColor.ColorValue

        ShowSystemColorPalette(theColor, bChangeColor)
        If bChangeColor = False Then
            Exit Sub
        Else
            gclsColorPreferencesForVariousItems.PooledDataColor.ColorValue = theColor
        End If

        'fix for erroneous color displays
        gbReDrawTrueThreeD = True
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

    End Sub

    ''' <summary>
    ''' Same pick, store and redraw sequence, applied to the search label color.
    ''' </summary>
    Private Sub mnuSearchLabelColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSearchLabelColor.Click
        Dim bChangeColor As Boolean
        Dim theColor As System.Drawing.Color = gclsColorPreferencesForVariousItems.SearchLabelColor.ColorValue

        ShowSystemColorPalette(theColor, bChangeColor)
        If bChangeColor = False Then
            Exit Sub
        Else
            gclsColorPreferencesForVariousItems.SearchLabelColor.ColorValue = theColor
        End If

        'fix for erroneous color displays
        gbReDrawTrueThreeD = True
        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
    End Sub

    Private Sub mnuDrawVerticalSamplesInOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDrawVerticalSamplesInOrder.Click
        ' The check mark is flipped first, and the new state is copied to the picture properties
        ' after the message, so the stored setting always matches the menu.
        mnuDrawVerticalSamplesInOrder.Checked = Not (mnuDrawVerticalSamplesInOrder.Checked)

        ' The explanation is shown on every click, whether the option is being turned on or off.
        MsgBox("If you choose to draw vertical samples in order, it will draw them such that the top most samples will appear on top " & _
            "of lower depth samples as you would expect. However, for very large data sets, this might slow things down. If you elect not to " & _
            "draw them in order, they will be drawn in the order they are encountered in the data set. The default is to order them properly.")
        gclsPictureProperties.DrawVerticalSamplesInOrder = mnuDrawVerticalSamplesInOrder.Checked
    End Sub

#End Region 'Settings Menu

#Region "Analysis Menu"


#End Region 'Analysis Menu

#Region "Tools Menu"

#Region "Standard SADA Export Submenu"
    ''' <summary>
    ''' Starts a standard export by choosing an output name and handing it, split into file name and
    ''' path, to the steps window. If the graphics viewer is hidden it is shown first, even if the
    ''' user then cancels the file choice.
    ''' </summary>
    Private Sub mnuStandardSADAExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStandardSADAExport.Click
        If Not gfrmGraphicsViewer.Visible Then
            gfrmGraphicsViewer.Show()
        End If

        Dim blnOK As Boolean
        Dim m_strFilename As String
        Dim m_filenamepath As String
        ' The file name and its folder come back as separate values, and blnOK is False if no file
        ' was chosen.
        Call SelectAnOutputFileNameSplit(m_strFilename, m_filenamepath, blnOK, mclsSADAConstants)
        If Not blnOK Then Exit Sub

        gfrmStepsWindow.SetupExport(m_strFilename, m_filenamepath)
    End Sub
#End Region 'Standard SADA export Submenu
#End Region 'Tools Menu

#Region "Toolbar Events"


    ''' <summary>
    ''' This handler is wired to the Import Data menu item but contains no code, so clicking the
    ''' item has no effect here.
    ''' </summary>
    Private Sub mnuImportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportData.Click

    End Sub

#End Region 'Toolbar Events

#End Region 'Main Menustrip events

#Region "Events"
    ''' <summary>
    ''' Handlers for this delegate get the menu name by reference, so a handler can change the
    ''' caller's string.
    ''' </summary>
    Public Delegate Sub MenuModifiedEventHandler(ByRef MenuName As String)
#End Region 'End Events

End Class
