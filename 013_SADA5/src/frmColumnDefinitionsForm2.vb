' Fills nine combo boxes with "(None)" followed by the file's column names, preselects columns by
' header through HeaderNamesItem, then shows the form modally. cmdOK_Click checks the choices and
' sets mbOk, or keeps the form open with a message, while cmdCancel_Click leaves mbOk False.
' Either button hides the form, so ShowDialog returns and ShowTheForm turns each combo's selected
' index into a column number. The mcmbColumns and mlblColumns arrays are filled in ShowTheForm, so
' both handlers rely on it having run first.
Option Strict Off
Option Explicit On
''' <summary>
''' Lets the user say which column of an import file holds each of the nine primary items (name,
''' CAS, easting, northing, depth, value, detect flag, media, date: the clsDataQueryTools
''' Import*Column order). A column whose header names an item is chosen for it at the start.
''' ShowTheForm hands back alPrimaryDataFields(0 To 8): the 1-based column number of each item, or
''' -1 for an optional item that the file does not have; abOk is False when cancelled.
''' </summary>
Public Class frmColumnDefinitionsForm2
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The index is the item number that HeaderNamesItem and cmdOK_Click compare with the
    ''' clsDataManagmentConstants Import*Column values.
    ''' </summary>
    Private mcmbColumns(8) As System.Windows.Forms.ComboBox
    Private mlblColumns(8) As System.Windows.Forms.Label
    ''' <summary>
    ''' Only cmdOK_Click sets this True, after every check passes; ShowTheForm reads it once
    ''' ShowDialog returns.
    ''' </summary>
    Private mbOk As Boolean

    Public Sub ShowTheForm(ByRef alPrimaryDataFields() As Integer, ByRef alNumberOfColumns As Integer, ByRef asColumnNames() As String, ByRef abOk As Boolean)
        Dim liItem As Integer
        Dim liColumn As Integer
        ' Uses slots 1 to alNumberOfColumns, so a column already preselected for one item is not
        ' preselected for another.
        Dim lbColumnIsTaken(alNumberOfColumns) As Boolean

        mcmbColumns(0) = cmbNameColumn
        mcmbColumns(1) = cmbCASColumn
        mcmbColumns(2) = cmbEastingColumn
        mcmbColumns(3) = cmbNorthingColumn
        mcmbColumns(4) = cmbDepthColumn
        mcmbColumns(5) = cmbValueColumn
        mcmbColumns(6) = cmbDetectColumn
        mcmbColumns(7) = cmbMediaColumn
        mcmbColumns(8) = cmbDateColumn
        mlblColumns(0) = lblNameColumn
        mlblColumns(1) = lblCASColumn
        mlblColumns(2) = lblEastingColumn
        mlblColumns(3) = lblNorthingColumn
        mlblColumns(4) = lblDepthColumn
        mlblColumns(5) = lblValueColumn
        mlblColumns(6) = lblDetectColumn
        mlblColumns(7) = lblMediaColumn
        mlblColumns(8) = lblDateColumn

        For liItem = 0 To 8
            With mcmbColumns(liItem)
                .Items.Clear()
                ' "(None)" sits at position 0, so a column's combo position equals its 1-based
                ' number; asColumnNames is read from index 1.
                .Items.Add("(None)")
                For liColumn = 1 To alNumberOfColumns
                    .Items.Add(asColumnNames(liColumn))
                Next liColumn
                .SelectedIndex = 0
                For liColumn = 1 To alNumberOfColumns
                    ' Items are matched in order 0 to 8, so an earlier item claims a header first.
                    ' With columns 3 "Result" and 5 "Concentration", the value item takes column 3
                    ' and column 5 stays free.
                    If Not lbColumnIsTaken(liColumn) And HeaderNamesItem(asColumnNames(liColumn), liItem) Then
                        .SelectedIndex = liColumn
                        lbColumnIsTaken(liColumn) = True
                        Exit For
                    End If
                Next liColumn
            End With
        Next liItem

        ' Closing the window any other way leaves this False, which reads as a cancel.
        mbOk = False
        Me.ShowDialog()

        abOk = mbOk
        If mbOk Then
            ' The caller's array is replaced only on OK, so a cancel leaves it as it was.
            ReDim alPrimaryDataFields(8)
            For liItem = 0 To 8
                ' Picking the third column name gives index 3, which is stored as column 3.
                If mcmbColumns(liItem).SelectedIndex > 0 Then
                    alPrimaryDataFields(liItem) = mcmbColumns(liItem).SelectedIndex
                Else
                    alPrimaryDataFields(liItem) = -1
                End If
            Next liItem
        End If
    End Sub

    ''' <summary>
    ''' True when the header (any case, spaces ignored) is the item's description or a usual name
    ''' for it.
    ''' </summary>
    Private Function HeaderNamesItem(ByVal asHeader As String, ByVal aiItem As Integer) As Boolean
        Dim lsHeader As String
        Dim lsNames() As String
        Dim liIndex As Integer

        ' "Sample Date" becomes "sampledate", which matches the date item's list.
        lsHeader = LCase(Replace(Trim(asHeader), " ", ""))
        Select Case aiItem
            Case clsDataManagmentConstants.ImportNameColumn : lsNames = New String() {clsDataManagmentConstants.ImportNameColumnDescription, "analyte", "chemical", "contaminant", "chemicalname"}
            Case clsDataManagmentConstants.ImportCASNumberColumn : lsNames = New String() {clsDataManagmentConstants.ImportCASNumberColumnDescription, "casnumber", "casno", "casnum"}
            Case clsDataManagmentConstants.ImportEastingColumn : lsNames = New String() {clsDataManagmentConstants.ImportEastingColumnDescription, "x", "east"}
            Case clsDataManagmentConstants.ImportNorthingColumn : lsNames = New String() {clsDataManagmentConstants.ImportNorthingColumnDescription, "y", "north"}
            Case clsDataManagmentConstants.ImportDepthColumn : lsNames = New String() {clsDataManagmentConstants.ImportDepthColumnDescription, "z"}
            Case clsDataManagmentConstants.ImportValueColumn : lsNames = New String() {clsDataManagmentConstants.ImportValueColumnDescription, "result", "concentration"}
            Case clsDataManagmentConstants.ImportDetectColumn : lsNames = New String() {clsDataManagmentConstants.ImportDetectColumnDescription, "detected", "detectflag"}
            Case clsDataManagmentConstants.ImportMediaColumn : lsNames = New String() {clsDataManagmentConstants.ImportMediaColumnDescription, "matrix"}
            ' Covers the date item and any item number not listed above.
            Case Else : lsNames = New String() {clsDataManagmentConstants.ImportTimeColumnDescription, "time", "sampledate"}
        End Select
        For liIndex = 0 To UBound(lsNames)
            If lsHeader = LCase(lsNames(liIndex)) Then Return True
        Next liIndex
        Return False
    End Function

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim liItem As Integer
        Dim liOther As Integer

        For liItem = 0 To 8
            Select Case liItem
                ' Name, easting, northing and value must each have a column; the other five may
                ' stay "(None)".
                Case clsDataManagmentConstants.ImportNameColumn, clsDataManagmentConstants.ImportEastingColumn, clsDataManagmentConstants.ImportNorthingColumn, clsDataManagmentConstants.ImportValueColumn
                    If mcmbColumns(liItem).SelectedIndex <= 0 Then
                        MsgBox("You must choose the column that holds the " & LCase(mlblColumns(liItem).Text) & ".")
                        Exit Sub
                    End If
            End Select
            If mcmbColumns(liItem).SelectedIndex > 0 Then
                ' Each item is compared only with earlier items, so each pair is tested once. The
                ' first problem found stops the check and the form stays open.
                For liOther = 0 To liItem - 1
                    If mcmbColumns(liOther).SelectedIndex = mcmbColumns(liItem).SelectedIndex Then
                        MsgBox("The column " & mcmbColumns(liItem).Text & " is chosen twice. Each column can hold only one item.")
                        Exit Sub
                    End If
                Next liOther
            End If
        Next liItem
        mbOk = True
        ' Hide rather than Close ends ShowDialog while the combos stay readable by ShowTheForm.
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' ShowTheForm then returns abOk False and leaves alPrimaryDataFields unchanged.
        mbOk = False
        Me.Hide()
    End Sub
End Class
