Option Strict Off
Option Explicit On
''' <summary>
''' Photo overlays (Set GIS overlays): a picture added as a layer is drawn on the map, and two-point
''' georeferencing turns and scales it about its pin.
''' </summary>
Public Class GISOverlayTests
    <Fact>
    Public Sub APhotoLayerIsDrawnOnTheMap()
        Dim lsFolder As String = Path.Combine(Path.GetTempPath(), "sada5photo-" & Guid.NewGuid().ToString("N"))
        Dim lsFile As String = ImportedWorkspace(lsFolder, "soil.sda", New String() {"Name,Easting,Northing,Value,Media", "Lead,100,100,10,SO", "Lead,900,100,20,SO", "Lead,100,900,30,SO", "Lead,900,900,40,SO"})
        Dim lsPhoto As String = Path.Combine(lsFolder, "photo.bmp")
        Using lPhoto As New Bitmap(20, 20)
            Graphics.FromImage(lPhoto).Clear(Color.Blue)
            lPhoto.Save(lsPhoto, Imaging.ImageFormat.Bmp)
        End Using
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        ' The step window is a child of the program's main window: both are shown for the click.
        SADA5.modGlobalVariables.gfrmTheMainForm.Show()
        Dim lStep As New SADA5.frmStepSetGISLayers
        lStep.Show()
        lStep.UpdateFormWithSelectionPersistentParameters(SADA5.modGlobalVariables.gcolGISInternals, SADA5.modGlobalVariables.gclsCanvasEvents, SADA5.modGlobalVariables.gclsPictureProperties)
        ' Add, then the photo in the file dialog; a drawing error would come as a message box.
        Dim lsMessages As New List(Of String)
        Dim lTimer As Timer = SaveToFileTests.AnswerTheFileDialog(lsPhoto, lsMessages)
        Try
            lStep.cmdAddGISLayer.PerformClick()
            lTimer.Stop()
            Assert.Empty(lsMessages)
            Dim lMap As Bitmap = SADA5.modGlobalVariables.gfrmGraphicsViewer.mTwoDViewerBitmap
            Assert.Equal(Color.Blue.ToArgb(), lMap.GetPixel(lMap.Width \ 2, lMap.Height \ 2).ToArgb())
        Finally
            ' Hide layers and the windows again, so that later tests do not draw this photo.
            lTimer.Stop()
            lStep.chkHideLayers.Checked = True
            SADA5.modGlobalVariables.gfrmTheMainForm.Hide()
        End Try
    End Sub

    <Fact>
    Public Sub TwoPointGeoreferencingTurnsAndScalesThePhotoAboutItsPin()
        ' An 800 x 800 photo pinned at its centre (400, 400); its right edge's middle (800, 400) is to
        ' go to 300 units from the pin, 30 degrees counter-clockwise: the photo turns that way (a
        ' negative rotation, as the spin buttons count it) and shrinks to 600 x 600.
        Dim lLayer As New SADA5.clsGISInternal
        With lLayer.OrthoQuadData
            .CoordinateOfPictureUpperLeft.X = 0
            .CoordinateOfPictureUpperLeft.Y = 800
            .Dimension.X = 800
            .Dimension.Y = 800
            .PinDownLocation.X = 400
            .PinDownLocation.Y = 400
        End With
        Dim lEvents As New SADA5.clsCanvasEvents
        lEvents.FirstGeocodePointInMapCoordinates = New PointF(800, 400)
        lEvents.SecondGeocodePointInMapCoordinates = New PointF(CSng(400 + 300 * Math.Cos(Math.PI / 6)), 550)
        Using lMap As New SADA5.frmMap
            lMap.GraphicalRotationAndExpansion(lEvents, lLayer)
        End Using
        Assert.Equal(-30.0, lLayer.OrthoQuadData.Rotation, 2)
        Assert.Equal(600.0, lLayer.OrthoQuadData.Dimension.X, 1)
        Assert.Equal(600.0, lLayer.OrthoQuadData.Dimension.Y, 1)
    End Sub

    <Fact>
    Public Sub ThreePointGeoreferencingTurnsThePhotoByItsTopEdge()
        ' An 800 x 800 photo with its upper left at (0, 800): its corners are sent 60 degrees
        ' clockwise about that corner, so it turns 60 degrees (positive, as the spin buttons count).
        Dim lLayer As New SADA5.clsGISInternal
        With lLayer.OrthoQuadData
            .CoordinateOfPictureUpperLeft.X = 0
            .CoordinateOfPictureUpperLeft.Y = 800
            .Dimension.X = 800
            .Dimension.Y = 800
            With .ThreePointTranslationData
                .FirstOriginalPoint.X = 0 : .FirstOriginalPoint.Y = 800 : .FirstTranslationPoint.X = 0 : .FirstTranslationPoint.Y = 800
                .SecondOriginalPoint.X = 800 : .SecondOriginalPoint.Y = 800 : .SecondTranslationPoint.X = 400 : .SecondTranslationPoint.Y = 800 - 800 * Math.Sin(Math.PI / 3)
                .ThirdOriginalPoint.X = 0 : .ThirdOriginalPoint.Y = 0 : .ThirdTranslationPoint.X = -800 * Math.Sin(Math.PI / 3) : .ThirdTranslationPoint.Y = 400
            End With
        End With
        Using lMap As New SADA5.frmMap
            lMap.PerformThreePointGeocode(lLayer, New SADA5.clsErrorReport)
        End Using
        Assert.Equal(60.0, lLayer.OrthoQuadData.Rotation, 2)
    End Sub

    <Fact>
    Public Sub APhotoTallerThanTheSiteHasTheExtentItIsDrawnIn()
        ' A 20 x 40 photo over an 800 x 800 site is drawn 800 wide and 1600 high, down from the
        ' site's top (northing 900): its extent runs from northing -700 up to 900.
        Dim lsFolder As String = Path.Combine(Path.GetTempPath(), "sada5photo-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(lsFolder)
        Dim lsPhoto As String = Path.Combine(lsFolder, "tall.bmp")
        Using lPhoto As New Bitmap(20, 40)
            lPhoto.Save(lsPhoto, Imaging.ImageFormat.Bmp)
        End Using
        ' The program's start readies the stand-ins of its controls, as the layers use them.
        Dim lMain As New SADA5.frmTheMainForm
        Dim lSite As New SADA5.clsDataSpatialExtent
        lSite.EastingMinimum = 100
        lSite.EastingMaximum = 900
        lSite.NorthingMinimum = 100
        lSite.NorthingMaximum = 900
        Dim lLayers As New SADA5.colGISInternals
        Dim lbOk As Boolean
        lLayers.AddGISLayerBySpecifyingFileName(lSite, lsPhoto, 1, lbOk)
        Assert.True(lbOk)
        Assert.Equal(-700.0, lLayers.Item("1").MinimumExtent.Y, 6)
        Assert.Equal(900.0, lLayers.Item("1").MaximumExtent.Y, 6)
    End Sub

    <Fact>
    Public Sub ALayersPointIsFoundByItsKey()
        ' A point added to a layer under index 3 comes back by the key "3".
        Dim lMain As New SADA5.frmTheMainForm
        Dim lLayer As New SADA5.clsGISInternal
        Dim lPoint As New SADA5.clsPoint
        lLayer.AddPoint(lPoint, 3)
        Assert.Same(lPoint, lLayer.Point("3"))
    End Sub
End Class
