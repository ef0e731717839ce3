' Rebuilds the chart title collection and the axis format collection from two tables in a
' workspace database. Each reader follows the same order. It builds the collection with default
' fonts, opens its table, and returns early with those defaults if the table cannot be opened. It
' then takes every column other than Description and TableIndexer as a key and walks the rows,
' routing each value either to the matching object or to per-key font text. Once the rows are
' done, it restores the saved analysis dependence and builds fonts only where a usable name and
' size were read.
Option Strict Off
Option Explicit On

Imports DAO

Partial Module modDatabaseOperations

    ''' <summary>
    ''' Reads the "Title Formats" table that UpdateCollectionOfTitlesVersion5 writes: one column per
    ''' title key, one row per attribute named in its Description. The collection is first built
    ''' with a default title for every picture type and result (main title Arial 14 bold, metadata
    ''' Arial 8); a stored column fills the title of its key. A workspace without the table (a
    ''' blank one) keeps the defaults.
    ''' </summary>
    Public Sub ReadCollectionOfTitlesVersion5(ByRef adbSADAFile As DAO.Database, ByRef acolTitles As colTitles, ByRef acolResults As colResults, ByRef alNumberOfCustomAnalyses As Integer, ByRef abImportedDataExists As Boolean)

        Dim lrsTitles As DAO.Recordset
        Dim loField As DAO.Field
        Dim lclsTitles As clsTitles
        Dim lclsPart As clsPrimaryTitles
        ' Keys are stored from index 1 and slot 0 stays unused; sizing by the field count always
        ' leaves room, because at most Count minus two columns become keys.
        Dim lsKeys() As String
        ' Holds the dependence to restore for each key and part; row 0 and column 0 are never
        ' used.
        Dim lbDependent(,) As Boolean
        ' Name, size and style arrive in separate rows, so they are kept as text until the whole
        ' table has been read.
        Dim lsFontName(,) As String
        Dim lsFontSize(,) As String
        Dim lsFontStyle(,) As String
        Dim llNumberOfKeys As Integer
        Dim llKey As Integer
        Dim llPart As Integer
        Dim lsDescription As String
        Dim lsItem As String
        Dim lsValue As String
        ' Kept as Object so a DBNull cell can be detected before CStr would fail on it.
        Dim lvValue As Object

        ' Defaults are applied before the table is read, so titles whose rows lack font entries
        ' still end with a font.
        Call ConstructCollectionOfTitles(acolTitles, acolResults)
        For Each lclsTitles In acolTitles
            lclsTitles.CreateMainTitleFontByPropertyValues("Arial", 14, System.Drawing.FontStyle.Bold)
            lclsTitles.CreateMetaDataFontByPropertyValues("Arial", 8, System.Drawing.FontStyle.Regular)
        Next lclsTitles

        ' Errors are ignored only around the open, so a workspace without the table is not
        ' reported as a failure.
        On Error Resume Next
        lrsTitles = adbSADAFile.OpenRecordset("Title Formats")
        If Err.Number <> 0 Then
            Err.Clear()
            ' Leaving here shows no message, and every title keeps the defaults set above.
            Exit Sub
        End If
        ' From here on, any error jumps to the handler and stops reading; titles already filled
        ' keep their values.
        On Error GoTo ErrorHandler
        ' Rows are walked in TableIndexer order, so if a Description appeared twice, the later
        ' row's value would win.
        lrsTitles.Index = "TableIndexer"

        ReDim lsKeys(lrsTitles.Fields.Count)
        For Each loField In lrsTitles.Fields
            If loField.Name <> "Description" And loField.Name <> "TableIndexer" Then
                llNumberOfKeys = llNumberOfKeys + 1
                lsKeys(llNumberOfKeys) = loField.Name
                ' The test expects the collection to return Nothing for an unknown key; a title
                ' added here never passed through the default-font loop.
                If acolTitles(lsKeys(llNumberOfKeys)) Is Nothing Then acolTitles.Add(New clsTitles, lsKeys(llNumberOfKeys))
            End If
        Next loField

        ' Parts 1 to 4 are the main title, metadata, X title and Y title. The texts are read while
        ' every part is analysis dependent, so no text overwrites the others; the stored
        ' dependence (the metadata stores none and keeps its own) is set after the last row.
        ReDim lbDependent(llNumberOfKeys, 4)
        ' Entries stay empty strings until a row sets them, and an empty name later means the
        ' default font is kept.
        ReDim lsFontName(llNumberOfKeys, 4)
        ReDim lsFontSize(llNumberOfKeys, 4)
        ReDim lsFontStyle(llNumberOfKeys, 4)
        For llKey = 1 To llNumberOfKeys
            For llPart = 1 To 4
                ' TitlePart returns the title's own sub-object, so the forced True applies to the
                ' stored title itself.
                lclsPart = TitlePart(acolTitles(lsKeys(llKey)), llPart)
                lbDependent(llKey, llPart) = lclsPart.AnalysisDependent
                lclsPart.AnalysisDependent = True
            Next llPart
        Next llKey

        Do While Not lrsTitles.EOF
            lsDescription = CStr(lrsTitles.Fields("Description").Value)
            ' Resetting to 0 makes a Description with none of the four prefixes skip the row.
            llPart = 0
            ' Each offset is the prefix length plus one, so "Main Title Font Size" gives the item
            ' "Font Size".
            If lsDescription.StartsWith("Main Title ") Then llPart = 1 : lsItem = Mid(lsDescription, 12)
            If lsDescription.StartsWith("Metadata ") Then llPart = 2 : lsItem = Mid(lsDescription, 10)
            If lsDescription.StartsWith("X Title ") Then llPart = 3 : lsItem = Mid(lsDescription, 9)
            If lsDescription.StartsWith("Y Title ") Then llPart = 4 : lsItem = Mid(lsDescription, 9)
            If llPart > 0 Then
                For llKey = 1 To llNumberOfKeys
                    lvValue = lrsTitles.Fields(lsKeys(llKey)).Value
                    ' A null cell leaves that key's attribute unchanged from the default or from
                    ' an earlier row.
                    If Not IsDBNull(lvValue) Then
                        lsValue = CStr(lvValue)
                        lclsPart = TitlePart(acolTitles(lsKeys(llKey)), llPart)
                        Select Case lsItem
                            ' The stored flag goes into the saved array rather than the part, so
                            ' the forced True holds for the rows that follow.
                            Case "Analysis Dependent" : lbDependent(llKey, llPart) = CBool(lsValue)
                            Case "Concentration Based" : lclsPart.ConcentrationBased = lsValue
                            Case "Human Health Based" : lclsPart.HumanHealthBased = lsValue
                            ' Both spellings are accepted; benchmark-based text goes to slot 1 and
                            ' dose-based text to slot 2.
                            Case "Eco Benchmark Based", "Ecological Benchmark Based" : lclsPart.EcologyBased(1) = lsValue
                            Case "Eco Dose Based", "Ecological Dose Based" : lclsPart.EcologyBased(2) = lsValue
                            Case "MARSSIM Based" : lclsPart.MARSSIMBased = lsValue
                            Case "Font Style" : lsFontStyle(llKey, llPart) = lsValue
                            Case "Font Size" : lsFontSize(llKey, llPart) = lsValue
                            Case "Font Name" : lsFontName(llKey, llPart) = lsValue
                            Case Else
                                ' "Custom Based (j)", for the metadata "(j)": custom title j.
                                If lsItem.EndsWith(")") And InStrRev(lsItem, "(") > 0 Then
                                    ' For "Custom Based (3)", the last "(" is at position 14 of 16
                                    ' characters, so Mid takes one character from 15, giving "3";
                                    ' for the metadata item "(3)", it takes one character from 2.
                                    lclsPart(Mid(lsItem, InStrRev(lsItem, "(") + 1, Len(lsItem) - InStrRev(lsItem, "(") - 1)) = lsValue
                                End If
                        End Select
                    End If
                Next llKey
            End If
            lrsTitles.MoveNext()
        Loop
        ' The font pass that follows needs only the arrays, so the recordset can be closed first.
        lrsTitles.Close()

        For llKey = 1 To llNumberOfKeys
            lclsTitles = acolTitles(lsKeys(llKey))
            For llPart = 1 To 4
                ' A key whose table has no "Analysis Dependent" row gets back the value saved
                ' before reading.
                TitlePart(lclsTitles, llPart).AnalysisDependent = lbDependent(llKey, llPart)
                ' A name with a size that converts to zero or less keeps the default font; style
                ' text is converted to a number and passed as the FontStyle flags, so "1" means
                ' Bold.
                If lsFontName(llKey, llPart) <> "" And DoubleFormatConverter(lsFontSize(llKey, llPart)) > 0 Then
                    Select Case llPart
                        Case 1 : lclsTitles.CreateMainTitleFontByPropertyValues(lsFontName(llKey, llPart), DoubleFormatConverter(lsFontSize(llKey, llPart)), DoubleFormatConverter(lsFontStyle(llKey, llPart)))
                        Case 2 : lclsTitles.CreateMetaDataFontByPropertyValues(lsFontName(llKey, llPart), DoubleFormatConverter(lsFontSize(llKey, llPart)), DoubleFormatConverter(lsFontStyle(llKey, llPart)))
                        Case 3 : lclsTitles.CreateXTitleFontByPropertyValues(lsFontName(llKey, llPart), DoubleFormatConverter(lsFontSize(llKey, llPart)), DoubleFormatConverter(lsFontStyle(llKey, llPart)))
                        Case 4 : lclsTitles.CreateYTitleFontByPropertyValues(lsFontName(llKey, llPart), DoubleFormatConverter(lsFontSize(llKey, llPart)), DoubleFormatConverter(lsFontStyle(llKey, llPart)))
                    End Select
                End If
            Next llPart
        Next llKey
        ' Prevents the handler's message on a successful read.
        Exit Sub

ErrorHandler:
        ' The error is only shown, not raised, so the caller cannot tell a failed read from a
        ' complete one.
        MsgBox("An error (" & Err.Description & ") occurred while reading the title formats.")

    End Sub

    ''' <summary>
    ''' The main title (1), metadata (2), X title (3) or Y title (4) of a title.
    ''' </summary>
    Private Function TitlePart(ByVal aclsTitles As clsTitles, ByVal alPart As Integer) As clsPrimaryTitles
        ' Any number other than 1 to 3 falls to the Y title, so callers keep to the range 1 to 4.
        Select Case alPart
            Case 1 : TitlePart = aclsTitles.Maintitle
            Case 2 : TitlePart = aclsTitles.MetaData
            Case 3 : TitlePart = aclsTitles.XTitle
            Case Else : TitlePart = aclsTitles.YTitle
        End Select
    End Function

    ''' <summary>
    ''' Reads the "Axis Formats" table that UpdateCollectionOfAxisFormatsVersion5 writes: one column
    ''' per picture key, one row per attribute named in its Description. The collection is first
    ''' built with default formats for every picture type and result (axes Arial 10, legend Arial
    ''' 8); a stored column fills the format of its key. A workspace without the table (a blank
    ''' one) keeps the defaults.
    ''' </summary>
    Public Sub ReadCollectionOfAxisFormatsVersion5(ByRef adbSADAFile As DAO.Database, ByRef acolAxisFormats As colAxisFormats, ByRef alNumberOfCustomAnalyses As Integer, ByRef acolResults As colResults)

        Dim lrsFormats As DAO.Recordset
        Dim loField As DAO.Field
        Dim lclsAxisFormats As clsAxisFormats
        Dim lsKeys() As String
        ' One flag per key is enough, because only the legend number format carries a dependence.
        Dim lbDependent() As Boolean
        Dim lsFontName(,) As String
        Dim lsFontSize(,) As String
        Dim lsFontStyle(,) As String
        Dim llNumberOfKeys As Integer
        Dim llKey As Integer
        Dim llFont As Integer
        Dim lsDescription As String
        Dim lsValue As String
        Dim lvValue As Object

        ' Defaults are set first so that keys without font rows, or a workspace without the table,
        ' still have fonts.
        Call ConstructCollectionOfAxisFormats(acolAxisFormats, alNumberOfCustomAnalyses, acolResults)
        For Each lclsAxisFormats In acolAxisFormats
            lclsAxisFormats.CreateXAxisFontByPropertyValues("Arial", 10, System.Drawing.FontStyle.Regular)
            lclsAxisFormats.CreateYAxisFontByPropertyValues("Arial", 10, System.Drawing.FontStyle.Regular)
            lclsAxisFormats.CreateLegendAxisFontByPropertyValues("Arial", 8, System.Drawing.FontStyle.Regular)
        Next lclsAxisFormats

        On Error Resume Next
        ' As with the titles, failing to open this table is silent and leaves the defaults in
        ' place.
        lrsFormats = adbSADAFile.OpenRecordset("Axis Formats")
        If Err.Number <> 0 Then
            Err.Clear()
            Exit Sub
        End If
        On Error GoTo ErrorHandler
        lrsFormats.Index = "TableIndexer"

        ReDim lsKeys(lrsFormats.Fields.Count)
        For Each loField In lrsFormats.Fields
            If loField.Name <> "Description" And loField.Name <> "TableIndexer" Then
                llNumberOfKeys = llNumberOfKeys + 1
                lsKeys(llNumberOfKeys) = loField.Name
                ' An unknown key gets a fresh format that missed the default fonts.
                If acolAxisFormats(lsKeys(llNumberOfKeys)) Is Nothing Then acolAxisFormats.Add(New clsAxisFormats, lsKeys(llNumberOfKeys))
            End If
        Next loField

        ' Fonts 1 to 3 are the X axis, Y axis and legend fonts. The legend number formats are read
        ' while analysis dependent, so no format overwrites the others; the stored dependence is
        ' set after the last row.
        ReDim lbDependent(llNumberOfKeys)
        ReDim lsFontName(llNumberOfKeys, 3)
        ReDim lsFontSize(llNumberOfKeys, 3)
        ReDim lsFontStyle(llNumberOfKeys, 3)
        For llKey = 1 To llNumberOfKeys
            ' Each key's legend format has its dependence saved, then forced True for the read.
            With acolAxisFormats(lsKeys(llKey)).LegendNumberFormat
                lbDependent(llKey) = .AnalysisDependent
                .AnalysisDependent = True
            End With
        Next llKey

        ' Here the whole Description is matched with no prefix split, and every key column is read
        ' for each row.
        Do While Not lrsFormats.EOF
            lsDescription = CStr(lrsFormats.Fields("Description").Value)
            For llKey = 1 To llNumberOfKeys
                lvValue = lrsFormats.Fields(lsKeys(llKey)).Value
                If Not IsDBNull(lvValue) Then
                    lsValue = CStr(lvValue)
                    lclsAxisFormats = acolAxisFormats(lsKeys(llKey))
                    Select Case lsDescription
                        Case "X Axis Font Style" : lsFontStyle(llKey, 1) = lsValue
                        Case "X Axis Font Name" : lsFontName(llKey, 1) = lsValue
                        Case "X Axis Font Size" : lsFontSize(llKey, 1) = lsValue
                        Case "X Axis Number Format" : lclsAxisFormats.XAxisNumberFormat = lsValue
                        ' CDbl on text that is not numeric raises an error, which sends control to
                        ' the handler and stops reading.
                        Case "X Axis Label Rotation Angle" : lclsAxisFormats.XAxisLabelRotation = CDbl(lsValue)
                        Case "Y Axis Font Style" : lsFontStyle(llKey, 2) = lsValue
                        Case "Y Axis Font Name" : lsFontName(llKey, 2) = lsValue
                        Case "Y Axis Font Size" : lsFontSize(llKey, 2) = lsValue
                        Case "Y Axis Number Format" : lclsAxisFormats.YAxisNumberFormat = lsValue
                        Case "Y Axis Label Rotation Angle" : lclsAxisFormats.YAxisLabelRotation = CDbl(lsValue)
                        Case "Legend Axis Font Style" : lsFontStyle(llKey, 3) = lsValue
                        Case "Legend Axis Font Name" : lsFontName(llKey, 3) = lsValue
                        Case "Legend Axis Font Size" : lsFontSize(llKey, 3) = lsValue
                        Case "Legend Number Format ConcentrationBased" : lclsAxisFormats.LegendNumberFormat.ConcentrationBased = lsValue
                        ' The DoseTypeEnum members choose which ecology slot receives the format.
                        Case "Legend Number Format Ecology Benchmark Basis" : lclsAxisFormats.LegendNumberFormat.EcologyBased(DoseTypeEnum.BenchmarkDose) = lsValue
                        Case "Legend Number Format Ecology Dose Basis" : lclsAxisFormats.LegendNumberFormat.EcologyBased(DoseTypeEnum.AreaOfConcern) = lsValue
                        Case "Legend Number Format Human Health Based" : lclsAxisFormats.LegendNumberFormat.HumanHealthBased = lsValue
                        ' Kept aside and applied only after the last row.
                        Case "Legend Number Format Analysis Dependent" : lbDependent(llKey) = CBool(lsValue)
                        Case Else
                            ' "Legend Number Format Custom Based (j)": custom format j.
                            If lsDescription.StartsWith("Legend Number Format Custom Based (") And lsDescription.EndsWith(")") Then
                                ' The prefix up to "(" is 35 characters, so "Legend Number Format
                                ' Custom Based (12)", 38 characters long, gives Mid from 36 for 2
                                ' characters, which is "12".
                                lclsAxisFormats.LegendNumberFormat(Mid(lsDescription, 36, Len(lsDescription) - 36)) = lsValue
                            End If
                    End Select
                End If
            Next llKey
            lrsFormats.MoveNext()
        Loop
        lrsFormats.Close()

        For llKey = 1 To llNumberOfKeys
            lclsAxisFormats = acolAxisFormats(lsKeys(llKey))
            ' Puts back either the stored flag or the value saved before reading.
            lclsAxisFormats.LegendNumberFormat.AnalysisDependent = lbDependent(llKey)
            For llFont = 1 To 3
                ' The same rule as for titles applies: the font is replaced only when a name is
                ' present and its size converts to a positive number.
                If lsFontName(llKey, llFont) <> "" And DoubleFormatConverter(lsFontSize(llKey, llFont)) > 0 Then
                    Select Case llFont
                        Case 1 : lclsAxisFormats.CreateXAxisFontByPropertyValues(lsFontName(llKey, llFont), DoubleFormatConverter(lsFontSize(llKey, llFont)), DoubleFormatConverter(lsFontStyle(llKey, llFont)))
                        Case 2 : lclsAxisFormats.CreateYAxisFontByPropertyValues(lsFontName(llKey, llFont), DoubleFormatConverter(lsFontSize(llKey, llFont)), DoubleFormatConverter(lsFontStyle(llKey, llFont)))
                        Case 3 : lclsAxisFormats.CreateLegendAxisFontByPropertyValues(lsFontName(llKey, llFont), DoubleFormatConverter(lsFontSize(llKey, llFont)), DoubleFormatConverter(lsFontStyle(llKey, llFont)))
                    End Select
                End If
            Next llFont
        Next llKey
        ' Keeps a successful read from reaching the message.
        Exit Sub

ErrorHandler:
        ' After this message the collection holds whatever was read before the error.
        MsgBox("An error (" & Err.Description & ") occurred while reading the axis formats.")

    End Sub

End Module
