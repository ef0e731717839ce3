' Lets the user inspect and edit the properties of GIS layers held in a colGISInternals
' collection. ShowTheForm keeps the collection in a field, fills the layer combo box in Index
' order, then shows the form modally. Choosing a combo entry turns its zero-based position into
' the layer's one-based Index, makes that layer current in the collection, and rebuilds the labels
' and group boxes. The color and draw-width handlers write straight into the collection's current
' layer.
Option Strict On
Option Explicit On
Imports System.Windows.Forms
Public Class frmGISProperties
    Private mcolGISLayers As colGISInternals
    Public Sub ShowTheForm(ByRef acolGISInternals As colGISInternals)
        mcolGISLayers = acolGISInternals
        FillComboBoxWithGISLayers(acolGISInternals)
        ShowDialog()
    End Sub


    Public Sub FillComboBoxWithGISLayers(ByRef acolGISLayer As colGISInternals)
        Dim i As Integer
        cmbGISLayers.Items.Clear()
        ' For each position i, the whole collection is scanned for the layer whose Index is i + 1,
        ' so the combo follows Index order rather than enumeration order; layers enumerated with
        ' Index 2 then 1 appear as Index 1 first.
        For i = 0 To acolGISLayer.Count - 1
            Dim objTurn As clsGISInternal
            For Each objTurn In acolGISLayer
                If objTurn.Index = i + 1 Then
                    cmbGISLayers.Items.Add(objTurn.FileNameWithoutPath())
                End If
            Next
        Next i
        Dim aclsGISInternal As clsGISInternal
        If acolGISLayer.Count > 0 Then
            ' With no current layer, the layer with Index 1 becomes current and combo position 0
            ' is selected, so the form always opens on a layer when the collection is not empty.
            If acolGISLayer.CurrentlySelectedGISLayer Is Nothing Then
                aclsGISInternal = acolGISLayer.DetermineWhichLayerIsAssociatedWithAnIndex(1)
                acolGISLayer.SetCurrentlySelectedGISLayerBySpecifyingItsIndex(aclsGISInternal.Index)
                cmbGISLayers.SelectedIndex = 0
            Else
                ' Converts the one-based Index to a zero-based combo position, so a layer with
                ' Index 3 selects item 2.
                cmbGISLayers.SelectedIndex = acolGISLayer.CurrentlySelectedGISLayer.Index - 1

            End If
            SetUpFormForGivenGISLayer(acolGISLayer.CurrentlySelectedGISLayer)
        End If

    End Sub

    Public Sub SetUpFormForGivenGISLayer(ByRef aclsGISInternal As clsGISInternal)

        grpBoxFilename.Visible = True
        ' Result layers have no source file, so "NA" is shown instead of a file name.
        If aclsGISInternal.GISLayerType = aclsGISInternal.SADAResult Then
            lblFileName.Text = "NA"
        Else
            lblFileName.Text = aclsGISInternal.FileName
        End If

        ' The layer group is shown only for shape and DXF layers, and the photo group only for
        ' photo layers.
        grpBoxLayer.Visible = aclsGISInternal.GISLayerType = aclsGISInternal.ShapeFile Or _
                aclsGISInternal.GISLayerType = aclsGISInternal.DataeXchangeFormat
        grpBoxPhoto.Visible = aclsGISInternal.GISLayerType = aclsGISInternal.OrthoQuad


        grpTypeOfLayer.Visible = True
        If aclsGISInternal.GISLayerType = aclsGISInternal.SADAResult Then
            lblLayerType.Text = "SADA Result"
        End If

        If aclsGISInternal.GISLayerType = aclsGISInternal.OrthoQuad Then
            lblLayerType.Text = "Photograph/Raster"
        End If

        If aclsGISInternal.GISLayerType = aclsGISInternal.ShapeFile Then
            lblLayerType.Text = "Shape file"
        End If

        If aclsGISInternal.GISLayerType = aclsGISInternal.DataeXchangeFormat Then
            lblLayerType.Text = "DXF File"
        End If


        Dim x As Double, y As Double
        ' Non-photo layers show their color swatch and draw width. Photo layers instead pass the
        ' pin-down location, the upper-left coordinate and the negated rotation, and x and y
        ' receive the point displayed as the upper-left coordinates.
        If aclsGISInternal.GISLayerType <> aclsGISInternal.OrthoQuad Then
            lblColorPallette.BackColor = aclsGISInternal.LayerColor

            ' Changing this text raises cmbDrawWidth_TextChanged, which writes the value back to
            ' the current layer.
            cmbDrawWidth.Text = CStr(aclsGISInternal.DrawWidth)
        Else
            With aclsGISInternal.OrthoQuadData

                RotatePointsAboutACenterLocation(.PinDownLocation.X _
                            , .PinDownLocation.Y _
                            , .CoordinateOfPictureUpperLeft.X _
                            , .CoordinateOfPictureUpperLeft.Y _
                            , -.Rotation, x, y)
            End With   ' aclsGISInternal.OrthoQuadData
            lblUpperLeftCoordinates.Text = "(" & Format(x, "Fixed") & "," & Format(y, "Fixed") & ")"
            lblMapDimensionValue.Text = Format(aclsGISInternal.OrthoQuadData.Dimension.X, "Fixed") & "/" & _
                                Format(aclsGISInternal.OrthoQuadData.Dimension.Y, "Fixed")
            lblRotationAngleValue.Text = Format(aclsGISInternal.OrthoQuadData.Rotation, "Fixed")

        End If


    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        ' The dialog opens on the current layer's color, and the chosen color goes to both the
        ' layer and the swatch label.
        ColorDialog1.Color = mcolGISLayers.CurrentlySelectedGISLayer.LayerColor
        ColorDialog1.SolidColorOnly = True
        ColorDialog1.FullOpen = False
        ColorDialog1.ShowDialog(Me)

        If Err.Number = 0 Then
            mcolGISLayers.CurrentlySelectedGISLayer.LayerColor = ColorDialog1.Color
            lblColorPallette.BackColor = ColorDialog1.Color
        End If

    End Sub
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' Hiding the modal form ends the ShowDialog call in ShowTheForm.
        Me.Hide()

    End Sub

    Private Sub cmbDrawWidth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDrawWidth.TextChanged
        ' Text that is not numeric, such as a half-typed value, is ignored, so the layer keeps its
        ' last valid width.
        If IsNumeric(cmbDrawWidth.Text) Then
            mcolGISLayers.CurrentlySelectedGISLayer.DrawWidth = CDbl(cmbDrawWidth.Text)
        End If

    End Sub

    Private Sub cmbGISLayers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGISLayers.SelectedIndexChanged
        ' Adds 1 to turn the combo position back into the layer's one-based Index before the form
        ' is rebuilt for that layer.
        mcolGISLayers.SetCurrentlySelectedGISLayerBySpecifyingItsIndex(cmbGISLayers.SelectedIndex + 1)
        SetUpFormForGivenGISLayer(mcolGISLayers.CurrentlySelectedGISLayer)
    End Sub


End Class
