Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module modGraphicFunctionsLibrary

    ''' <summary>
    ''' Shows the picture in the map's 3D viewer instead of the 2D view: the titles, the sample
    ''' points (values and include flags, depths taken as positive downward) and the block grid of
    ''' aclsGeospatialParameters with the layer tops as its Z levels. The viewer asks the map viewer
    ''' for the block values of the current picture (its NeedArrays events) once the grid is set;
    ''' point pictures pass a single block spanning the data, which holds no values
    ''' (abTheGridHoldsModelValues False). The workspace's elevation models go to the viewer as
    ''' elevation grids, one value per block centre, under their model names. Saved views go to
    ''' the open workspace file.
    ''' </summary>
    Public Sub UseTheThreeDViewer(ByRef alPictureContent As Integer, ByRef aTheMap As clsMapStructure, ByRef abTheGridHoldsModelValues As Boolean, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef adPointValues() As Double, ByRef abIncludePoint() As Boolean, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef acolElevationModels As colElevationModels, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef adbSADAFile As DAO.Database)

        Dim lobjViewer As Object
        Dim lobjViewHolder As Object
        Dim ldZLevels() As Double
        Dim llLayer As Integer
        Dim llNumberOfX As Integer
        Dim llNumberOfY As Integer
        Dim ldXBegin As Double
        Dim ldYBegin As Double
        Dim ldXDelta As Double
        Dim ldYDelta As Double
        Dim ldMinimumToView As Double
        Dim ldMaximumToView As Double
        Dim lbTreatZAsDepth As Boolean = True
        Dim lbRetainCurrentView As Boolean
        Dim lbUpdateViewToDefault As Boolean
        Dim ldTwiddle As Double = 0.0#
        Dim lsText As String
        Dim lsGroupName As String = "Default"
        Dim lbEnsureTable As Boolean = True
        Dim lclsLayer As clsLayer
        Dim lclsElevation As clsSimpleSpatialModelResult
        Dim lobjSee3D As ThreeD.See3D
        Dim ldElevations(,) As Double
        Dim llRow As Integer
        Dim llColumn As Integer
        Dim llColor As Integer = RGB(160, 120, 80)
        Dim lbUpdateDisplayNow As Boolean = False

        If aTheMap.The3dViewer Is Nothing Then Exit Sub
        lobjViewer = aTheMap.The3dViewer

        aTheMap.The3dViewer.Visible = True
        If TypeOf aTheMap.TheForm Is frmMap Then
            CType(aTheMap.TheForm, frmMap).pbxTwoDViewer.Visible = False
        End If

        ' Views saved from the viewer are kept in the workspace file.
        If Not adbSADAFile Is Nothing And TypeOf aTheMap.TheForm Is frmMap Then
            lobjViewHolder = aTheMap.TheForm
            lobjViewer.setToViewDBMode(lobjViewHolder, lbEnsureTable)
        End If

        lsText = aTheMap.Maintitle
        lobjViewer.set_Maintitle(lsText)
        lobjViewer.XAxisTitle = aTheMap.XAxisTitle
        lobjViewer.YAxisTitle = aTheMap.YAxisTitle
        lobjViewer.ZAxisTitle = "Depth"

        ' The sample points, shown whatever the grid holds.
        lobjViewer.deletePointGroups()
        If Not (adX Is Nothing Or adY Is Nothing Or adZ Is Nothing Or adPointValues Is Nothing Or abIncludePoint Is Nothing) Then
            lobjViewer.addPointsSpecifyInclude(adX, adY, adZ, adPointValues, lbTreatZAsDepth, abIncludePoint, lsGroupName)
        End If

        ' The Z levels are the layer tops and the bottom of the last layer; without layers, the
        ' vertical extent of the site.
        If Not aclsGeospatialParameters.Layers Is Nothing AndAlso aclsGeospatialParameters.Layers.NumberOfLayers > 0 Then
            ReDim ldZLevels(aclsGeospatialParameters.Layers.NumberOfLayers)
            llLayer = 0
            For Each lclsLayer In aclsGeospatialParameters.Layers
                ldZLevels(llLayer) = lclsLayer.ZMinimum
                ldZLevels(llLayer + 1) = lclsLayer.ZMaximum
                llLayer = llLayer + 1
            Next lclsLayer
        Else
            ReDim ldZLevels(1)
            ldZLevels(0) = aclsSiteBoundaries.VerticalMinimum
            ldZLevels(1) = aclsSiteBoundaries.VerticalMaximum
            If ldZLevels(1) <= ldZLevels(0) Then ldZLevels(1) = ldZLevels(0) + 1
        End If

        With aclsGeospatialParameters.GridDefinition
            llNumberOfX = .NumberOfX
            llNumberOfY = .NumberOfY
            ldXBegin = .Xbegin
            ldYBegin = .Ybegin
            ldXDelta = .XSize
            ldYDelta = .YSize
        End With
        ldMinimumToView = aTheMap.DataPlotMinimum
        ldMaximumToView = aTheMap.DataPlotMaximum
        lbUpdateViewToDefault = gbUseDefaultThreeDView
        lbRetainCurrentView = Not gbUseDefaultThreeDView

        lobjViewer.setupGrid(llNumberOfX, llNumberOfY, ldXBegin, ldYBegin, ldXDelta, ldYDelta, ldZLevels, ldMinimumToView, ldMaximumToView, lbTreatZAsDepth, lbRetainCurrentView, lbUpdateViewToDefault, ldTwiddle, ldTwiddle, ldTwiddle)

        ' The elevation models, each as a grid of its block values (layer 1) at the block centres.
        If acolElevationModels Is Nothing Then Exit Sub
        lobjSee3D = aTheMap.The3dViewer.getCView3D.getSee3D
        For Each lclsElevation In acolElevationModels
            lclsElevation.RecoverModelResults(adbSADAFile)
            If lclsElevation.ModelResultsHaveBeenRecovered Then
                With lclsElevation.BasicParameters.GridDefinition
                    llNumberOfX = .NumberOfX
                    llNumberOfY = .NumberOfY
                    ldXDelta = .XSize
                    ldYDelta = .YSize
                    ldXBegin = .Xbegin + ldXDelta / 2
                    ldYBegin = .Ybegin + ldYDelta / 2
                    ReDim ldElevations(llNumberOfX - 1, llNumberOfY - 1)
                    For llColumn = 1 To llNumberOfX
                        For llRow = 1 To llNumberOfY
                            ldElevations(llColumn - 1, llRow - 1) = lclsElevation.ModelResults(.BlockLocationInSingleArrayGivenRowAndColumnID(1, llRow, llColumn))
                        Next llRow
                    Next llColumn
                End With
                lsText = lclsElevation.BasicParameters.ModelResultsName
                lobjSee3D.addReplaceElevationGrid(lsText, llNumberOfX, ldXBegin, ldXDelta, llNumberOfY, ldYBegin, ldYDelta, ldElevations, llColor, lbUpdateDisplayNow)
            End If
        Next lclsElevation

    End Sub

End Module
