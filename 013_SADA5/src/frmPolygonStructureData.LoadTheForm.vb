Option Strict Off
Option Explicit On

Partial Public Class frmPolygonStructureData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The counterpart of ShowTheForm: writes the name, the two check boxes and the ten metadata
    ''' rows back to the polygon. The collection is keyed by name, so a renamed polygon is keyed
    ''' again under its new name.
    ''' </summary>
    Sub LoadTheForm()
        Dim lLoop As Integer

        If mclsPolygonStructure.Name <> txtName.Text Then
            mcolPolygons.Remove(mclsPolygonStructure.Name)
            mclsPolygonStructure.Name = txtName.Text
            mcolPolygons.AddAnExistingPolygonStructureToTheCollection(mclsPolygonStructure)
        End If

        mclsPolygonStructure.Exclude = Not chkIncludePolygon.Checked
        mclsPolygonStructure.Exclusionary = chkPolygonIsExclusionary.Checked

        For lLoop = 1 To 10
            mclsPolygonStructure.MetaData(lLoop) = CStr(grdMetaData.Array.Value(lLoop - 1, 1))
        Next lLoop
    End Sub

End Class
