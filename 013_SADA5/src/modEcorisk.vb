Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Reflection

Partial Module modEcoRisk

    ''' <summary>
    ''' The table name is the species name in upper case with "_SDL" appended, so "Birds" becomes
    ''' "BIRDS_SDL".
    ''' </summary>
    Function BuildEcoRiskSDLAccessTableName(ByVal asSelectedSpecies As String) As String
        BuildEcoRiskSDLAccessTableName = asSelectedSpecies.ToUpper() & "_SDL"
    End Function

    ''' <summary>
    ''' Fills asSDLValues with one slot per column in the table schema, and never fewer than the
    ''' eleven category slots. Each row's second column
    ''' goes into the next slot, starting at the slot chosen by the first row's label.
    ''' </summary>
    Sub PopulateSDLValuesFromAccessTable(ByRef asSDLValues() As String, ByVal apcnConnectionToAccessTable As OleDbConnection, ByVal asTableName As String)
        Dim lRecordCount As Long
        Dim lColumnCount As Long
        Dim lColumnIndex As Long
        Dim lColumnWidth As Long
        Dim lCurrentColumnWidth As Long

        Dim userTableColumns As DataTable
        Dim dt As New DataTable("SDLTable")

        userTableColumns = apcnConnectionToAccessTable.GetSchema("Columns", New String() _
            {Nothing, Nothing, asTableName})
        lColumnCount = userTableColumns.Rows.Count - 1
        ' The upper bound is the column count minus one, but at least 10, so the array holds one
        ' slot per schema column and always the eleven category slots, indexed from 0.
        ReDim asSDLValues(Math.Max(lColumnCount, 10))
        For i As Integer = 0 To lColumnCount
            lCurrentColumnWidth = userTableColumns.Rows(i).Item(15)
            If lCurrentColumnWidth > lColumnWidth Then lColumnWidth = lCurrentColumnWidth
        Next i

        Dim ds As New DataSet
        ' Any "]" in the table name is doubled so the whole name still quotes as a single
        ' bracketed identifier.
        Dim adCurrentDataAdapater As New OleDbDataAdapter("Select *  from [" & asTableName.Replace("]", "]]") & "]", _
            apcnConnectionToAccessTable)
        adCurrentDataAdapater.Fill(dt)
        ' Only the first row's label picks the starting slot. A label not listed here leaves the
        ' start at slot 0.
        Select Case dt.Rows(0).Item(0)
            Case "Ingestion" : lColumnIndex = 0
            Case "Direct Contact" : lColumnIndex = 1
            Case "Terrestrial Plants" : lColumnIndex = 2
            Case "Soil Invertebrates" : lColumnIndex = 3
            Case "Mammals" : lColumnIndex = 4
            Case "Birds" : lColumnIndex = 5
            Case "Amphibians" : lColumnIndex = 6
            Case "Reptiles" : lColumnIndex = 7
            Case "Aquatic Invertebrates" : lColumnIndex = 8
            Case "Aquatic Plants" : lColumnIndex = 9
            Case "Fish" : lColumnIndex = 10
        End Select
        For lRecordCount = 0 To dt.Rows.Count - 1
            asSDLValues(lColumnIndex) = dt.Rows(lRecordCount).Item(1).ToString
            lColumnIndex = lColumnIndex + 1
            ' The eleven category slots 0 to 10 are filled cyclically, so a row after slot 10
            ' lands in slot 0 again.
            If lColumnIndex > 10 Then
                lColumnIndex = 0 '--start over
            End If
        Next
    End Sub

    ''' <summary>
    ''' The lookup is keyed by the current media index and chemical index held in aclsMediaData, the
    ''' contaminant's name and the selected species. asDecisionName is always returned empty.
    ''' </summary>
    Sub RetrieveEcologicalDecisionGoal(ByRef aadoWorkspace As DAO.Database, _
            ByRef aclsMediaData As clsMediaData, _
            ByVal asContaminantName As String, _
            ByRef aclsEcoRiskParameters As clsEcologicalRiskParameters, _
            ByRef asDecisionName As String, _
            ByRef adRiskDecisionValue As Double, _
            ByRef abOk As Boolean, _
            ByRef aclsSADAConstants As clsSADAConstants)
        Dim lECOScaleCounter As Integer
        Dim lECOIndex As Integer

        abOk = True
        asDecisionName = ""
        ' This value only stands until the lookup below replaces it.
        adRiskDecisionValue = -100000.0R

        '------------------------------------------------------------------------
        'look for the ecological value based on the chemical id
        '------------------------------------------------------------------------
        adRiskDecisionValue = GetECORiskDecisionFromTableGivenID(aadoWorkspace, _
            aclsMediaData.CurrentMediaIndex, _
            aclsMediaData.CurrentChemicalIndex, _
            asContaminantName, _
            aclsEcoRiskParameters, _
            aclsEcoRiskParameters.SelectedSpeciesName, _
            abOk, _
            aclsSADAConstants)
    End Sub

End Module
