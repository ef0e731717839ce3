Option Strict Off
Option Explicit On
Partial Public Class colGISInternals

    ''' <summary>
    ''' Reads the text form of a shapefile that SHPFiles.ShapeTranslate writes (one value list a
    ''' line, single spaces, invariant numbers): the header (file code, length, version, shape type),
    ''' the bounding box, the record count, then per record its type, part and point counts, its box,
    ''' the part start indexes and one X Y Z M line per point. The records go into aclsShape and the
    ''' box into the two extents. Returns False when the file cannot be read.
    ''' </summary>
    Private Function ReadTempShapeFile(ByRef asTempShapeFileName As String, ByRef aclsMinimumExtent As clsPoint, ByRef aclsMaximumExtent As clsPoint, ByRef aclsShape As clsShape) As Boolean
        Dim lsLines() As String
        Dim lLine As Integer
        Dim ldValues() As Double
        Dim lRecord As Integer
        Dim lNumberOfRecords As Integer
        Dim lNumberOfParts As Integer
        Dim lNumberOfPoints As Integer
        Dim lIndex As Integer
        Dim lclsRecord As clsRecord
        Dim lbHasZ As Boolean
        Dim lbHasM As Boolean

        ReadTempShapeFile = False
        On Error GoTo ErrorHandler

        lsLines = System.IO.File.ReadAllLines(asTempShapeFileName)
        If aclsShape Is Nothing Then aclsShape = New clsShape
        If aclsMinimumExtent Is Nothing Then aclsMinimumExtent = New clsPoint
        If aclsMaximumExtent Is Nothing Then aclsMaximumExtent = New clsPoint

        ldValues = ShapeFileLineValues(lsLines(0))
        aclsShape.FileLength = CInt(ldValues(1))
        aclsShape.Version = CInt(ldValues(2))
        aclsShape.ShapeType = CInt(ldValues(3))

        ' Xmin Ymin Xmax Ymax Zmin Zmax Mmin Mmax, the order of the shape's Bounds slots.
        ldValues = ShapeFileLineValues(lsLines(1))
        For lIndex = 0 To 7
            aclsShape.Bounds(lIndex) = ldValues(lIndex)
        Next lIndex
        aclsMinimumExtent.X = ldValues(0)
        aclsMinimumExtent.Y = ldValues(1)
        aclsMinimumExtent.Z = ldValues(4)
        aclsMaximumExtent.X = ldValues(2)
        aclsMaximumExtent.Y = ldValues(3)
        aclsMaximumExtent.Z = ldValues(5)

        lNumberOfRecords = CInt(ShapeFileLineValues(lsLines(2))(0))
        aclsShape.NumOfRecs = lNumberOfRecords
        aclsShape.DimRecArray(lNumberOfRecords)

        lLine = 3
        For lRecord = 0 To lNumberOfRecords - 1
            lclsRecord = aclsShape.Records(lRecord)

            ldValues = ShapeFileLineValues(lsLines(lLine))
            lclsRecord.ShapeType = CInt(ldValues(0))
            lNumberOfParts = CInt(ldValues(1))
            lNumberOfPoints = CInt(ldValues(2))
            lclsRecord.PartNum = lNumberOfParts
            lclsRecord.PointNum = lNumberOfPoints
            ' Z values come with the Z types, M values with the Z and M types.
            lbHasZ = (lclsRecord.ShapeType = 11 Or lclsRecord.ShapeType = 13 Or lclsRecord.ShapeType = 15 Or lclsRecord.ShapeType = 18)
            lbHasM = lbHasZ Or (lclsRecord.ShapeType = 21 Or lclsRecord.ShapeType = 23 Or lclsRecord.ShapeType = 25 Or lclsRecord.ShapeType = 28)

            ldValues = ShapeFileLineValues(lsLines(lLine + 1))
            For lIndex = 0 To 3
                lclsRecord.Bounds(lIndex) = ldValues(lIndex)
            Next lIndex

            ldValues = ShapeFileLineValues(lsLines(lLine + 2))
            For lIndex = 0 To lNumberOfParts - 1
                lclsRecord.Parts(lIndex) = CInt(ldValues(lIndex))
            Next lIndex

            lclsRecord.RedimPointArray(lNumberOfPoints)
            For lIndex = 0 To lNumberOfPoints - 1
                ldValues = ShapeFileLineValues(lsLines(lLine + 3 + lIndex))
                lclsRecord.Points(lIndex).X = ldValues(0)
                lclsRecord.Points(lIndex).Y = ldValues(1)
                If lbHasZ Then lclsRecord.ZArray(lIndex) = ldValues(2)
                If lbHasM Then lclsRecord.MArray(lIndex) = ldValues(3)
            Next lIndex

            lLine = lLine + 3 + lNumberOfPoints
        Next lRecord

        ReadTempShapeFile = True
        Exit Function

ErrorHandler:
        ReadTempShapeFile = False
    End Function

    ''' <summary>
    ''' The numbers of one line of the translated shapefile; an empty line gives none.
    ''' </summary>
    Private Function ShapeFileLineValues(ByVal asLine As String) As Double()
        Dim lsParts() As String
        Dim ldValues() As Double
        Dim lIndex As Integer

        lsParts = asLine.Split(New Char() {" "c}, System.StringSplitOptions.RemoveEmptyEntries)
        ReDim ldValues(UBound(lsParts))
        For lIndex = 0 To UBound(lsParts)
            ldValues(lIndex) = Double.Parse(lsParts(lIndex), System.Globalization.CultureInfo.InvariantCulture)
        Next lIndex
        ShapeFileLineValues = ldValues
    End Function

End Class
