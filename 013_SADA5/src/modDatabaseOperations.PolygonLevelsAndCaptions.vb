' Saves polygon levels, their polygons and their captions into a DAO database, and reads the
' captions back. SavePolygonLevels drops and rebuilds the "Polygon Levels" table. Each level gets
' its own text column, and its values run down that column one per row. The rows are keyed by a
' numeric TableIndexer that is created up front. It then calls SavePolygonCaptions, which rebuilds
' a "Polygon Captions" table keyed by level name. ReadPolygonCaptions copies captions from that
' table onto the in-memory levels, building the table first if it is missing.
Option Strict Off
Option Explicit On
Imports DAO
Partial Module modDatabaseOperations
	
    ''' <summary>
    ''' Seeks the Miscellaneous row whose TableIndexer is 2 and overwrites its Value with the
    ''' contaminant count. The code does not check NoMatch, so it assumes that row already exists.
    ''' </summary>
    Public Sub UpdateMiscellaneousAfterDataEditing(ByRef adbSADAFile As DAO.Database, ByRef alNumberOfContaminants As Integer)
        Dim lrsMiscellaneous As DAO.Recordset = adbSADAFile.OpenRecordset("Miscellaneous")
        lrsMiscellaneous.Index = "TableIndexer"
        lrsMiscellaneous.Seek("=", 2)
        lrsMiscellaneous.Edit()
        lrsMiscellaneous.Fields("Value").Value = alNumberOfContaminants
        lrsMiscellaneous.Update()
        lrsMiscellaneous.Close()
    End Sub

    Public Sub SavePolygonLevels(ByRef adbSADAFile As Database, ByRef acolPolygonLevels As colPolygonLevels)
        ' Every failing DAO call in this routine is skipped silently. An example is the Delete
        ' below on a file that has no "Polygon Levels" table yet.
        On Error Resume Next

        ' The table is dropped before the empty check. A Nothing or empty collection therefore
        ' leaves the file with no "Polygon Levels" table. It also returns before
        ' SavePolygonCaptions runs.
        adbSADAFile.TableDefs.Delete("Polygon Levels")
        If acolPolygonLevels Is Nothing Then Exit Sub
        If acolPolygonLevels.Count = 0 Then Exit Sub

        Dim ltdPolygonLevels As DAO.TableDef = adbSADAFile.CreateTableDef("Polygon Levels")
        Dim lfdHeaderField As DAO.Field
        Dim lpolPolygonLevel As clsPolygonLevel
        For Each lpolPolygonLevel In acolPolygonLevels
            ' Each level name becomes a text column name, so level names must be distinct for
            ' every level to get its own column.
            lfdHeaderField = ltdPolygonLevels.CreateField(lpolPolygonLevel.Name, DAO.DataTypeEnum.dbText)
            ltdPolygonLevels.Fields.Append(lfdHeaderField)
        Next lpolPolygonLevel

        lfdHeaderField = ltdPolygonLevels.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        ltdPolygonLevels.Fields.Append(lfdHeaderField)
        Dim lidxTableIndexer As DAO.Index
        ' TableIndexer is the primary, unique key on the row number, which the Seek calls below
        ' rely on to reach a given row.
        lidxTableIndexer = ltdPolygonLevels.CreateIndex("TableIndexer")
        lidxTableIndexer.Primary = True
        lidxTableIndexer.Unique = True
        lfdHeaderField = ltdPolygonLevels.CreateField("TableIndexer")
        lidxTableIndexer.Fields.Append(lfdHeaderField)
        ltdPolygonLevels.Indexes.Append(lidxTableIndexer)

        adbSADAFile.TableDefs.Append(ltdPolygonLevels)

        ' Every column restarts at row 1, so the longest column decides how many rows are needed.
        ' Summing the counts over all levels gives a total that is always at least that long.
        Dim lnumNumberOfRowsNeeded As Integer = 0
        Dim lnumLevelIndex As Integer
        Dim lnumVertexIndex As Integer
        Dim lpolPolygon As clsPolygonStructure
        For Each lpolPolygonLevel In acolPolygonLevels
            lnumNumberOfRowsNeeded = lnumNumberOfRowsNeeded + 3
            For Each lpolPolygon In lpolPolygonLevel.CollectionOfPolygonsAtThisLevel
                ' Each polygon takes 6 header rows, 10 indexed-value rows and 4 coordinate rows
                ' per line. For example, a level holding one polygon with 3 lines needs 3 + (6 +
                ' 12 + 10) = 31 rows.
                lnumNumberOfRowsNeeded = lnumNumberOfRowsNeeded + 6 + 4 * lpolPolygon.NumberOfLines + 10  'last + 10 added to account for Polygon Header Flexgrid
            Next lpolPolygon
        Next lpolPolygonLevel

        ' Clears any error left by the Delete, so that later checks are not confused by it.
        Err.Clear()
        Dim lrsPolyonLevels As DAO.Recordset = adbSADAFile.OpenRecordset("Polygon Levels")
        lrsPolyonLevels.Index = "TableIndexer"

        ' Creates empty rows numbered 1 to N. Every value written below is then an Edit of an
        ' existing row found by Seek, not an insert.
        For lnumLevelIndex = 1 To lnumNumberOfRowsNeeded
            lrsPolyonLevels.AddNew()
            lrsPolyonLevels.Fields("TableIndexer").Value = lnumLevelIndex
            lrsPolyonLevels.Update()
        Next lnumLevelIndex

        Dim lnumStartingRowForNextEntry As Integer
        For Each lpolPolygonLevel In acolPolygonLevels
            ' Each level writes down its own column from row 1. Row 1 holds the level name, row 2
            ' the polygon count and row 3 the lock count.
            lnumStartingRowForNextEntry = 1
            lrsPolyonLevels.Seek("=", lnumStartingRowForNextEntry)
            lrsPolyonLevels.Edit()
            lrsPolyonLevels.Fields(lpolPolygonLevel.Name).Value = lpolPolygonLevel.Name
            lrsPolyonLevels.Update()

            lnumStartingRowForNextEntry = lnumStartingRowForNextEntry + 1
            lrsPolyonLevels.Seek("=", lnumStartingRowForNextEntry)
            lrsPolyonLevels.Edit()
            lrsPolyonLevels.Fields(lpolPolygonLevel.Name).Value = lpolPolygonLevel.CollectionOfPolygonsAtThisLevel.Count
            lrsPolyonLevels.Update()

            lnumStartingRowForNextEntry = lnumStartingRowForNextEntry + 1
            lrsPolyonLevels.Seek("=", lnumStartingRowForNextEntry)
            lrsPolyonLevels.Edit()
            lrsPolyonLevels.Fields(lpolPolygonLevel.Name).Value = lpolPolygonLevel.NumberOfLocks
            lrsPolyonLevels.Update()

            ' Each polygon then occupies a fixed sequence of rows. The sequence is: name, Exclude,
            ' Exclusionary, Style, Grouped, NumberOfLines, ten indexed values, then the line
            ' coordinates. Anything reading this table must follow the same order.
            For Each lpolPolygon In lpolPolygonLevel.CollectionOfPolygonsAtThisLevel
                lnumStartingRowForNextEntry = lnumStartingRowForNextEntry + 1
                lrsPolyonLevels.Seek("=", lnumStartingRowForNextEntry)
                lrsPolyonLevels.Edit()
                lrsPolyonLevels.Fields(lpolPolygonLevel.Name).Value = lpolPolygon.Name
                lrsPolyonLevels.Update()

                lnumStartingRowForNextEntry = lnumStartingRowForNextEntry + 1
                lrsPolyonLevels.Seek("=", lnumStartingRowForNextEntry)
                lrsPolyonLevels.Edit()
                lrsPolyonLevels.Fields(lpolPolygonLevel.Name).Value = lpolPolygon.Exclude
                lrsPolyonLevels.Update()

                lnumStartingRowForNextEntry = lnumStartingRowForNextEntry + 1
                lrsPolyonLevels.Seek("=", lnumStartingRowForNextEntry)
                lrsPolyonLevels.Edit()
                lrsPolyonLevels.Fields(lpolPolygonLevel.Name).Value = lpolPolygon.Exclusionary
                lrsPolyonLevels.Update()

                lnumStartingRowForNextEntry = lnumStartingRowForNextEntry + 1
                lrsPolyonLevels.Seek("=", lnumStartingRowForNextEntry)
                lrsPolyonLevels.Edit()
                lrsPolyonLevels.Fields(lpolPolygonLevel.Name).Value = lpolPolygon.Style
                lrsPolyonLevels.Update()

                lnumStartingRowForNextEntry = lnumStartingRowForNextEntry + 1
                lrsPolyonLevels.Seek("=", lnumStartingRowForNextEntry)
                lrsPolyonLevels.Edit()
                lrsPolyonLevels.Fields(lpolPolygonLevel.Name).Value = lpolPolygon.Grouped
                lrsPolyonLevels.Update()

                lnumStartingRowForNextEntry = lnumStartingRowForNextEntry + 1
                lrsPolyonLevels.Seek("=", lnumStartingRowForNextEntry)
                lrsPolyonLevels.Edit()
                lrsPolyonLevels.Fields(lpolPolygonLevel.Name).Value = lpolPolygon.NumberOfLines
                lrsPolyonLevels.Update()

                ' Exactly 10 rows are always written from the polygon's default indexed member,
                ' with empty entries stored as "". This keeps the block size fixed no matter which
                ' entries are filled.
                For lnumVertexIndex = 1 To 10
                    lnumStartingRowForNextEntry = lnumStartingRowForNextEntry + 1
                    lrsPolyonLevels.Seek("=", lnumStartingRowForNextEntry)
                    lrsPolyonLevels.Edit()
                    If Not lpolPolygon(lnumVertexIndex) = vbNullString Then
                        lrsPolyonLevels.Fields(lpolPolygonLevel.Name).Value = lpolPolygon(lnumVertexIndex)
                    Else
                        lrsPolyonLevels.Fields(lpolPolygonLevel.Name).Value = ""
                    End If
                    lrsPolyonLevels.Update()
                Next lnumVertexIndex

                ' Each line adds four rows: FirstX, FirstY, SecondX and SecondY. For a level's
                ' first polygon with 2 lines, the header sits in rows 4 to 9, the indexed values
                ' in rows 10 to 19, and the coordinates in rows 20 to 27.
                For lnumVertexIndex = 1 To lpolPolygon.NumberOfLines
                    lnumStartingRowForNextEntry = lnumStartingRowForNextEntry + 1
                    lrsPolyonLevels.Seek("=", lnumStartingRowForNextEntry)
                    lrsPolyonLevels.Edit()
                    lrsPolyonLevels.Fields(lpolPolygonLevel.Name).Value = lpolPolygon.FirstX(lnumVertexIndex)
                    lrsPolyonLevels.Update()

                    lnumStartingRowForNextEntry = lnumStartingRowForNextEntry + 1
                    lrsPolyonLevels.Seek("=", lnumStartingRowForNextEntry)
                    lrsPolyonLevels.Edit()
                    lrsPolyonLevels.Fields(lpolPolygonLevel.Name).Value = lpolPolygon.FirstY(lnumVertexIndex)
                    lrsPolyonLevels.Update()

                    lnumStartingRowForNextEntry = lnumStartingRowForNextEntry + 1
                    lrsPolyonLevels.Seek("=", lnumStartingRowForNextEntry)
                    lrsPolyonLevels.Edit()
                    lrsPolyonLevels.Fields(lpolPolygonLevel.Name).Value = lpolPolygon.SecondX(lnumVertexIndex)
                    lrsPolyonLevels.Update()

                    lnumStartingRowForNextEntry = lnumStartingRowForNextEntry + 1
                    lrsPolyonLevels.Seek("=", lnumStartingRowForNextEntry)
                    lrsPolyonLevels.Edit()
                    lrsPolyonLevels.Fields(lpolPolygonLevel.Name).Value = lpolPolygon.SecondY(lnumVertexIndex)
                    lrsPolyonLevels.Update()

                Next lnumVertexIndex
            Next lpolPolygon
        Next lpolPolygonLevel

        lrsPolyonLevels.Close()
        ' The captions table is rebuilt only on this path, which requires a non-empty collection.
        SavePolygonCaptions(adbSADAFile, acolPolygonLevels)

    End Sub

    Public Sub SavePolygonCaptions(ByRef adbSADAFile As Database, ByRef acolPolygonLevels As colPolygonLevels)
        On Error Resume Next

        ' Unlike SavePolygonLevels, this routine rebuilds the empty table even when the collection
        ' is Nothing or empty. It returns only after the table exists.
        adbSADAFile.TableDefs.Delete("Polygon Captions")

        Dim ltdPolyonLevels As DAO.TableDef = adbSADAFile.CreateTableDef("Polygon Captions")
        Dim lfdHeaderField As DAO.Field
        lfdHeaderField = ltdPolyonLevels.CreateField("Caption", DAO.DataTypeEnum.dbText)
        ltdPolyonLevels.Fields.Append(lfdHeaderField)
        lfdHeaderField = ltdPolyonLevels.CreateField("Name", DAO.DataTypeEnum.dbText)
        ltdPolyonLevels.Fields.Append(lfdHeaderField)

        Dim lidxNameIndex As DAO.Index
        ' The Name primary key allows one caption row per level name. A duplicate name would fail
        ' on Update and be skipped under Resume Next.
        lidxNameIndex = ltdPolyonLevels.CreateIndex("Name")
        lidxNameIndex.Primary = True
        lidxNameIndex.Unique = True
        lfdHeaderField = ltdPolyonLevels.CreateField("Name")
        lidxNameIndex.Fields.Append(lfdHeaderField)
        ltdPolyonLevels.Indexes.Append(lidxNameIndex)

        adbSADAFile.TableDefs.Append(ltdPolyonLevels)


        If acolPolygonLevels Is Nothing Then Exit Sub
        If acolPolygonLevels.Count = 0 Then Exit Sub
        Err.Clear()

        Dim lrsPolyonLevels As DAO.Recordset = adbSADAFile.OpenRecordset("Polygon Captions")
        lrsPolyonLevels.Index = "TableIndexer"

        Dim lpolPolygonLevel As clsPolygonLevel
        For Each lpolPolygonLevel In acolPolygonLevels
            lrsPolyonLevels.AddNew()
            lrsPolyonLevels.Fields("Name").Value = lpolPolygonLevel.Name
            ' An empty caption defaults to the level name. The default is also written back onto
            ' the caller's level object, not just into the table.
            If lpolPolygonLevel.Caption = vbNullString Then lpolPolygonLevel.Caption = lpolPolygonLevel.Name
            lrsPolyonLevels.Fields("Caption").Value = lpolPolygonLevel.Caption
            lrsPolyonLevels.Update()
        Next lpolPolygonLevel

        lrsPolyonLevels.Close()

    End Sub

    Public Sub ReadPolygonCaptions(ByRef adbSADAFile As Database, ByRef acolPolygonLevels As colPolygonLevels)
        On Error Resume Next

        If acolPolygonLevels Is Nothing Then Exit Sub
        If acolPolygonLevels.Count = 0 Then Exit Sub
        Err.Clear()
        Dim lrsPolyonLevels As DAO.Recordset = adbSADAFile.OpenRecordset("Polygon Captions")
        ' Error 3078 is what DAO raises when the named table does not exist. The table is then
        ' built from the current in-memory levels, whose empty captions become their names, and
        ' opened again.
        If Err.Number = 3078 Then
            SavePolygonCaptions(adbSADAFile, acolPolygonLevels)
            lrsPolyonLevels = adbSADAFile.OpenRecordset("Polygon Captions")
            Err.Clear()
        End If

        ' Seeking by level name needs the Name index that SavePolygonCaptions creates.
        lrsPolyonLevels.Index = "Name"

        Dim lpolPolygonLevel As clsPolygonLevel
        For Each lpolPolygonLevel In acolPolygonLevels
            ' A level with no stored row gets its own name as its caption, so after this loop
            ' every level has a caption set.
            lrsPolyonLevels.Seek("=", lpolPolygonLevel.Name)
            If lrsPolyonLevels.NoMatch Then
                lpolPolygonLevel.Caption = lpolPolygonLevel.Name
            Else
                lpolPolygonLevel.Caption = lrsPolyonLevels.Fields("Caption").Value
            End If
        Next lpolPolygonLevel

        lrsPolyonLevels.Close()

    End Sub

End Module
