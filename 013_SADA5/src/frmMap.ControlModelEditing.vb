' Handles a click on the map while the user grid model is being edited, and paints the selected
' attribute onto grid nodes. The click point is first turned into a node index and a node column
' and row. Tools 1 to 4 choose a square block of nodes centred on that node, clipped at the grid
' edges. Tool 5 passes the whole job to a polygon or paint-bucket fill helper. For a block, one
' rectangle is drawn on the 2D viewer bitmap in the attribute colour, and then the same block is
' written into the active model (geobayesian, standard grid, or both).
Option Strict Off
Option Explicit On

Partial Friend Class frmMap
    Inherits System.Windows.Forms.Form
    Implements ThreeD.IHasDBForSavingViews

    ''' <summary>
    ''' Every argument is passed ByRef, but none is reassigned here. The method only reads them and
    ''' changes state through their members, such as the canvas-events flag, the bitmap and the
    ''' model's attribute indexes.
    ''' </summary>
    Public Sub ControlModelEditing(ByRef aclsCanvasEvents As SADA5.clsCanvasEvents _
                        , ByRef acolLayerDesigns As SADA5.colLayerDesigns _
                        , ByRef aclsCurrentStandardUserDefinedModel As SADA5.clsStandardUserGridModel _
                        , ByRef aclsStepForms As clsStepForms _
                        , ByRef aTwoDViewerBitmap As System.Drawing.Bitmap _
                        , ByRef aTwoDViewerGraphics As System.Drawing.Graphics _
                        , ByRef apbxPictureBox As System.Windows.Forms.PictureBox _
                        , ByRef aclsSpatialMapper As SADA5.clsSpatialMapper)
        'ControlModelEditing
        'Applies the selected paint tool at the clicked point
        'while the user model is being edited

        Dim XNodeStart As Integer
        Dim XNodeEnd As Integer
        Dim YNodeStart As Integer
        Dim YNodeEnd As Integer
        ' These start at zero. If the lookup below leaves iNode at zero, the range test rejects it
        ' and the click is ignored.
        Dim iNode As Integer
        Dim iNodeX As Integer
        Dim iNodeY As Integer
        ' Filled in only for the block tools 1 to 4, in map coordinates, so it covers exactly the
        ' painted nodes.
        Dim PaintBucketRectangle As System.Drawing.RectangleF = New System.Drawing.RectangleF()
        ' Converts the clicked map point into a 1-based single-array node index (iNode) plus its
        ' column (iNodeX) and row (iNodeY), using the current layer design.
        aclsCurrentStandardUserDefinedModel.GridDefinition.BlockLocationInSingleArrayGivenXAndYAndLayers(aclsCanvasEvents.SecondPointInMapCoordinates.X _
                          , aclsCanvasEvents.SecondPointInMapCoordinates.Y _
                         , acolLayerDesigns.CurrentLayerDesign.Layers _
                         , iNode, iNodeY, iNodeX)
        ' Only a node inside 1..NumberOfNodes is painted. A click outside the grid draws nothing,
        ' changes no model and leaves EditingUserModelInProgress as it was.
        If iNode > 0 And iNode <= aclsCurrentStandardUserDefinedModel.NumberOfNodes Then
            With aclsCurrentStandardUserDefinedModel.GridDefinition 'With GridDefinition
                Select Case aclsStepForms.EditUserModel.PaintToolSelection
                    ' Start and end are the same node, so the block is 1 by 1.
                    Case 1 'single cell fill
                        XNodeStart = iNodeX
                        YNodeStart = iNodeY
                        XNodeEnd = iNodeX
                        YNodeEnd = iNodeY
                        aclsCanvasEvents.EditingUserModelInProgress = True
                    Case 2 '3x3 cell fill
                        ' The block reaches one node each way, clipped to 1..NumberOfX and
                        ' 1..NumberOfY. For example, with iNodeX = 1 and NumberOfX = 50, the start
                        ' is Max(1, 0) = 1 and the end is Min(50, 2) = 2, so only two columns are
                        ' painted at the edge.
                        XNodeStart = Math.Max(1, iNodeX - 1)
                        YNodeStart = Math.Max(1, iNodeY - 1)
                        XNodeEnd = modCommonMinAndMax.Min(.NumberOfX, iNodeX + 1)
                        YNodeEnd = modCommonMinAndMax.Min(.NumberOfY, iNodeY + 1)
                        aclsCanvasEvents.EditingUserModelInProgress = True
                    Case 3 '5x5 cell fill
                        ' The block reaches two nodes each way. With iNodeX = 49 and NumberOfX =
                        ' 50, the range is 47..Min(50, 51) = 50, giving four columns instead of
                        ' five.
                        XNodeStart = Math.Max(1, iNodeX - 2)
                        YNodeStart = Math.Max(1, iNodeY - 2)
                        XNodeEnd = modCommonMinAndMax.Min(.NumberOfX, iNodeX + 2)
                        YNodeEnd = modCommonMinAndMax.Min(.NumberOfY, iNodeY + 2)
                        aclsCanvasEvents.EditingUserModelInProgress = True
                    Case 4 '9x9 cell fill
                        ' The block reaches four nodes each way. With iNodeX = 3, the start is
                        ' Max(1, -1) = 1 and the end is 7, so seven columns are painted.
                        XNodeStart = Math.Max(1, iNodeX - 4)
                        YNodeStart = Math.Max(1, iNodeY - 4)
                        XNodeEnd = modCommonMinAndMax.Min(.NumberOfX, iNodeX + 4)
                        YNodeEnd = modCommonMinAndMax.Min(.NumberOfY, iNodeY + 4)
                        aclsCanvasEvents.EditingUserModelInProgress = True
                    Case 5 'polygon or region attribute fill
                        ' Unlike tools 1 to 4, the fill tool clears the in-progress flag rather
                        ' than setting it.
                        aclsCanvasEvents.EditingUserModelInProgress = False
                        ' When the current layer has a PolygonLevel, the fill is done through
                        ' SetNodesWithinPolygonsToSameAttributeIndex at the clicked map point.
                        ' Otherwise it is done through PaintBucketFill.
                        If Not acolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel Is Nothing Then
                            ' The geobayesian and standard-grid tests are separate Ifs, not
                            ' ElseIf. If both flags are true, both models are filled. If neither
                            ' is true, nothing is filled.
                            If aclsCurrentStandardUserDefinedModel.IsGeobayesian Then
                                mclsPaintBucketFills.SetNodesWithinPolygonsToSameAttributeIndex( _
                                                    aclsCurrentStandardUserDefinedModel.GridDefinition _
                                                    , aclsCanvasEvents.SecondPointInMapCoordinates.X _
                                                    , aclsCanvasEvents.SecondPointInMapCoordinates.Y _
                                                    , acolLayerDesigns.CurrentLayerDesign.Layers _
                                                    , aclsStepForms.EditUserModel.CurrentAttributeIndex _
                                                    , aclsCurrentStandardUserDefinedModel.GeobayesianModel.AttributeIndexesForEachNode _
                                                    , aclsSpatialMapper _
                                                    , aTwoDViewerBitmap _
                                                    , aTwoDViewerGraphics _
                                                    , apbxPictureBox _
                                                    , aclsStepForms.EditUserModel.CurrentAttibuteColor _
                                                    , aclsStepForms.EditUserModel.PaintThroughAllLayers)

                            End If 'IF aclsCurrentStandardUserDefinedModel.isGeobayesian
                            If aclsCurrentStandardUserDefinedModel.IsStandardGrid Then
                                mclsPaintBucketFills.SetNodesWithinPolygonsToSameAttributeIndex( _
                                                    aclsCurrentStandardUserDefinedModel.GridDefinition _
                                                    , aclsCanvasEvents.SecondPointInMapCoordinates.X _
                                                    , aclsCanvasEvents.SecondPointInMapCoordinates.Y _
                                                    , acolLayerDesigns.CurrentLayerDesign.Layers _
                                                    , aclsStepForms.EditUserModel.CurrentAttributeIndex _
                                                    , aclsCurrentStandardUserDefinedModel.UserDefinedModel.AttributeIndexesForEachNode _
                                                    , aclsSpatialMapper _
                                                    , aTwoDViewerBitmap _
                                                    , aTwoDViewerGraphics _
                                                    , apbxPictureBox _
                                                    , aclsStepForms.EditUserModel.CurrentAttibuteColor _
                                                    , aclsStepForms.EditUserModel.PaintThroughAllLayers)

                            End If 'aclsCurrentStandardUserDefinedModel.IsStandardGrid
                        Else

                            If aclsCurrentStandardUserDefinedModel.IsGeobayesian Then
                                ' PaintBucketFill takes the attribute-index array before the
                                ' layers, which is the reverse of the order used by
                                ' SetNodesWithinPolygonsToSameAttributeIndex above. Keep this in
                                ' mind when editing these argument lists.
                                mclsPaintBucketFills.PaintBucketFill( _
                                                    aclsCurrentStandardUserDefinedModel.GridDefinition _
                                                    , aclsCanvasEvents.SecondPointInMapCoordinates.X _
                                                    , aclsCanvasEvents.SecondPointInMapCoordinates.Y _
                                                    , aclsCurrentStandardUserDefinedModel.GeobayesianModel.AttributeIndexesForEachNode _
                                                    , acolLayerDesigns.CurrentLayerDesign.Layers _
                                                    , aclsStepForms.EditUserModel.CurrentAttributeIndex _
                                                    , aclsSpatialMapper _
                                                    , aTwoDViewerBitmap _
                                                    , aTwoDViewerGraphics _
                                                    , apbxPictureBox _
                                                    , aclsStepForms.EditUserModel.CurrentAttibuteColor _
                                                    , aclsStepForms.EditUserModel.PaintThroughAllLayers)

                            End If 'IF aclsCurrentStandardUserDefinedModel.isGeobayesian
                            If aclsCurrentStandardUserDefinedModel.IsStandardGrid Then
                                mclsPaintBucketFills.PaintBucketFill( _
                                                    aclsCurrentStandardUserDefinedModel.GridDefinition _
                                                    , aclsCanvasEvents.SecondPointInMapCoordinates.X _
                                                    , aclsCanvasEvents.SecondPointInMapCoordinates.Y _
                                                    , aclsCurrentStandardUserDefinedModel.UserDefinedModel.AttributeIndexesForEachNode _
                                                    , acolLayerDesigns.CurrentLayerDesign.Layers _
                                                    , aclsStepForms.EditUserModel.CurrentAttributeIndex _
                                                    , aclsSpatialMapper _
                                                    , aTwoDViewerBitmap _
                                                    , aTwoDViewerGraphics _
                                                    , apbxPictureBox _
                                                    , aclsStepForms.EditUserModel.CurrentAttibuteColor _
                                                    , aclsStepForms.EditUserModel.PaintThroughAllLayers)
                            End If 'aclsCurrentStandardUserDefinedModel.IsStandardGrid
                        End If  'acolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel IsNot Nothing
                        ' Exit Sub skips the rectangle drawing and the block write below, so those
                        ' steps apply only to tools 1 to 4. The fill helper is given the bitmap,
                        ' graphics and picture box itself.
                        aclsCanvasEvents.EditingUserModelInProgress = False
                        Exit Sub
                End Select

                ' Node columns are 1-based, so column 1 starts at Xbegin. For example, with Xbegin
                ' = 100, XSize = 10 and XNodeStart = 4, X = 100 + 3 * 10 = 130.
                PaintBucketRectangle.X = .Xbegin + (XNodeStart - 1) * .XSize
                PaintBucketRectangle.Y = .Ybegin + (YNodeStart - 1) * .YSize

                ' The end column is inclusive, so the count is end - start + 1. Columns 4..6 give
                ' a width of 3 * 10 = 30, so the rectangle spans 130 to 160.
                PaintBucketRectangle.Width = .XSize * (XNodeEnd - XNodeStart + 1)
                PaintBucketRectangle.Height = .YSize * (YNodeEnd - YNodeStart + 1)
            End With 'ENDOF With aclsCurrentStandardUserDefinedModel.GridDefinition

            ' The screen is updated using the attribute colour, and the model below is updated
            ' using the attribute index. Both come from EditUserModel, so the picture matches the
            ' stored data only while the two stay in step.
            aclsSpatialMapper.DrawARectangleOnACurrentBitmapWithItsAssociatedGraphicsCanvas( _
                aTwoDViewerBitmap _
                , aTwoDViewerGraphics _
                , PaintBucketRectangle _
                , apbxPictureBox _
                , aclsStepForms.EditUserModel.CurrentAttibuteColor)
            ' The same clipped bounds used for the rectangle are written into the geobayesian
            ' model. PaintThroughAllLayers is passed through, so that method decides which layers
            ' receive the index.
            If aclsCurrentStandardUserDefinedModel.IsGeobayesian Then
                aclsCurrentStandardUserDefinedModel.GeobayesianModel.SetBlockOfNodesToSingleAttributeIndex( _
                                    XNodeStart _
                                    , XNodeEnd _
                                    , YNodeStart _
                                    , YNodeEnd _
                                    , acolLayerDesigns.CurrentLayerDesign.Layers _
                                    , aclsStepForms.EditUserModel.CurrentAttributeIndex _
                                    , aclsStepForms.EditUserModel.PaintThroughAllLayers)
            End If 'IF aclsCurrentStandardUserDefinedModel.isGeobayesian
            ' This is an independent test, like the one above. A model flagged as both geobayesian
            ' and standard grid has the block written twice, once per model.
            If aclsCurrentStandardUserDefinedModel.IsStandardGrid Then
                aclsCurrentStandardUserDefinedModel.UserDefinedModel.SetBlockOfNodesToSingleAttributeIndex( _
                                    XNodeStart _
                                    , XNodeEnd _
                                    , YNodeStart _
                                    , YNodeEnd _
                                    , acolLayerDesigns.CurrentLayerDesign.Layers _
                                    , aclsStepForms.EditUserModel.CurrentAttributeIndex _
                                    , aclsStepForms.EditUserModel.PaintThroughAllLayers)

            End If 'aclsCurrentStandardUserDefinedModel.IsStandardGrid
        End If

    End Sub 'ControlModelEditing

End Class
