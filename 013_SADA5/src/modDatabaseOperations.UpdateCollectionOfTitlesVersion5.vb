' Rebuilds the "Title Formats" table in a DAO database from a collection of title objects, stored
' pivoted so that each title is a text column named by its Key and each row holds one attribute.
' The single Sub drops any existing table, defines the Description column, one column per title,
' and a TableIndexer primary key, then appends the table. It then writes rows in a fixed order: a
' picture-key row, then blocks for the main title, metadata, X title and Y title, each with text
' variants, 50 custom rows and three font rows. One counter numbers every row, so the order of the
' blocks fixes each attribute's TableIndexer value, 1 through 236.
Partial Module modDatabaseOperations
    ''' <summary>
    ''' Each Key in acolTitles becomes a field name, so keys must be distinct and acceptable to DAO
    ''' as column names; otherwise appending the field or the table raises an error. Neither
    ''' argument is reassigned here, so ByRef has no effect on the caller. With an empty collection
    ''' the table holds only Description and TableIndexer, and every row still gets written.
    ''' </summary>
    Public Sub UpdateCollectionOfTitlesVersion5(ByRef adbSADAFile As DAO.Database, ByRef acolTitles As colTitles)
        'updates the collection of titles to the SADA database
        Dim aclsTitles As clsTitles
        Dim fldTemp As DAO.Field
        Dim idxTemp As DAO.Index
        Dim tdfTemp As DAO.TableDef
        Dim rstTitles As DAO.Recordset
        ' Starts at 0 by VB default, so the first increment gives the picture-key row TableIndexer
        ' 1.
        Dim intIndexer As Integer
        Dim j As Integer
        Dim constants As New clsSADAConstants

        ' Dropping the table first means the whole table is replaced on every call rather than
        ' merged. The error raised when the table does not exist yet is ignored and cleared.
        On Error Resume Next
        adbSADAFile.TableDefs.Delete("Title Formats")
        Err.Clear()
        ' Restores normal error handling so that any failure from here on reaches the caller.
        On Error GoTo 0
        tdfTemp = adbSADAFile.CreateTableDef("Title Formats")
        'start with the picture keys
        fldTemp = tdfTemp.CreateField("Description", dao.DataTypeEnum.dbText)
        fldTemp.AllowZeroLength = True
        tdfTemp.Fields.Append(fldTemp)
        For Each aclsTitles In acolTitles
            ' Every title column is text, so booleans, font sizes and font styles written below
            ' are held as text in these cells.
            fldTemp = tdfTemp.CreateField(aclsTitles.Key, dao.DataTypeEnum.dbText)
            fldTemp.AllowZeroLength = True
            tdfTemp.Fields.Append(fldTemp)
        Next
        ' Long integer row number, assigned by the code rather than generated by the database.
        fldTemp = tdfTemp.CreateField("TableIndexer", dao.DataTypeEnum.dbLong)
        tdfTemp.Fields.Append(fldTemp)
        'create index
        idxTemp = tdfTemp.CreateIndex("TableIndexer")
        idxTemp.Primary = True
        idxTemp.Unique = True
        ' This field object only names the indexed column for the index; it is not a second column
        ' in the table.
        fldTemp = tdfTemp.CreateField("TableIndexer")
        idxTemp.Fields.Append(fldTemp)
        tdfTemp.Indexes.Append(idxTemp)
        'add table definitions object to the database (create table)
        adbSADAFile.TableDefs.Append(tdfTemp)

        rstTitles = adbSADAFile.OpenRecordset("Title Formats")
        ' Setting Index requires a table-type recordset, which OpenRecordset gives for a local
        ' table opened by name.
        rstTitles.Index = "TableIndexer"
        'populate the table with the attributes
        intIndexer = intIndexer + 1
        ' Each row follows the same pattern: increment the counter, AddNew, set TableIndexer and
        ' Description, fill one cell per title, then Update. A pending AddNew that is not saved
        ' with Update is lost when the next AddNew starts.
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        'do the picture keys first
        rstTitles.Fields.Item("Description").Value = "Picture key"
        For Each aclsTitles In acolTitles
            ' The picture-key row repeats each column's own Key as its value, so row 1 maps every
            ' column to its title.
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.Key
        Next
        rstTitles.Update()
        'Main Title Analysis Dependent 
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Main Title Analysis Dependent"
        For Each aclsTitles In acolTitles
            ' AnalysisDependent is converted with CStr before being stored in the text column.
            rstTitles.Fields.Item(aclsTitles.key).Value = CStr(aclsTitles.Maintitle.AnalysisDependent)
        Next
        rstTitles.Update()
        'do concentration based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Main Title Concentration Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.Maintitle.ConcentrationBased
        Next
        rstTitles.Update()
        'do human health based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Main Title Human Health Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.Maintitle.HumanHealthBased
        Next
        rstTitles.Update()
        'do eco benchmark based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Main Title Eco Benchmark Based"
        For Each aclsTitles In acolTitles
            ' Index 1 of EcologyBased fills the benchmark row and index 2 fills the dose row,
            ' matching the Description labels.
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.Maintitle.EcologyBased(1)
        Next
        rstTitles.Update()
        'do eco dose based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Main Title Eco Dose Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.Maintitle.EcologyBased(2)
        Next
        rstTitles.Update()
        'do MARSSIM based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Main Title MARSSIM Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.Maintitle.MARSSIMBased
        Next
        rstTitles.Update()
        'Custom Based Text
        For j = 1 To 50
            intIndexer = intIndexer + 1
            rstTitles.AddNew()
            rstTitles.Fields.Item("TableIndexer").Value = intIndexer
            rstTitles.Fields.Item("Description").Value = "Main Title Custom Based (" & j & ")"
            For Each aclsTitles In acolTitles
                'check if there is a number for the banding  value
                If j <= aclsTitles.Maintitle.NumberOfCustomBasedValues() Then
                    ' Reads the j-th custom value through the default indexed member of Maintitle,
                    ' guarded above so j never exceeds the reported count.
                    rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.Maintitle(j)
                End If
            Next
            rstTitles.Update()
        Next
        'do font style
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Main Title Font Style"
        For Each aclsTitles In acolTitles
            ' The three font rows, 58 to 60, store style, size and family name of MainTitleFont as
            ' text.
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.MainTitleFont.Style
        Next
        rstTitles.Update()
        'do font Point Size 
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Main Title Font Size"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.MainTitleFont.Size
        Next
        rstTitles.Update()
        'do font  Font Name text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Main Title Font Name"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.MainTitleFont.FontFamily.Name
        Next
        rstTitles.Update()

        'start fetching the objects for the meta data object
        'do concentration based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Metadata Concentration Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.MetaData.ConcentrationBased
        Next
        rstTitles.Update()
        'do human health based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Metadata Human Health Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.MetaData.HumanHealthBased
        Next
        rstTitles.Update()
        'do eco benchmark based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Metadata Eco Benchmark Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.MetaData.EcologyBased(1)
        Next
        rstTitles.Update()
        'do eco foses based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Metadata Eco Dose Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.MetaData.EcologyBased(2)
        Next
        rstTitles.Update()
        'do MARSSIM based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Metadata MARSSIM Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.MetaData.MARSSIMBased
        Next
        rstTitles.Update()
        'Do Custom based information for the meta data object
        'Custom Based Text
        For j = 1 To 50
            intIndexer = intIndexer + 1
            rstTitles.AddNew()
            rstTitles.Fields.Item("TableIndexer").Value = intIndexer
            rstTitles.Fields.Item("Description").Value = "Metadata (" & j & ")"
            For Each aclsTitles In acolTitles
                'check if there is a number for the banding  value
                If j <= aclsTitles.MetaData.NumberOfCustomBasedValues() Then
                    rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.MetaData(j)
                End If
            Next
            rstTitles.Update()
        Next
        'do font style
        intIndexer = intIndexer + 1
        ' Metadata font rows are TableIndexer 116 to 118.
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Metadata Font Style"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.MetaDataFont.Style
        Next
        rstTitles.Update()
        'do font Point Size 
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Metadata Font Size"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.MetaDataFont.Size
        Next
        rstTitles.Update()
        'do font  Font Name text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Metadata Font Name"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.MetaDataFont.FontFamily.Name
        Next
        rstTitles.Update()

        'start processing the objects for x data
        'do Analysis dependence with the X Title
        intIndexer = intIndexer + 1
        ' The X title block starts at TableIndexer 119 with Analysis Dependent and follows the
        ' same six-row layout as the main title, ending its text rows at 124.
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "X Title Analysis Dependent"
        For Each aclsTitles In acolTitles
            ' The X title's AnalysisDependent flag is converted with CStr so the text column holds
            ' it.
            rstTitles.Fields.Item(aclsTitles.Key).Value = CStr(aclsTitles.XTitle.AnalysisDependent)
        Next
        rstTitles.Update()
        'do concentration based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "X Title Concentration Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.XTitle.ConcentrationBased
        Next
        rstTitles.Update()
        'do human health based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "X Title Human Health Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.XTitle.HumanHealthBased
        Next
        rstTitles.Update()
        'do eco benchmark based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        ' X and Y blocks label the ecology rows "Ecological" rather than "Eco", so Descriptions
        ' differ from the main title and metadata rows for the same kind of value.
        rstTitles.Fields.Item("Description").Value = "X Title Ecological Benchmark Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.XTitle.EcologyBased(1)
        Next
        rstTitles.Update()
        'do eco dose based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "X Title Ecological Dose Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.XTitle.EcologyBased(2)
        Next
        rstTitles.Update()
        'do MARSSIM based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "X Title MARSSIM Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.XTitle.MARSSIMBased
        Next
        rstTitles.Update()
        'Custom Based Text on the X Title Object
        For j = 1 To 50
            intIndexer = intIndexer + 1
            rstTitles.AddNew()
            rstTitles.Fields.Item("TableIndexer").Value = intIndexer
            rstTitles.Fields.Item("Description").Value = "X Title Custom Based (" & j & ")"
            For Each aclsTitles In acolTitles
                'check if there is a number for the banding  value
                If j <= aclsTitles.XTitle.NumberOfCustomBasedValues() Then
                    rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.XTitle(j)
                End If
            Next
            rstTitles.Update()
        Next
        'do font style
        intIndexer = intIndexer + 1
        ' X title font rows are TableIndexer 175 to 177.
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "X Title Font Style"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.XTitleFont.Style
        Next
        rstTitles.Update()
        'do font Point Size 
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "X Title Font Size"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.XTitleFont.Size
        Next
        rstTitles.Update()
        'do font  Font Name text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "X Title Font Name"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.XTitleFont.FontFamily.Name
        Next
        rstTitles.Update()

        'start processing the objects for y data
        'do Analysis dependence with the Y Title
        intIndexer = intIndexer + 1
        ' The Y title block repeats the X title layout, starting at TableIndexer 178 and ending
        ' its text rows at 183.
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Y Title Analysis Dependent"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = CStr(aclsTitles.YTitle.AnalysisDependent)
        Next
        rstTitles.Update()
        'do concentration based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Y Title Concentration Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.YTitle.ConcentrationBased
        Next
        rstTitles.Update()
        'do human health based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Y Title Human Health Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.YTitle.HumanHealthBased
        Next
        rstTitles.Update()
        'do eco benchmark based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Y Title Ecological Benchmark Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.YTitle.EcologyBased(1)
        Next
        rstTitles.Update()
        'do eco dose based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Y Title Ecological Dose Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.YTitle.EcologyBased(2)
        Next
        rstTitles.Update()
        'do MARSSIM based text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Y Title MARSSIM Based"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.YTitle.MARSSIMBased
        Next
        rstTitles.Update()
        'Custom Based Text on the Y Title Object
        For j = 1 To 50
            intIndexer = intIndexer + 1
            rstTitles.AddNew()
            rstTitles.Fields.Item("TableIndexer").Value = intIndexer
            rstTitles.Fields.Item("Description").Value = "Y Title Custom Based (" & j & ")"
            For Each aclsTitles In acolTitles
                'check if there is a number for the banding  value
                If j <= aclsTitles.YTitle.NumberOfCustomBasedValues() Then
                    rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.YTitle(j)
                End If
            Next
            rstTitles.Update()
        Next
        'do font style
        intIndexer = intIndexer + 1
        ' Y title font rows are TableIndexer 234 to 236, the last rows written.
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Y Title Font Style"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.YTitleFont.Style
        Next
        rstTitles.Update()
        'do font Point Size 
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Y Title Font Size"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.YTitleFont.Size
        Next
        rstTitles.Update()
        'do font  Font Name text
        intIndexer = intIndexer + 1
        rstTitles.AddNew()
        rstTitles.Fields.Item("TableIndexer").Value = intIndexer
        rstTitles.Fields.Item("Description").Value = "Y Title Font Name"
        For Each aclsTitles In acolTitles
            rstTitles.Fields.Item(aclsTitles.Key).Value = aclsTitles.YTitleFont.FontFamily.Name
        Next
        rstTitles.Update()
        ' Closes the recordset once all 236 rows are saved; the recordset is only closed if every
        ' step before it succeeded.
        rstTitles.Close()
        constants = Nothing
    End Sub
End Module
