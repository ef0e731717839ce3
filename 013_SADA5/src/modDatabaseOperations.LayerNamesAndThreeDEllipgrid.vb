' Reads and writes DAO tables that persist layer designs, the list of layer design names and a
' seven-row parameter table for the 3-D ellipgrid. Every table has a primary, unique
' "TableIndexer" index holding 1 to N, and readers fetch rows by seeking each key in turn rather
' than walking the recordset, so row order follows the key. The construct routines delete any
' existing table before building a new one, so they always start from an empty table. The update
' and load routines for the ellipgrid table build it first when it cannot be opened, then seek its
' keys 1 to 7 in fixed order. Each routine sets abOk to False on entry and to True when it reaches
' its end.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Partial Module modDatabaseOperations

    ''' <summary>
    ''' Builds one clsLayer per row by seeking keys 1 through the record count, resolves each row's
    ''' polygon level by name, gathers the layers in a new colLayer, and only then hands the whole
    ''' collection to the layer design. It expects the table's keys to run from 1 to the row count
    ''' with no gaps.
    ''' </summary>
    Public Sub ReadALayerDesignTable(ByRef aDatabase As DAO.Database, ByRef asNameOfTable As String, _
    ByRef aclsLayerDesign As clsLayerDesign, ByRef acolPolygonLevels As colPolygonLevels, ByRef abOk As Boolean)

        'DESIRED OPERATION: Reads a Layer Design table.

        'INPUT:             aDatabase - Database that holds the Layer Design table.
        '                   asNameOfTable - Name of Layer Design table.
        '                   aclsLayerDesign - Layer Design class that will receive the data from the database.
        '                   acolPolygonLevels - collection of Polygon Level classes.
        '                   abOk - Returns value indicating whether an error occured.

        Dim liCount As Integer
        Dim lclsLayer As clsLayer
        Dim lrecNamedRecordset As DAO.Recordset
        Dim lsPolygonLevel As String
        Dim lcolLayer As colLayer
        Dim liRecordCount As Integer


        ' There is no On Error statement in this routine, so a DAO error passes straight to the
        ' caller while abOk is still False.
        abOk = False
        Err.Clear()
        lrecNamedRecordset = aDatabase.OpenRecordset(asNameOfTable)
        ' The Index property needs a table-type recordset, and every Seek below depends on it.
        lrecNamedRecordset.Index = "TableIndexer"

        ' The count is taken before the loop; every row is then reached by Seek, so the position
        ' the helper leaves the pointer at does not affect the reads.
        liRecordCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(lrecNamedRecordset)
        lcolLayer = New colLayer
        ' The orientation is copied from the design before any layer is added, so the new
        ' collection carries the same orientation as the design it is given to.
        lcolLayer.VerticalOrientation = aclsLayerDesign.VerticalOrientation

        For liCount = 1 To liRecordCount
            ' The key is the loop counter, so for three rows the keys 1, 2 and 3 are read in that
            ' order, whatever the physical order of the rows.
            lrecNamedRecordset.Seek("=", liCount)

            lclsLayer = New clsLayer
            lclsLayer.ZMinimum = lrecNamedRecordset.Fields("ZMin").Value
            lclsLayer.ZMaximum = lrecNamedRecordset.Fields("ZMax").Value
            lclsLayer.DecisionThreshold = lrecNamedRecordset.Fields("DecisionThreshold").Value
            lsPolygonLevel = lrecNamedRecordset.Fields("Polygon Level").Value
            ' An empty "Polygon Level" means the layer has no polygon level; any other text is
            ' used as a key into acolPolygonLevels.
            If lsPolygonLevel = "" Then
                lclsLayer.PolygonLevel = Nothing
            Else : lclsLayer.PolygonLevel = acolPolygonLevels(lsPolygonLevel)
            End If
            lclsLayer.Interpolate = lrecNamedRecordset.Fields("Interpolate").Value
            lclsLayer.ZOrder = lrecNamedRecordset.Fields("ZOrder").Value

            lcolLayer.AddExistingLayer(lclsLayer)
        Next liCount
        aclsLayerDesign.AddExistingCollectionOfLayers(lcolLayer)
        lrecNamedRecordset.Close()
        abOk = True

    End Sub

    ''' <summary>
    ''' Names each table by appending " Layer Design" to the design's name, so a design named "Soil"
    ''' is written to the table "Soil Layer Design". With an empty collection no call is made and
    ''' abOk stays False.
    ''' </summary>
    Public Sub ConstructLayerDesignTables(ByRef aDatabase As DAO.Database, ByRef acolLayerDesigns As colLayerDesigns, ByRef abOk As Boolean)

        Dim lclsLayerDesign As clsLayerDesign
        Dim lsLayerDesignName As String

        abOk = False
        Err.Clear()

        For Each lclsLayerDesign In acolLayerDesigns
            lsLayerDesignName = lclsLayerDesign.Name & " Layer Design"
            ConstructLayerDesignTable(aDatabase, lsLayerDesignName, lclsLayerDesign, abOk)
        Next lclsLayerDesign

    End Sub

    Public Sub ConstructLayerNamesTable(ByRef aDatabase As DAO.Database, ByRef acolLayerDesigns As colLayerDesigns, ByRef abOk As Boolean)

        '******************************************************************************
        'DESIRED OPERATION: Creates the Layer Names table.

        'INPUT:             aDatabase - Database that will hold the Layer Names table.
        '                   acolLayerDesigns - collection of Layer Design classes.
        '                   abOk - Returns value indicating whether an error occured.

        Dim lonDBCreateTable As DAO.TableDef
        Dim lonDBEditTableIndex As DAO.Index
        Dim lnamedField As DAO.Field
        Dim lrecNamedRecordset As DAO.Recordset

        Dim lborCurrentLayerDesignFound As Boolean

        Dim liRecordIndex As Integer


        abOk = False
        Err.Clear()

        'Process: Delete any existing Layer Names Table.
        On Error Resume Next
        aDatabase.TableDefs.Delete("Layer Names")
        Err.Clear()

        ' From here on, any error jumps to L0, which reports it and leaves abOk False.
        On Error GoTo L0 'In case of error
        '************************************************************************
        'Process: Create a Layer Names Table
        '************************************************************************

        lonDBCreateTable = aDatabase.CreateTableDef("Layer Names")

        lnamedField = lonDBCreateTable.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        lonDBCreateTable.Fields.Append(lnamedField)

        lnamedField = lonDBCreateTable.CreateField("Name", DAO.DataTypeEnum.dbMemo)
        lonDBCreateTable.Fields.Append(lnamedField)

        lnamedField = lonDBCreateTable.CreateField("Current", DAO.DataTypeEnum.dbBoolean)
        lonDBCreateTable.Fields.Append(lnamedField)

        lnamedField = lonDBCreateTable.CreateField("Editable", DAO.DataTypeEnum.dbLong)
        lonDBCreateTable.Fields.Append(lnamedField)

        lnamedField = lonDBCreateTable.CreateField("Partially Editable", DAO.DataTypeEnum.dbLong)
        lonDBCreateTable.Fields.Append(lnamedField)

        lnamedField = lonDBCreateTable.CreateField("Hide Layer Name", DAO.DataTypeEnum.dbBoolean)
        lonDBCreateTable.Fields.Append(lnamedField)

        lnamedField = lonDBCreateTable.CreateField("CurrentNonPJLayerDesign", DAO.DataTypeEnum.dbBoolean)
        lonDBCreateTable.Fields.Append(lnamedField)

        lnamedField = lonDBCreateTable.CreateField("Caption", DAO.DataTypeEnum.dbMemo)
        ' Only Caption is set to accept empty strings; the other memo field, Name, keeps the DAO
        ' default.
        lnamedField.AllowZeroLength = True
        lonDBCreateTable.Fields.Append(lnamedField)

        lnamedField = lonDBCreateTable.CreateField("Vertical Orientation", DAO.DataTypeEnum.dbLong)
        lonDBCreateTable.Fields.Append(lnamedField)

        ' This primary, unique index is what ReadLayerNamesTable seeks on, and it makes Update
        ' reject a duplicate key.
        lonDBEditTableIndex = lonDBCreateTable.CreateIndex("TableIndexer")
        lonDBEditTableIndex.Primary = True
        lonDBEditTableIndex.Unique = True

        ' The field created here only names the column the index covers; it is appended to the
        ' index, not to the table.
        lnamedField = lonDBCreateTable.CreateField("TableIndexer")
        lonDBEditTableIndex.Fields.Append(lnamedField)

        'Finally append the above to the database collection.
        lonDBCreateTable.Indexes.Append(lonDBEditTableIndex)
        ' The table exists in the database only once it is appended to TableDefs, after all its
        ' fields and its index are defined.
        aDatabase.TableDefs.Append(lonDBCreateTable)

        lrecNamedRecordset = aDatabase.OpenRecordset("Layer Names")
        lrecNamedRecordset.Index = "TableIndexer"
        lborCurrentLayerDesignFound = False
        ' Each design's key is its 1-based position in the collection, so reading keys 1 to N back
        ' restores the same order.
        For liRecordIndex = 1 To acolLayerDesigns.Count
            lrecNamedRecordset.AddNew()
            lrecNamedRecordset.Fields("Name").Value = acolLayerDesigns.Item(liRecordIndex).Name
            lrecNamedRecordset.Fields("TableIndexer").Value = liRecordIndex
            ' A row is marked current when its name equals the collection's
            ' CurrentLayerDesignName; if several designs share that name, each of them is marked.
            If acolLayerDesigns.Item(liRecordIndex).Name = acolLayerDesigns.CurrentLayerDesignName Then
                lrecNamedRecordset.Fields("Current").Value = True
                lborCurrentLayerDesignFound = True
            Else : lrecNamedRecordset.Fields("Current").Value = False
            End If
            lrecNamedRecordset.Fields("Caption").Value = acolLayerDesigns.Item(liRecordIndex).Caption
            lrecNamedRecordset.Fields("Editable").Value = CInt(acolLayerDesigns.Item(liRecordIndex).Editable)
            lrecNamedRecordset.Fields("Partially Editable").Value = CInt(acolLayerDesigns.Item(liRecordIndex).PartiallyEditable)
            lrecNamedRecordset.Fields("Hide Layer Name").Value = acolLayerDesigns.Item(liRecordIndex).HideFromList
            lrecNamedRecordset.Fields("CurrentNonPJLayerDesign").Value = acolLayerDesigns.Item(liRecordIndex).CurrentNonPJLayerDesign
            lrecNamedRecordset.Fields("Vertical Orientation").Value = acolLayerDesigns.Item(liRecordIndex).VerticalOrientation
            lrecNamedRecordset.Update()
        Next liRecordIndex
        ' If no name matched, the first row is marked current so that a later read still finds a
        ' current design.
        If lborCurrentLayerDesignFound = False Then
            lrecNamedRecordset.Seek("=", 1)
            lrecNamedRecordset.Edit()
            lrecNamedRecordset.Fields("Current").Value = True
            lrecNamedRecordset.Update()
        End If
        lrecNamedRecordset.Close()
        abOk = True

        Exit Sub

L0:

        ' After the message the routine ends, with abOk still False.
        MsgBox("Error (" & Err.Description & ") creating Analysis Information. Terminating . . .")

    End Sub

    ''' <summary>
    ''' Appends one new clsLayerDesign per row, in key order, to whatever acolLayerDesigns already
    ''' holds, and returns the name of the row marked current through asCurrentLayerName. If several
    ''' rows are marked, the last one in key order wins.
    ''' </summary>
    Public Sub ReadLayerNamesTable(ByRef aDatabase As DAO.Database, ByRef acolLayerDesigns As colLayerDesigns, ByRef abOk As Boolean, ByRef asCurrentLayerName As String)

        Dim liCount As Integer
        Dim lclsLayerDesign As clsLayerDesign
        Dim lrecNamedRecordset As DAO.Recordset
        Dim lclsLayerConstants As New clsLayerConstants
        Dim liRecordCount As Integer


        abOk = False
        Err.Clear()

        ' From here, errors are passed over rather than stopping the routine.
        On Error Resume Next

        lrecNamedRecordset = aDatabase.OpenRecordset("Layer Names")
        lrecNamedRecordset.Index = "TableIndexer"

        liRecordCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(lrecNamedRecordset)
        ' Clears any error left by opening the table or counting its rows, so it does not carry
        ' into the loop.
        Err.Clear()
        For liCount = 1 To liRecordCount
            lrecNamedRecordset.Seek("=", liCount)
            lclsLayerDesign = New clsLayerDesign()
            lclsLayerDesign.Name = lrecNamedRecordset.Fields("Name").Value
            If CBool(lrecNamedRecordset.Fields("Current").Value) Then
                asCurrentLayerName = lclsLayerDesign.Name
            End If
            lclsLayerDesign.Editable = lrecNamedRecordset.Fields("Editable").Value
            lclsLayerDesign.PartiallyEditable = lrecNamedRecordset.Fields("Partially Editable").Value
            lclsLayerDesign.HideFromList = lrecNamedRecordset.Fields("Hide Layer Name").Value
            lclsLayerDesign.Caption = lrecNamedRecordset.Fields("Caption").Value
            lclsLayerDesign.CurrentNonPJLayerDesign = lrecNamedRecordset.Fields("CurrentNonPJLayerDesign").Value
            lclsLayerDesign.VerticalOrientation = lrecNamedRecordset.Fields("Vertical Orientation").Value
            acolLayerDesigns.Add(lclsLayerDesign)
        Next liCount
        lrecNamedRecordset.Close()
        ' asCurrentLayerName is not cleared on entry, so it is still empty here only if it came in
        ' empty and no row was marked current; in that case the AllLayerName constant is used.
        If asCurrentLayerName = "" Then
            asCurrentLayerName = lclsLayerConstants.AllLayerName
        End If
        ' The chosen name is also stored on the collection, keeping the collection and the
        ' caller's variable in agreement.
        acolLayerDesigns.CurrentLayerDesignName = asCurrentLayerName
        abOk = True

    End Sub

    ''' <summary>
    ''' Rebuilds the ellipgrid table with TableIndexer, Description and Value columns, then writes
    ''' seven rows whose values come from a newly created clsThreeDEllipGridParameters. The keys 1
    ''' to 7 are the contract with the update and load routines, which seek exactly these keys.
    ''' </summary>
    Public Sub ConstructThreeDimensionalEllipgridTable(ByRef aDatabase As DAO.Database, ByRef abOk As Boolean)
        Dim lrecNamedRecordset As DAO.Recordset
        Dim lclsThreeDEllipGridParameters As clsThreeDEllipGridParameters
        Dim lonDBCreateTable As DAO.TableDef
        Dim lonDBEditTableIndex As DAO.Index
        Dim lnamedField As DAO.Field

        abOk = False
        Err.Clear()

        'Process: Delete any existing three dimensional Ellipgrid Table.
        On Error Resume Next
        ' A missing table makes Delete raise an error, which is ignored and then cleared.
        aDatabase.TableDefs.Delete("ThreeDimensionalEllipGrid")
        Err.Clear()

        On Error GoTo L0 'In case of error
        '************************************************************************
        'Process: Create a three dimensional Ellipgrid Table
        '************************************************************************

        lonDBCreateTable = aDatabase.CreateTableDef("ThreeDimensionalEllipGrid")

        lnamedField = lonDBCreateTable.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        lonDBCreateTable.Fields.Append(lnamedField)

        lnamedField = lonDBCreateTable.CreateField("Description", DAO.DataTypeEnum.dbMemo)
        lonDBCreateTable.Fields.Append(lnamedField)

        lnamedField = lonDBCreateTable.CreateField("Value", DAO.DataTypeEnum.dbDouble)
        lonDBCreateTable.Fields.Append(lnamedField)

        lonDBEditTableIndex = lonDBCreateTable.CreateIndex("TableIndexer")
        lonDBEditTableIndex.Primary = True
        lonDBEditTableIndex.Unique = True

        lnamedField = lonDBCreateTable.CreateField("TableIndexer")
        lonDBEditTableIndex.Fields.Append(lnamedField)

        'Finally append the above to the database collection.
        lonDBCreateTable.Indexes.Append(lonDBEditTableIndex)
        aDatabase.TableDefs.Append(lonDBCreateTable)
        ' The tabledef reference is released once the table belongs to the database.
        lonDBCreateTable = Nothing

        '***********************************************************
        'Process:   Open Table
        '***********************************************************
        lrecNamedRecordset = aDatabase.OpenRecordset("ThreeDimensionalEllipGrid")

        ' A new instance supplies the values written below, so the table starts with whatever
        ' defaults that class gives a fresh object.
        lclsThreeDEllipGridParameters = New clsThreeDEllipGridParameters

        'Ellipse X Size
        lrecNamedRecordset.AddNew()
        ' Readers locate rows only by this key; the Description text is written for people reading
        ' the table and is never looked up.
        lrecNamedRecordset.Fields("TableIndexer").Value = 1
        lrecNamedRecordset.Fields("Description").Value = "Ellipse X Size"
        lrecNamedRecordset.Fields("Value").Value = lclsThreeDEllipGridParameters.EllipseXSize
        lrecNamedRecordset.Update()

        'Ellipse Y Size
        lrecNamedRecordset.AddNew()
        lrecNamedRecordset.Fields("TableIndexer").Value = 2
        lrecNamedRecordset.Fields("Description").Value = "Ellipse Y Size"
        lrecNamedRecordset.Fields("Value").Value = lclsThreeDEllipGridParameters.EllipseYSize
        lrecNamedRecordset.Update()

        'Ellipse Z Size
        lrecNamedRecordset.AddNew()
        lrecNamedRecordset.Fields("TableIndexer").Value = 3
        lrecNamedRecordset.Fields("Description").Value = "Ellipse Z Size"
        lrecNamedRecordset.Fields("Value").Value = lclsThreeDEllipGridParameters.EllipseZSize
        lrecNamedRecordset.Update()

        'Grid X Size
        lrecNamedRecordset.AddNew()
        lrecNamedRecordset.Fields("TableIndexer").Value = 4
        lrecNamedRecordset.Fields("Description").Value = "Grid X Size"
        lrecNamedRecordset.Fields("Value").Value = lclsThreeDEllipGridParameters.GeospatialParameters.GridDefinition.XSize
        lrecNamedRecordset.Update()

        'Grid Y Size
        lrecNamedRecordset.AddNew()
        lrecNamedRecordset.Fields("TableIndexer").Value = 5
        lrecNamedRecordset.Fields("Description").Value = "Grid Y Size"
        lrecNamedRecordset.Fields("Value").Value = lclsThreeDEllipGridParameters.GeospatialParameters.GridDefinition.YSize
        lrecNamedRecordset.Update()

        'Number Of Simulations
        lrecNamedRecordset.AddNew()
        lrecNamedRecordset.Fields("TableIndexer").Value = 6
        lrecNamedRecordset.Fields("Description").Value = "Number Of Simulations"
        lrecNamedRecordset.Fields("Value").Value = lclsThreeDEllipGridParameters.NumberOfSimulations
        lrecNamedRecordset.Update()

        'Maximum Z Angle
        lrecNamedRecordset.AddNew()
        lrecNamedRecordset.Fields("TableIndexer").Value = 7
        lrecNamedRecordset.Fields("Description").Value = "Maximum Z Angle"
        lrecNamedRecordset.Fields("Value").Value = lclsThreeDEllipGridParameters.UpperLimitOnZRotationInAngle
        lrecNamedRecordset.Update()

        lrecNamedRecordset.Close()
        abOk = True

        Exit Sub

L0:

        MsgBox("Error (" & Err.Description & ") creating three dimensional Ellipgrid table. Terminating . . .")

    End Sub

    ''' <summary>
    ''' Overwrites the Value of each of the seven rows with the matching property of
    ''' aclsThreeDimensionalEllipgrid, seeking each key and then editing the row found. If the table
    ''' cannot be opened it is built first, so the rows being edited always exist when the build
    ''' succeeds.
    ''' </summary>
    Public Sub UpdateThreeDimensionalEllipgridTable(ByRef aDatabase As DAO.Database, _
    ByRef aclsThreeDimensionalEllipgrid As clsThreeDEllipGridParameters, ByRef abOk As Boolean)

        Dim lrecNamedRecordset As DAO.Recordset
        Dim lbOk As Boolean

        abOk = False
        Err.Clear()

        On Error Resume Next

        lrecNamedRecordset = aDatabase.OpenRecordset("ThreeDimensionalEllipGrid")
        ' For example, opening a database that has no ellipgrid table raises an error here, so the
        ' table is built with default values and then opened again.
        If Err.Number > 0 Then
            ConstructThreeDimensionalEllipgridTable(aDatabase, lbOk)
            lrecNamedRecordset = aDatabase.OpenRecordset("ThreeDimensionalEllipGrid")
        End If

        ' Each Seek below relies on this index.
        lrecNamedRecordset.Index = "TableIndexer"

        'Ellipse X Size
        lrecNamedRecordset.Seek("=", 1)
        ' Edit acts on the row that the preceding Seek made current.
        lrecNamedRecordset.Edit()
        lrecNamedRecordset.Fields("Value").Value = aclsThreeDimensionalEllipgrid.EllipseXSize
        lrecNamedRecordset.Update()

        'Ellipse Y Size
        lrecNamedRecordset.Seek("=", 2)
        lrecNamedRecordset.Edit()
        lrecNamedRecordset.Fields("Value").Value = aclsThreeDimensionalEllipgrid.EllipseYSize
        lrecNamedRecordset.Update()

        'Ellipse Z Size
        lrecNamedRecordset.Seek("=", 3)
        lrecNamedRecordset.Edit()
        lrecNamedRecordset.Fields("Value").Value = aclsThreeDimensionalEllipgrid.EllipseZSize
        lrecNamedRecordset.Update()

        'Grid X Size
        lrecNamedRecordset.Seek("=", 4)
        lrecNamedRecordset.Edit()
        lrecNamedRecordset.Fields("Value").Value = aclsThreeDimensionalEllipgrid.GeospatialParameters.GridDefinition.XSize
        lrecNamedRecordset.Update()

        'Grid Y Size
        lrecNamedRecordset.Seek("=", 5)
        lrecNamedRecordset.Edit()
        lrecNamedRecordset.Fields("Value").Value = aclsThreeDimensionalEllipgrid.GeospatialParameters.GridDefinition.YSize()
        lrecNamedRecordset.Update()

        'Number Of Simulations
        lrecNamedRecordset.Seek("=", 6)
        lrecNamedRecordset.Edit()
        lrecNamedRecordset.Fields("Value").Value = aclsThreeDimensionalEllipgrid.NumberOfSimulations()
        lrecNamedRecordset.Update()

        'Maximum Z Angle
        lrecNamedRecordset.Seek("=", 7)
        lrecNamedRecordset.Edit()
        lrecNamedRecordset.Fields("Value").Value = aclsThreeDimensionalEllipgrid.UpperLimitOnZRotationInAngle
        lrecNamedRecordset.Update()

        lrecNamedRecordset.Close()
        abOk = True

    End Sub

    ''' <summary>
    ''' Reads rows 1 to 7 back into the matching properties of aclsThreeDimensionalEllipgrid, in the
    ''' same key-to-property mapping that the construct and update routines write.
    ''' </summary>
    Public Sub LoadThreeDimensionalEllipgridParameters(ByRef aDatabase As DAO.Database, _
    ByRef aclsThreeDimensionalEllipgrid As clsThreeDEllipGridParameters, ByRef abOk As Boolean)


        Dim lrecNamedRecordset As DAO.Recordset
        Dim lbOk As Boolean

        abOk = False
        Err.Clear()

        On Error Resume Next

        lrecNamedRecordset = aDatabase.OpenRecordset("ThreeDimensionalEllipGrid")
        ' When the table is missing it is built here, so the values loaded below are the defaults
        ' that a new clsThreeDEllipGridParameters holds.
        If Err.Number > 0 Then
            ConstructThreeDimensionalEllipgridTable(aDatabase, lbOk)
            lrecNamedRecordset = aDatabase.OpenRecordset("ThreeDimensionalEllipGrid")
        End If

        ' Each Seek below relies on this index.
        lrecNamedRecordset.Index = "TableIndexer"

        'Ellipse X Size
        lrecNamedRecordset.Seek("=", 1)
        aclsThreeDimensionalEllipgrid.EllipseXSize = lrecNamedRecordset.Fields("Value").Value

        'Ellipse Y Size
        lrecNamedRecordset.Seek("=", 2)
        aclsThreeDimensionalEllipgrid.EllipseYSize = lrecNamedRecordset.Fields("Value").Value

        'Ellipse Z Size
        lrecNamedRecordset.Seek("=", 3)
        aclsThreeDimensionalEllipgrid.EllipseZSize = lrecNamedRecordset.Fields("Value").Value

        'Grid X Size
        lrecNamedRecordset.Seek("=", 4)
        aclsThreeDimensionalEllipgrid.GeospatialParameters.GridDefinition.XSize = lrecNamedRecordset.Fields("Value").Value

        'Grid Y Size
        lrecNamedRecordset.Seek("=", 5)
        aclsThreeDimensionalEllipgrid.GeospatialParameters.GridDefinition.YSize = lrecNamedRecordset.Fields("Value").Value

        'Number Of Simulations
        lrecNamedRecordset.Seek("=", 6)
        aclsThreeDimensionalEllipgrid.NumberOfSimulations = lrecNamedRecordset.Fields("Value").Value

        'Maximum Z Angle
        lrecNamedRecordset.Seek("=", 7)
        aclsThreeDimensionalEllipgrid.UpperLimitOnZRotationInAngle = lrecNamedRecordset.Fields("Value").Value

        lrecNamedRecordset.Close()
        abOk = True

    End Sub

    ''' <summary>
    ''' Deletes a table by name; errors are ignored, so a name that matches no table has no effect.
    ''' </summary>
    Public Sub DeleteARecordset(ByRef aDatabase As DAO.Database, ByRef asNameOfRecordsetToDelete As String)
        On Error Resume Next
        aDatabase.TableDefs.Delete(asNameOfRecordsetToDelete)

    End Sub

End Module
