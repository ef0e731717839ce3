''' <summary>
''' Wraps a 3D-viewer GIS structure object, which the constructor creates and the class holds for
''' its lifetime, and also implements that object's own interface so callers can use a layer either
''' way. Most interface members forward straight to the held object, while layer bookkeeping such as
''' file name, extents, points, selection and layer type stays in local fields. ShowLayer,
''' LayerColor and MyTemporaryFileName write both places: the local field and the viewer object.
''' File data takes this path: ExtractGISLayerToTempFileRightOutOfGISTable writes a record's stored
''' file to a temporary path, MyTemporaryFileName hands that path to the viewer as its DXFFile, and
''' TranslateFor3dViewerStructures then has the viewer translate it.
''' </summary>
Public Class clsGISInternal
    Implements ThreeD.clsGISStructurePrint
    Dim mclsGISPrintToCommunicateWith3dViewer As ThreeD.clsGISStructurePrint 'Instance of C++ class for communicating with the 3d Viewer
    ''' <summary>
    ''' Local flag set only through the Translated property; it is separate from the viewer's own
    ''' state read by ThreeDImplementation_Translated.
    ''' </summary>
    Private mbTranslated As Boolean
    ''' <summary>
    ''' Assigning Nothing to a Color structure gives its default value, so until LayerColor is set
    ''' the colour's ARGB value is 0.
    ''' </summary>
    Dim mLayerColor As System.Drawing.Color = Nothing
    ''' <summary>
    ''' These extents are local points and are independent of MinX, MaxX, MinY and MaxY, which are
    ''' read from the viewer object.
    ''' </summary>
    Dim mMinimumExtent As New clsPoint
    Dim mMaximumExtent As New clsPoint
    Dim msFileName As String
    Dim mbShowLayer As Boolean
    Dim mlIndex As Integer
    Dim mcolPoints As colPoints = New colPoints
    Public LineArray() As Double
    Dim mlGISLayerType As Integer
    ''' <summary>
    ''' Fixed layer-type codes exposed read-only below; GISLayerType is a plain Integer and is not
    ''' checked against them.
    ''' </summary>
    Private mlDataeXchangeFormat As Integer = 1
    Private mlShapeFile As Integer = 2
    Private mlOrthoQuad As Integer = 3
    Private mclsShape As New clsShape()
    Private mclsOrthoQuadData As New clsOrthoQuadData()
    Dim mbSelected As Boolean
    Private mdDrawWidth As Double = 1
    Private mlSADAResult As Integer = 4
    Public MyIndexInSADAFileTable As Integer
    Private msMyTemporaryFileName As String

    ''' <summary>
    ''' Declared to fulfil the interface's NewDXFFile event.
    ''' </summary>
    Public Event ThreeDImplementation_NewDXFFile As ThreeD.__clsGISStructurePrint_NewDXFFileEventHandler Implements ThreeD.clsGISStructurePrint.NewDXFFile
Public Sub ExtractGISLayerToTempFileRightOutOfGISTable(ByRef aTableWithPointerAtCorrectRecord As DAO.Recordset, ByRef asTemporaryFilename As String, ByRef abOk As Boolean)
    
    ' Resume Next lets Kill fail silently when no earlier temporary file exists, so the extraction
    ' still runs on the first call.
    On Error Resume Next
    
    Kill(asTemporaryFilename)
    ' The record must already be positioned by the caller; the layer's file is read from its
    ' "TheFile" field.
    Dim fld As DAO.Field = aTableWithPointerAtCorrectRecord.Fields("TheFile")
    abOk = modModelExtractionCode.extractResultToFile(asTemporaryFilename, fld)
End Sub
Property MyTemporaryFileName() As String
    Get
        MyTemporaryFileName = msMyTemporaryFileName
    End Get
    Set(ByVal sTempFileName As String)
        ' Both the local copy and the viewer's DXFFile change together, so the viewer is pointed
        ' at the new file before any Translate call.
        msMyTemporaryFileName = sTempFileName
        mclsGISPrintToCommunicateWith3dViewer.DXFFile = sTempFileName
    End Set
End Property
Public Function TranslateFor3dViewerStructures() 'This can be called once and reused when there is a new NewDXFFile Event Allowing it to be run faster than it could run otherwise
    ' The stored temporary path is pushed again before translating, so the viewer translates the
    ' file last assigned through MyTemporaryFileName.
    mclsGISPrintToCommunicateWith3dViewer.DXFFile = msMyTemporaryFileName
    ' Declared without a return type, so the function returns Nothing; callers get no result from
    ' it.
    mclsGISPrintToCommunicateWith3dViewer.Translate()
End Function
Property Translated() As Boolean
    Get
        Translated = mbTranslated
    End Get
    Set(ByVal Value As Boolean)
        mbTranslated = Value
    End Set
End Property
Property DrawWidth() As Double
    Get
        DrawWidth = mdDrawWidth
    End Get
    Set(ByVal Value As Double)
        mdDrawWidth = Value
    End Set
End Property
''' <summary>
''' Returns the bare file name, e.g. a path ending in "roads.dxf" gives "roads".
''' </summary>
Function FileNameWithoutPath() As String
    ' In Visual Basic a Nothing string equals "", so an unset file name also takes the empty
    ' branch.
    If msFileName <> "" Then
        FileNameWithoutPath = System.IO.Path.GetFileNameWithoutExtension(msFileName)
    Else
        FileNameWithoutPath = ""
    End If
End Function
Property Selected() As Boolean
    Get
        Selected = mbSelected
    End Get
    Set(ByVal bSelected As Boolean)
        mbSelected = bSelected
    End Set
End Property
Property OrthoQuadData() As clsOrthoQuadData
    Get
        OrthoQuadData = mclsOrthoQuadData
    End Get
    Set(ByVal clsOrthoQuadData As clsOrthoQuadData)
        mclsOrthoQuadData = clsOrthoQuadData
    End Set
End Property
Property Shape() As clsShape
    Get
        Shape = mclsShape
    End Get
    Set(ByVal clsShape As clsShape)
        mclsShape = clsShape
    End Set
End Property
ReadOnly Property SADAResult() As Integer
    Get
        SADAResult = mlSADAResult
    End Get
End Property
ReadOnly Property DataeXchangeFormat() As Integer
    Get
        DataeXchangeFormat = mlDataeXchangeFormat
    End Get
End Property
ReadOnly Property ShapeFile() As Integer
    Get
        ShapeFile = mlShapeFile
    End Get
End Property
ReadOnly Property OrthoQuad() As Integer
    Get
        OrthoQuad = mlOrthoQuad
    End Get
End Property
Property GISLayerType() As Integer
    Get
        GISLayerType = mlGISLayerType
    End Get
    Set(ByVal alGISLayerType As Integer)
        mlGISLayerType = alGISLayerType
    End Set
End Property
Public Sub New()
    mclsGISPrintToCommunicateWith3dViewer = New ThreeD.clsGISStructurePrint()
End Sub
''' <summary>
''' The index parameter is untyped, so any value is passed as an Object to the point collection's
''' indexer.
''' </summary>
Default Public ReadOnly Property Point(ByVal alIndex) As Object
    Get
        Point = mcolPoints(alIndex)
    End Get
End Property
''' <summary>
''' Key handling for alIndex is left to colPoints.Add.
''' </summary>
Public Sub AddPoint(ByRef aclsPoint As clsPoint, ByRef alIndex As Integer)
    mcolPoints.Add(aclsPoint, alIndex)
End Sub
Public Sub RemovePoint(ByRef alIndex As Integer)
    mcolPoints.Remove(alIndex)
End Sub
Property Index() As Integer
    Get
        Index = mlIndex
    End Get
    Set(ByVal Value As Integer)
        mlIndex = Value
    End Set
End Property

Property ShowLayer() As Boolean
    Get
        ShowLayer = mbShowLayer
    End Get
    Set(ByVal Value As Boolean)
        mbShowLayer = Value
        ' Unlike the LayerOn setter below, this also updates the local flag that LayerOn's getter
        ' reads.
        mclsGISPrintToCommunicateWith3dViewer.LayerOn = Value
    End Set
End Property
Property FileName() As String
    Get
        FileName = msFileName
    End Get
    Set(ByVal sFileName As String)
        msFileName = sFileName
    End Set
End Property
Property MaximumExtent() As clsPoint
    Get
        MaximumExtent = mMaximumExtent
    End Get
    Set(ByVal Value As clsPoint)
        mMaximumExtent = Value
    End Set
End Property
Property MinimumExtent() As clsPoint
    Get
        MinimumExtent = mMinimumExtent
    End Get
    Set(ByVal Value As clsPoint)
        mMinimumExtent = Value
    End Set
End Property
Property LayerColor() As System.Drawing.Color
    Get
        LayerColor = mLayerColor
    End Get
    Set(ByVal Value As System.Drawing.Color)
        Dim lcc As New clsColorConversion
        mLayerColor = Value
        ' The viewer receives the colour converted from .NET ARGB form by clsColorConversion,
        ' while the .NET Color is kept locally.
        mclsGISPrintToCommunicateWith3dViewer.LayerColor = lcc.ConvertARGBValuesToRGBValues(Value.ToArgb)
        lcc = Nothing
    End Set
End Property

Property AlphaforTransparency() As Double Implements ThreeD.clsGISStructurePrint.AlphaforTransparency
    Get
        ' Always reports 1 and discards any assigned value, so transparency cannot be changed
        ' through this class.
        AlphaforTransparency = 1
    End Get
    Set(ByVal Value As Double)
    End Set
End Property
Public Property ThreeDImplementation_LayerColor() As Integer Implements ThreeD.clsGISStructurePrint.LayerColor
    Get
        Dim lcc As New clsColorConversion
        ' Converts the stored .NET colour on each read, so the value reflects the last LayerColor
        ' assignment.
        ThreeDImplementation_LayerColor = lcc.ConvertARGBValuesToRGBValues(mLayerColor.ToArgb)
        lcc = Nothing
    End Get
    Set(ByVal Value As Integer)
        ' Writes only the viewer's colour; mLayerColor and therefore this getter keep their
        ' previous value.
        mclsGISPrintToCommunicateWith3dViewer.LayerColor = Value
    End Set
End Property

Public Property LayerOn() As Boolean Implements ThreeD.clsGISStructurePrint.LayerOn
  Get
   ' Reads the local flag, while the setter writes only the viewer, so a value set here is not
   ' seen by this getter unless ShowLayer also sets it.
   LayerOn = mbShowLayer
   End Get
Set(ByVal Value As Boolean)
    mclsGISPrintToCommunicateWith3dViewer.LayerOn = Value
End Set
End Property
Public Property bOpenGLDisplayListSetUp() As Boolean Implements ThreeD.clsGISStructurePrint.bOpenGLDisplayListSetUp
    Get
        bOpenGLDisplayListSetUp = mclsGISPrintToCommunicateWith3dViewer.bOpenGLDisplayListSetUp
    End Get
    Set(ByVal Value As Boolean)
        mclsGISPrintToCommunicateWith3dViewer.bOpenGLDisplayListSetUp = Value
    End Set
End Property
Sub DrawMap() Implements ThreeD.clsGISStructurePrint.DrawMap
    mclsGISPrintToCommunicateWith3dViewer.DrawMap()
End Sub
Public Property DXFFile() As String Implements ThreeD.clsGISStructurePrint.DXFFile
    Get
        DXFFile = mclsGISPrintToCommunicateWith3dViewer.DXFFile
    End Get
    Set(ByVal Value As String)
        mclsGISPrintToCommunicateWith3dViewer.DXFFile = Value
    End Set
  End Property
  Function getbApplyElevationMap() As Boolean Implements ThreeD.clsGISStructurePrint.getbApplyElevationMap
      getbApplyElevationMap = mclsGISPrintToCommunicateWith3dViewer.getbApplyElevationMap
End Function
Public Property KeyforClsGISStructurePrintsIAmIn() As String Implements ThreeD.clsGISStructurePrint.KeyforClsGISStructurePrintsIAmIn
    Get
        KeyforClsGISStructurePrintsIAmIn = mclsGISPrintToCommunicateWith3dViewer.KeyforClsGISStructurePrintsIAmIn
    End Get
    Set(ByVal Value As String)
        mclsGISPrintToCommunicateWith3dViewer.KeyforClsGISStructurePrintsIAmIn = Value
    End Set
End Property
ReadOnly Property MaxX() As Double Implements ThreeD.clsGISStructurePrint.MaxX
    Get
        MaxX = mclsGISPrintToCommunicateWith3dViewer.MaxX
    End Get
End Property

ReadOnly Property MaxY() As Double Implements ThreeD.clsGISStructurePrint.MaxY
   Get
    MaxY = mclsGISPrintToCommunicateWith3dViewer.MaxY
End Get
End Property
ReadOnly Property MinX() As Double Implements ThreeD.clsGISStructurePrint.MinX
   Get
       MinX = mclsGISPrintToCommunicateWith3dViewer.MinX
End Get
End Property
ReadOnly Property MinY() As Double Implements ThreeD.clsGISStructurePrint.MinY
   Get
       MinY = mclsGISPrintToCommunicateWith3dViewer.MinY
End Get
End Property
Property PictureBox() As Object Implements ThreeD.clsGISStructurePrint.PictureBox
    Get
        PictureBox = mclsGISPrintToCommunicateWith3dViewer.PictureBox
    End Get
    Set(ByVal objpbx As Object)
        mclsGISPrintToCommunicateWith3dViewer.PictureBox = objpbx
    End Set
End Property

   Sub PrintMap(ByRef objPrinter As Object, ByRef xMin As Double, ByRef xMax As Double, ByRef yMin As Double, ByRef yMax As Double, ByRef ClipXMin As Double, ByRef ClipXMax As Double, ByRef ClipYMin As Double, ByRef ClipYMax As Double) Implements ThreeD.clsGISStructurePrint.PrintMap
       mclsGISPrintToCommunicateWith3dViewer.PrintMap(objPrinter, xMin, xMax, yMin, yMax, ClipXMin, ClipXMax, ClipYMin, ClipYMax)
End Sub
   Sub PrintorDraw(ByRef X As System.Array, ByRef n As Integer, ByRef pbx As Object, ByRef BorderColor As Integer, ByRef FillColor As Integer, Optional ByRef bPrint As Boolean = False, Optional ByRef xMin As Double = 0, Optional ByRef xMax As Double = 0, Optional ByRef yMin As Double = 0, Optional ByRef yMax As Double = 0, Optional ByRef ClipXMin As Double = 0, Optional ByRef ClipXMax As Double = 0, Optional ByRef ClipYMin As Double = 0, Optional ByRef ClipYMax As Double = 0, Optional ByRef PenStyle As Integer = 0, Optional ByRef nWidth As Integer = 0, Optional ByRef Fillmode As Integer = 2) Implements ThreeD.clsGISStructurePrint.PrintorDraw
        ' All arguments, including the optional ones with their defaults, go to the viewer
        ' unchanged and ByRef, so any changes it makes reach the caller.
        mclsGISPrintToCommunicateWith3dViewer.PrintorDraw(X, n, pbx, BorderColor, FillColor, bPrint, xMin, xMax, yMin, yMax, ClipXMin, ClipXMax, ClipYMin, ClipYMax, PenStyle, nWidth, Fillmode)
End Sub
Sub setbApplyElevationMap(ByRef inData As Boolean) Implements ThreeD.clsGISStructurePrint.setbApplyElevationMap
    mclsGISPrintToCommunicateWith3dViewer.setbApplyElevationMap(inData)
End Sub
Sub Translate() Implements ThreeD.clsGISStructurePrint.Translate
    mclsGISPrintToCommunicateWith3dViewer.Translate()
End Sub
    Public ReadOnly Property ThreeDImplementation_Translated() As Boolean Implements ThreeD.clsGISStructurePrint.Translated
        Get
            ' Reports the viewer's own translation state, which can differ from the local
            ' Translated flag.
            ThreeDImplementation_Translated = mclsGISPrintToCommunicateWith3dViewer.Translated
        End Get
    End Property
Sub WriteOpenGL(ByRef overrideColor As Boolean, Optional ByRef lngColorIfOverride As Integer = 0) Implements ThreeD.clsGISStructurePrint.WriteOpenGL
mclsGISPrintToCommunicateWith3dViewer.WriteOpenGL(overrideColor, lngColorIfOverride)
End Sub

Public Property Z() As Double Implements ThreeD.clsGISStructurePrint.Z
    Get
        Z = mclsGISPrintToCommunicateWith3dViewer.Z
    End Get
    Set(ByVal Value As Double)
        mclsGISPrintToCommunicateWith3dViewer.Z = Value
    End Set
End Property
End Class
