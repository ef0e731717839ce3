' Modal picker that lists the remaining values of a list so the user can choose the one that
' replaces an entry being deleted. Each ShowTheForm overload fills the combo box from its data
' class and skips alIndexToDelete. It then preselects the first item, blocks in ShowDialog until
' OK hides the form, and returns the chosen position as a 1-based index.
Imports System.Windows.Forms

Public Class frmChooseReplacementValue
    Inherits System.Windows.Forms.Form

    Private mbCanceled As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Sub ShowTheForm(ByRef mclsStandardAttributeValeus As clsStandardAttributeValues, _
        ByRef alIndexToDelete As Integer, ByRef alReplacementIndex As Integer, _
        ByRef afrmOwner As System.Windows.Forms.Form)

        Dim lIndex As Integer

        mbCanceled = True
        cmbAttributeValues.Items.Clear()

        With mclsStandardAttributeValeus
            For lIndex = 1 To .NumberOfAttributes
                If lIndex <> alIndexToDelete Then
                    cmbAttributeValues.Items.Add(.FirstAttribute(lIndex))
                End If
            Next lIndex
        End With

        ' At least one value must remain after the skip, because an empty list makes this
        ' assignment throw.
        cmbAttributeValues.SelectedIndex = 0
        Me.ShowDialog(afrmOwner)

        ' The index counts only the listed items, so entries after the deleted one shift down:
        ' deleting 2 of 4 lists 1, 3 and 4, and picking the second item returns 2.
        alReplacementIndex = cmbAttributeValues.SelectedIndex + 1
    End Sub


    Public Sub ShowTheForm(ByRef mclsAlphaAndBeta As clsAlphaBetaData, _
        ByRef alIndexToDelete As Integer, ByRef alReplacementIndex As Integer, _
        ByRef afrmOwner As System.Windows.Forms.Form)

        Dim lIndex As Integer

        mbCanceled = True
        cmbAttributeValues.Items.Clear()

        With mclsAlphaAndBeta
            For lIndex = 1 To .NumberOfValues
                If lIndex <> alIndexToDelete Then
                    ' Probabilities are shown with at most two decimals.
                    cmbAttributeValues.Items.Add(Format(.Probability(lIndex), "#.##"))
                End If
            Next lIndex
        End With

        cmbAttributeValues.SelectedIndex = 0
        Me.ShowDialog(afrmOwner)

        alReplacementIndex = cmbAttributeValues.SelectedIndex + 1
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Me.Hide()
    End Sub
End Class
