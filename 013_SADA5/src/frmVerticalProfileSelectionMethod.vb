Public Class frmVerticalProfileSelectionMethod
    Private mbCanceled As Boolean

    ''' <summary>
    ''' aclsCoreHoleInformation changes only when OK is pressed; closing the dialog any other way
    ''' leaves it untouched.
    ''' </summary>
    Public Sub ShowTheForm(ByRef aclsCoreHoleInformation As clsCoreHoleInformation, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef afrmOwner As Form)


        Dim liCount As Integer
        Dim lbFound As Boolean

        'Initially, set to canceled
        mbCanceled = True

        'If we don't have any meta-data
        If aclsDataQueryTools.TotalNumberOfImportcolumns = 0 Then
            Me.optByID.Enabled = False
            Me.cmbFields.Enabled = False

            'Default to by xy
            Me.optByXY.Checked = True
        Else
            Me.optByID.Enabled = True
            Me.cmbFields.Enabled = True

            'Set default of selected item
            Me.optByID.Checked = aclsCoreHoleInformation.IdCoreByMetaData
            Me.optByXY.Checked = Not aclsCoreHoleInformation.IdCoreByMetaData

            'Clear the combo and fill it in
            Me.cmbFields.Items.Clear()
            For liCount = 1 To aclsDataQueryTools.TotalNumberOfImportcolumns
                Me.cmbFields.Items.Add(aclsDataQueryTools.ColumnNames(liCount))

                'If we have a name that matches what is stored then
                If aclsDataQueryTools.ColumnNames(liCount) = aclsCoreHoleInformation.IDCoreMetaDataField Then
                    ' ColumnNames starts at 1 and the combo at 0, so column 3 becomes item 2.
                    Me.cmbFields.SelectedIndex = liCount - 1
                    lbFound = True
                End If
            Next liCount

            'If we didn't find it then
            If Not lbFound Then
                ' When the stored field is not among the columns, the first column is offered
                ' instead.
                Me.cmbFields.SelectedIndex = 0
            End If
        End If

        'Show the form
        Me.ShowDialog(afrmOwner)

        'If not canceled then
        If Not mbCanceled Then
            'Set flag to id if by meta-data
            aclsCoreHoleInformation.IdCoreByMetaData = Me.optByID.Checked

            'Set the by metadata fieldname
            If aclsDataQueryTools.TotalNumberOfImportcolumns > 0 Then
                ' Without import columns the combo is empty and has no selected item, so the
                ' stored field name is kept.
                aclsCoreHoleInformation.IDCoreMetaDataField = CType(Me.cmbFields.SelectedItem, String)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hiding ends the modal ShowDialog call so ShowTheForm can read the choices.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'Set the flag to yes
        mbCanceled = False

        'Hide the form
        Me.Hide()
    End Sub

    Private Sub cmdHelp_Click( _
     ByVal sender As System.Object, _
     ByVal e As System.EventArgs) _
     Handles cmdHelp.Click

        'Show the help
        ShowHelpFile(Me, cmdHelp.Tag)
    End Sub
End Class
