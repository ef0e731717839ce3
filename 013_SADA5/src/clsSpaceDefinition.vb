Option Strict Off
Option Explicit On
Public Class clsSpaceDefinition

    'Qualities:
    '1.  One or more polygons.
    '2.  An arbitary but finite vertical extent.

    Private mcolPolygonLevels As colPolygonLevels
    Private msName As String 'Name of the cooke cutter shape

    ''' <summary>
    ''' The caller's structure is renamed and marked Grouped before cloning, so every level receives
    ''' the unique name and the grouped flag.
    ''' </summary>
    Public Sub AddCookieCutterShape(ByRef aclsPolygonStructure As clsPolygonStructure, ByRef asCurrentPolygonLevelZValue As String)

        Dim clsPolygonLevel As clsPolygonLevel
        Dim clsPolygon As clsPolygonStructure
        Dim sCookieCutShapeName As String

        'Makes certain that a new cookie cutter shape has a unique name
        sCookieCutShapeName = ValidCookieCutterShapeName(aclsPolygonStructure.Name)
        aclsPolygonStructure.Name = sCookieCutShapeName

        ' Set before the loop so each clone carries it.
        aclsPolygonStructure.Grouped = True

        For Each clsPolygonLevel In PolygonLevels
            aclsPolygonStructure.Clone(clsPolygon)
            clsPolygonLevel.CollectionOfPolygonsAtThisLevel.AddAnExistingPolygonStructureToTheCollection(clsPolygon)
        Next

    End Sub

    Public Sub ChangeTheNameOfACookieCutterShape(ByRef asOldName As String, ByRef asNewName As String, ByRef abOk As Boolean)

        Dim clsPolygon As clsPolygonStructure
        Dim clsPolygonLevel As clsPolygonLevel
        Dim clsExistingPolygon As clsPolygonStructure

        ' A name different from the one asked for means asNewName is already used at some level.
        ' Renaming a shape to its own name is rejected for the same reason.
        If ValidCookieCutterShapeName(asNewName) <> asNewName Then
            abOk = False
            Exit Sub
        End If

        ' Levels without the shape are skipped, and abOk is True only if at least one level was renamed.
        abOk = False
        On Error Resume Next
        For Each clsPolygonLevel In PolygonLevels
            clsExistingPolygon = clsPolygonLevel.CollectionOfPolygonsAtThisLevel.Item(asOldName)
            If Not clsExistingPolygon Is Nothing Then
                clsExistingPolygon.Clone(clsPolygon)
                clsPolygon.Name = asNewName
                clsPolygonLevel.CollectionOfPolygonsAtThisLevel.Remove(asOldName)
                clsPolygonLevel.CollectionOfPolygonsAtThisLevel.AddAnExistingPolygonStructureToTheCollection(clsPolygon)
                abOk = True
            End If
        Next clsPolygonLevel

    End Sub

    Public Sub Clone(ByRef aclsSpaceDefinition As clsSpaceDefinition)

        Dim lIndex As Integer
        Dim clsPolygonLevel As clsPolygonLevel
        Dim clsClonedPolygonLevel As clsPolygonLevel
        Dim clsPolygon As clsPolygonStructure
        Dim clsClonedPolygon As clsPolygonStructure
        Dim colPolygons As colPolygons

        aclsSpaceDefinition = New clsSpaceDefinition
        aclsSpaceDefinition.Name = msName

        For Each clsPolygonLevel In mcolPolygonLevels
            colPolygons = New colPolygons
            For Each clsPolygon In clsPolygonLevel.CollectionOfPolygonsAtThisLevel
                clsPolygon.Clone(clsClonedPolygon)
                colPolygons.AddAnExistingPolygonStructureToTheCollection(clsClonedPolygon)
            Next
            ' Each level keeps its name, the key of the level collection.
            clsClonedPolygonLevel = New clsPolygonLevel
            clsClonedPolygonLevel.Name = clsPolygonLevel.Name
            clsClonedPolygonLevel.ZValue = clsPolygonLevel.ZValue
            clsClonedPolygonLevel.NumberOfLocks = clsPolygonLevel.NumberOfLocks
            clsClonedPolygonLevel.CollectionOfPolygonsAtThisLevel = colPolygons
            aclsSpaceDefinition.PolygonLevels.AddExistingPolygonLevel(clsClonedPolygonLevel)
        Next clsPolygonLevel

    End Sub

    ''' <summary>
    ''' Adds the shape only to levels that lack a polygon of that name. Levels that already have one
    ''' are left untouched.
    ''' </summary>
    Public Sub CookieCutShapeThroughAllLayers(ByRef aclsPolygonStructure As clsPolygonStructure)

        On Error Resume Next

        Dim clsPolygonLevel As clsPolygonLevel
        Dim clsPolygon As clsPolygonStructure

        For Each clsPolygonLevel In PolygonLevels
            clsPolygon = clsPolygonLevel.CollectionOfPolygonsAtThisLevel.Item(aclsPolygonStructure.Name)
            If clsPolygon Is Nothing Then
                aclsPolygonStructure.Clone(clsPolygon)
                clsPolygonLevel.CollectionOfPolygonsAtThisLevel.AddAnExistingPolygonStructureToTheCollection(clsPolygon)
            End If
        Next clsPolygonLevel

    End Sub

    ''' <summary>
    ''' Levels without the shape are skipped by On Error Resume Next. The caller's reference is set
    ''' to Nothing through ByRef.
    ''' </summary>
    Public Sub DeleteCookieCutterShape(ByRef aclsPolygonStructure As clsPolygonStructure)

        'Deletes a cookie cutter shape in all of the vertical layers of the space definition

        On Error Resume Next

        Dim clsPolygonLevel As clsPolygonLevel

        For Each clsPolygonLevel In PolygonLevels
            clsPolygonLevel.CollectionOfPolygonsAtThisLevel.Remove(aclsPolygonStructure.Name)
        Next

        aclsPolygonStructure = Nothing

    End Sub

    ''' <summary>
    ''' The level whose ZValue equals the parsed asCurrentPolygonLevelZValue is skipped. The string
    ''' must convert with CDbl or the loop raises an error.
    ''' </summary>
    Public Sub EditCookieCutterShape(ByRef aclsPolygonStructure As clsPolygonStructure, ByRef asCurrentPolygonLevelZValue As String)
        'This sub replaces the polygon at every vertical level of the space definition other than the current one
        'with the shape as defined in aclsPolygonStructure

        Dim clsPolygonLevel As clsPolygonLevel
        Dim clsPolygonStructure As clsPolygonStructure
        Dim sName As String

        sName = aclsPolygonStructure.Name

        For Each clsPolygonLevel In PolygonLevels
            If clsPolygonLevel.ZValue <> CDbl(asCurrentPolygonLevelZValue) Then
                ' Removing before adding keeps a single polygon per name at each level.
                clsPolygonLevel.CollectionOfPolygonsAtThisLevel.Remove(sName)
                aclsPolygonStructure.Clone(clsPolygonStructure)
                clsPolygonLevel.CollectionOfPolygonsAtThisLevel.AddAnExistingPolygonStructureToTheCollection(clsPolygonStructure)
            End If
        Next clsPolygonLevel

    End Sub

    Public ReadOnly Property NumberOfPolygonLevels() As Integer
        Get
            NumberOfPolygonLevels = mcolPolygonLevels.Count
        End Get
    End Property
    Public Property PolygonLevels() As colPolygonLevels
        Get
            PolygonLevels = mcolPolygonLevels
        End Get
        Set(ByVal Value As colPolygonLevels)
            mcolPolygonLevels = Value
        End Set
    End Property

    ''' <summary>
    ''' Counts a shape once per level it appears in, so a 4-line shape in 3 levels adds 12.
    ''' </summary>
    Public ReadOnly Property TotalNumberOfLineSegments() As Integer
        Get
            Dim clsPolygonLevel As clsPolygonLevel
            Dim clsPolygon As clsPolygonStructure

            TotalNumberOfLineSegments = 0

            For Each clsPolygonLevel In mcolPolygonLevels
                For Each clsPolygon In clsPolygonLevel.CollectionOfPolygonsAtThisLevel
                    TotalNumberOfLineSegments = TotalNumberOfLineSegments + clsPolygon.NumberOfLines
                Next
            Next clsPolygonLevel
        End Get
    End Property

    Public Property Name() As String
        Get
            Name = msName
        End Get
        Set(ByVal Value As String)
            msName = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the requested name unchanged when no level uses it. Otherwise it appends an
    ''' increasing index to the name already tried. If "Pond" is taken the next try is "Pond 1", and
    ''' if that is also taken the next is "Pond 1 2".
    ''' </summary>
    Private Function ValidCookieCutterShapeName(ByRef asRequestedName As String) As String
        ' Returns a non-diplicated name for a cookie cutter shape
        ' to eliminate confusion, there is only one name that identifies
        ' a cookie cutter shape regardless of how many vertical levels it is
        ' cutting across.  Names that exist must be checked for duplicity and
        ' a new unique name found for this cookie cutter shape.

        On Error Resume Next

        Dim bFound As Boolean
        Dim bExistsAtLeastOnce As Boolean
        Dim clsPolygonLevel As clsPolygonLevel
        Dim clsPolygon As clsPolygonStructure
        Dim lIndex As Integer
        Dim sTestName As String

        'Initialize
        ValidCookieCutterShapeName = asRequestedName

        'asRequestedName may not be unique
        '1. Check to see if there is a polygon by that name
        sTestName = asRequestedName
        lIndex = 0
        bFound = False
        Do Until bFound
            bExistsAtLeastOnce = False
            ' Search for this name in each level
            ' If it exists in any level, then append the lIndex to the end of sTestName and try again
            For Each clsPolygonLevel In PolygonLevels
                clsPolygon = clsPolygonLevel.CollectionOfPolygonsAtThisLevel.Item(sTestName)
                If Not clsPolygon Is Nothing Then
                    'It exists!
                    bExistsAtLeastOnce = True
                    Exit For
                End If
            Next clsPolygonLevel
            If bExistsAtLeastOnce Then
                'Try to make it unique by adding an unique index to the end of this name and go through the process again
                lIndex = lIndex + 1
                sTestName = sTestName & " " & CStr(lIndex)
            End If
            bFound = Not bExistsAtLeastOnce
        Loop

        ValidCookieCutterShapeName = sTestName
    End Function

    ''' <summary>
    ''' OpenMode.Output replaces any existing file. File number 1 is fixed, so no other file may
    ''' hold that number open while this runs.
    ''' </summary>
    Public Sub WriteMySelfToAnAsciiFile(ByRef asAsciiFileName As String)

        Dim clsLevel As clsPolygonLevel
        Dim clsPolygonStructure As clsPolygonStructure
        Dim lVertexNumber As Integer

        FileOpen(1, asAsciiFileName, OpenMode.Output)
        PrintLine(1, Name)
        PrintLine(1, "Number Of Vertical Levels = " & CStr(NumberOfPolygonLevels))

        For Each clsLevel In PolygonLevels
            For Each clsPolygonStructure In clsLevel.CollectionOfPolygonsAtThisLevel
                'Write each polygon separately
                PrintLine(1, "Polygon " & clsPolygonStructure.Name & " has " & CStr(clsPolygonStructure.NumberOfLines) & "vertices (x,y).")
                ' Vertices are indexed from 1 to NumberOfLines. Each is written as a quoted
                ' "(x,y)" pair formatted with CStr.
                For lVertexNumber = 1 To clsPolygonStructure.NumberOfLines
                    PrintLine(1, """(" & CStr(clsPolygonStructure.FirstX(lVertexNumber)) & "," & CStr(clsPolygonStructure.FirstY(lVertexNumber)) & ")""")
                Next
            Next
        Next clsLevel

        FileClose(1)

    End Sub
    ''' <summary>
    ''' Each line is passed the file name and added through HTMLOutput. Levels and polygons are
    ''' written in collection order.
    ''' </summary>
    Public Sub WriteMyselfToAnHTMLFile(ByRef asHTMLFileName As String)
        'Outputs a space definition
        'Layer #
        '  Polygon #
        '  Polygon #

        Dim lIndex As Integer
        Dim clsLevel As clsPolygonLevel
        Dim clsPolygonStructure As clsPolygonStructure
        Dim lVertexNumber As Integer
        Dim HTMLOutput As New HTMLFunctions.HTMLOutput

        HTMLOutput.AddLineOfText(asHTMLFileName, "Name = " & Name, 3, True, False, True, False)
        HTMLOutput.AddLineOfText(asHTMLFileName, "Number Of Vertical Levels = " & CStr(NumberOfPolygonLevels), 3, True, False, True, False)

        For Each clsLevel In PolygonLevels
            For Each clsPolygonStructure In clsLevel.CollectionOfPolygonsAtThisLevel
                'Write each polygon separately
                HTMLOutput.AddLineOfText(asHTMLFileName, "Polygon " & clsPolygonStructure.Name & " has " & CStr(clsPolygonStructure.NumberOfLines) & "vertices (x,y).", 0, True, False, False, False)
                For lVertexNumber = 1 To clsPolygonStructure.NumberOfLines
                    HTMLOutput.AddLineOfText(asHTMLFileName, "(" & CStr(clsPolygonStructure.FirstX(lVertexNumber)) & "," & CStr(clsPolygonStructure.FirstY(lVertexNumber)) & ")", 0, True, False, False, False)
                Next
            Next
        Next clsLevel

    End Sub

    ''' <summary>
    ''' Creates an empty level collection, so NumberOfPolygonLevels is 0 and the loops run no passes
    ''' until levels are added.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        mcolPolygonLevels = New colPolygonLevels

    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

End Class
