' Lists every duplicate record stored for one data point in a grid dialog, with a label explaining
' how the duplicates were resolved. ShowDuplicateData builds the query filter if none is given. It
' fetches the duplicates recordset and copies it into MSFlexGrid1. It then turns the numeric
' option codes in DuplicatesData into sentences and shows the form modally.
Option Strict Off
Option Explicit On
Friend Class frmShowDuplicateData
    Inherits System.Windows.Forms.Form
    'This form shows the duplicate data in a msflexgrid.

    'CAUTION:
    'When using the ShowDuplicateData routine, one must
    'always pass the alDataIndexID.  Failing to do so
    'will shift the chemical id parameter to the data index
    'id and will generate an error

    Private Const mclHelpContextID As Integer = 0

    ''' <summary>
    ''' The duplicate set is picked by DuplicateID(alDataIndexID), and the resolvement text by
    ''' DuplicateResolvementID(alDataIndexID). The chemical id is used only to build a filter when
    ''' asWhereClause is empty.
    ''' </summary>
    Public Sub ShowDuplicateData(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alDataIndexID As Integer, ByRef alChemicalID As Integer, ByRef aclsSADAConstants As clsSADAConstants, Optional ByRef asWhereClause As String = "")

        Dim lCounter As Integer
        Dim lNumberOfDuplicates As Integer
        Dim lRowCounter As Integer
        Dim rsDuplicates As DAO.Recordset
        Dim sResolvementMessage As String
        Dim sValueMessage As String

        If asWhereClause = "" Then
            ConstructWHEREClauseForDataQuery(aclsDataQueryTools, alChemicalID, asWhereClause)
        End If

        DetermineDuplicateDataToUse(aclsDataQueryTools, asWhereClause, 0, aclsDataQueryTools.DuplicatesData.DuplicateID(alDataIndexID), lNumberOfDuplicates, rsDuplicates)

        ' The last three recordset fields are never shown. With 8 fields the grid gets 5 columns
        ' (0 to 4), and row 0 holds the field names.
        MSFlexGrid1.Cols = rsDuplicates.Fields.Count - 3
        For lCounter = 1 To rsDuplicates.Fields.Count - 3
            MSFlexGrid1.set_TextMatrix(0, lCounter - 1, rsDuplicates.Fields(lCounter - 1).Name)
        Next lCounter

        rsDuplicates.MoveFirst()
        Do While Not rsDuplicates.EOF
            ' lRowCounter starts at 0, so the first record is written to row 1 below the names.
            ' One grid row is added per record.
            lRowCounter = lRowCounter + 1
            MSFlexGrid1.Rows = MSFlexGrid1.Rows + 1
            For lCounter = 1 To rsDuplicates.Fields.Count - 3
                ' Null fields leave their cell blank instead of failing the CStr conversion.
                If Not IsDBNull(rsDuplicates.Fields(lCounter - 1).Value) Then
                    MSFlexGrid1.set_TextMatrix(lRowCounter, lCounter - 1, CStr(rsDuplicates.Fields(lCounter - 1).Value))
                End If
            Next lCounter
            rsDuplicates.MoveNext()
        Loop
        rsDuplicates.Close()

        ' ValueOption codes are 0 for maximum, 1 for average and 2 for minimum. Any other code
        ' leaves the value sentence empty.
        If aclsDataQueryTools.DuplicatesData.ValueOption = 0 Then sValueMessage = "If more than one was available, the maximum value was chosen."
        If aclsDataQueryTools.DuplicatesData.ValueOption = 2 Then sValueMessage = "If more than one was available, the minimum value was chosen."
        If aclsDataQueryTools.DuplicatesData.ValueOption = 1 Then sValueMessage = "If more than one was available, the average value was chosen."

        ' Resolvement codes 0 to 3 each give one sentence. An unknown code leaves it empty, so the
        ' label then has only the fixed text and the value sentence.
        If aclsDataQueryTools.DuplicatesData.DuplicateResolvementID(alDataIndexID) = 1 Then sResolvementMessage = "Only detected duplicate values were considered."
        If aclsDataQueryTools.DuplicatesData.DuplicateResolvementID(alDataIndexID) = 0 Then sResolvementMessage = "All duplicate values were considered."
        If aclsDataQueryTools.DuplicatesData.DuplicateResolvementID(alDataIndexID) = 2 Then sResolvementMessage = "Only the most recent detected value(s) was considered."
        If aclsDataQueryTools.DuplicatesData.DuplicateResolvementID(alDataIndexID) = 3 Then sResolvementMessage = "Only the most recent value(s) was considered."

        Label1.Text = "The following are all duplicates found at the specified point. " & sResolvementMessage & " " & sValueMessage

        ' The call blocks until the user closes the dialog. The caller then disposes the form.
        Me.ShowDialog()

    End Sub

    Private Sub frmShowDuplicateData_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'No code
    End Sub

    Private Sub frmShowDuplicateData_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

    End Sub

End Class
