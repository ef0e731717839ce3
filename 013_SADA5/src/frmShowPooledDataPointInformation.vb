' Shows the pooled data for one chosen point in a grid. Clicking a cell of a row with duplicates
' opens frmShowDuplicateData for that row. ShowPooledDataPointNew stores the query tools for the
' click handler and wraps the single point in one-element vectors. It fills the grid through
' ShowPooledInformationInAGrid and shows the form modally.
Option Strict Off
Option Explicit On
Friend Class frmShowPooledDataPointInformation
    Inherits System.Windows.Forms.Form

    Private Const mclHelpContextID As Integer = 0

    ''' <summary>
    ''' Passed unfilled to ShowPooledInformationInAGrid and later indexed by grid row, so the click
    ''' handler depends on that routine filling it.
    ''' </summary>
    Dim mlChemicalId() As Integer
    Private mclsSADAConstants As New clsSADAConstants

    Private mclsDataQueryTools As clsDataQueryTools

    Public Sub ShowPooledDataPointNew(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef abThreeDimensional As Boolean, ByRef abContaminantIsIncluded() As Boolean, ByRef adX As Double, ByRef adY As Double, ByRef adZ As Double, ByRef asContaminantNames() As String, ByRef abOk As Boolean, ByRef afrmOwner As Form)

        ' The arrays span 0 to 1, but only index 1 is used as the one point of the vector.
        Dim vdX(1) As Double, vdY(1) As Double, vdZ(1) As Double, vbContaminantIsIncluded(1) As Boolean
        Dim iCounter As Integer

        mclsDataQueryTools = aclsDataQueryTools

        SetHelpContextIDForEveryObjectOnAForm(Me, mclHelpContextID)

        'This is a single point show, but the new data pooling method requires the use of a vector.
        'All of the points will be in the same place, since this is a single point.
        vdX(1) = adX
        vdY(1) = adY
        vdZ(1) = adZ
        vbContaminantIsIncluded(1) = True
        ShowPooledInformationInAGrid(aclsDataQueryTools, abThreeDimensional, abContaminantIsIncluded, vbContaminantIsIncluded, mlChemicalId, vdX, vdY, vdZ, asContaminantNames, Grid, abOk)

        Me.ShowDialog(afrmOwner)

    End Sub

    ''' <summary>
    ''' Opens the duplicates dialog for the clicked row.
    ''' </summary>
    Private Sub Grid_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxBeeGrid10.DIsgGridEvents_MouseDownEvent) Handles Grid.MouseDownEvent

        Dim iRowSelected As Integer
        Dim iColSelected As Integer
        Dim iChemSelected As Integer
        Dim lCounter As Integer
        Dim lDataIndexID As Integer
        Dim frmNewDuplicateForm As frmShowDuplicateData

        ' Clicks on anything other than a cell, such as headers or empty space, are ignored.
        If Grid.HitTest(eventArgs.x, eventArgs.y) <> BeeGrid10.sgGridHitTest.sgGridIntersection Then
            Exit Sub
        End If

        ' The row is made zero-based to serve as the data index. Mouse row 3 gives index 2.
        iRowSelected = Grid.MouseRow - 1
        iColSelected = Grid.MouseCol - 1
        lDataIndexID = iRowSelected

        ' Only rows with a DuplicateID above 0 open the dialog. The data index is passed before
        ' the chemical id, as the caution in frmShowDuplicateData requires.
        If mclsDataQueryTools.DuplicatesData.DuplicateID(lDataIndexID) > 0 Then
            frmNewDuplicateForm = New frmShowDuplicateData
            frmNewDuplicateForm.ShowDuplicateData(mclsDataQueryTools, iRowSelected, mlChemicalId(lDataIndexID), mclsSADAConstants)
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here
            ' after the dialog returns.
            frmNewDuplicateForm.Dispose()
        End If

    End Sub

End Class
