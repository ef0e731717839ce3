' Saves the current MARSSIM sample design as a new, locked copy under a name the user types, with
' the option to replace an existing design of the same name. ShowTheForm takes the caller's
' collections, lists the existing design names and shows the form modally. When the form closes,
' it returns the lock state and name that only the OK handler sets. The OK handler clones the
' current design, its layer design and any polygon level under fresh timestamped names, and adds
' them to the shared collections. It then locks the copy and rebuilds the locked-names table in
' the copy's database.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmNameYourMARSSIMDesign
    Inherits System.Windows.Forms.Form
    Dim mclsCurrentMARSSIMSampleDesign As clsMARSSIMSampleDesign
    Dim mcolMARSSIMSampleDesign As colMARSSIMSampleDesigns
    Dim mdbSADAFile As DAO.Database
    Dim mdX() As Double, mdY() As Double, mdZ() As Double
    ''' <summary>
    ''' Set only by cmdOK_Click and copied back to the caller once the dialog closes; after Cancel
    ''' the caller receives whatever these already hold.
    ''' </summary>
    Dim mbLocked As Boolean
    Dim msLockedName As String

    Dim mcolLayerDesigns As colLayerDesigns
    Dim mcolPolygonLevels As colPolygonLevels
    Dim mclsSADAConstants As New clsSADAConstants
    Public Sub ShowTheForm( _
                           ByRef acolMARSSIMSampleDesigns As colMARSSIMSampleDesigns _
                           , ByRef aclsCurrentMARSSIMSampleDesign As clsMARSSIMSampleDesign _
                           , ByRef acolLayerDesigns As colLayerDesigns _
                           , ByRef acolPolygonLevels As colPolygonLevels _
                           , ByRef abLocked As Boolean _
                            , ByRef asLockedName As String _
                           )

        Dim aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign

        ' Keeps references to the caller's objects, so the additions and removals made in
        ' cmdOK_Click act on the same collections the caller passed in.
        mclsCurrentMARSSIMSampleDesign = aclsCurrentMARSSIMSampleDesign
        mcolMARSSIMSampleDesign = acolMARSSIMSampleDesigns
        mcolLayerDesigns = acolLayerDesigns
        mcolPolygonLevels = acolPolygonLevels

        With lstCurrentNames
            .Items.Clear()
            For Each aclsMARSSIMSampleDesign In acolMARSSIMSampleDesigns
                .Items.Add((aclsMARSSIMSampleDesign.Name))
            Next aclsMARSSIMSampleDesign
        End With

        ' Blocks until cmdOK_Click or cmdCancel_Click hides the form; only then are the results
        ' copied back.
        Me.ShowDialog()
        abLocked = mbLocked
        asLockedName = msLockedName
        Exit Sub

    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Hide()
        Exit Sub
    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim i As Integer, aclsNewMARSSIMSampleDesign As clsMARSSIMSampleDesign
        Dim aclsMARSSIMSampleDesign_Renamed As clsMARSSIMSampleDesign
        Dim aclsLayer As clsLayer, aclsNewLayerDesign As clsLayerDesign, aclsNewPolygonLevel As clsPolygonLevel
        Dim iAnswer As Integer, s As String, ss As String, sss As String
        Dim adb As DAO.Database

        ' Rejects an empty name and the "(New)" placeholder before the character check.
        If txtNewName.Text = "" Then
            MsgBox("You must enter a valid name.")
            Exit Sub
        ElseIf txtNewName.Text = "(New)" Then 
            MsgBox("(New) is not valid name.")
            Exit Sub
        End If
        'Check for bad characters
        If StringFragmentCanBeValidAsPartOfAnAccessTableName((txtNewName.Text)) = False Then
            MsgBox("Name contains illegal characters such a period, exclamation point, accent grave(`), brackets" & _
                    ", quotation, or leading spaces.")
            Exit Sub
        End If
        'Make sure it doesn't already exist in the lst of current populations
        'If it does give them the choice to write over it.
        For i = 0 To lstCurrentNames.Items.Count - 1
            ' Compares the typed name exactly with each listed name. The list items themselves are
            ' never removed here, so the loop indices stay valid after the collection entry is
            ' dropped.
            If txtNewName.Text = GetItemString(lstCurrentNames, i) Then
                iAnswer = MsgBox(txtNewName.Text & " already exists as a MARSSIM Sample design. Do you want to replace it?", MsgBoxStyle.OKCancel)
                If iAnswer = MsgBoxResult.Cancel Then Exit Sub
                'Unlock the one being removed
                mcolMARSSIMSampleDesign.Item(GetItemString(lstCurrentNames, i)).UnlockTheDesign()
                mcolMARSSIMSampleDesign.Remove((GetItemString(lstCurrentNames, i)))
            End If
        Next i

        'Make a new Sample Design and locks it and add it...
        aclsMARSSIMSampleDesign_Renamed = New clsMARSSIMSampleDesign

        ' Clone fills the freshly created object with a copy of the current design that carries
        ' the typed name.
        mclsCurrentMARSSIMSampleDesign.Clone(aclsMARSSIMSampleDesign_Renamed, (txtNewName.Text))

        ' The copy needs its own layer design, so the current design's layer design is looked up
        ' by name and cloned. It is then renamed with a timestamp so it cannot clash with the
        ' original.
        aclsNewLayerDesign = mcolLayerDesigns.Item(mclsCurrentMARSSIMSampleDesign.LayerDesignName).Clone
        'We must make the name unique !!
        s = "MARSSIM Layer ID "
        ss = s & AValidLayerTimeStampName()
        aclsNewLayerDesign.Name = ss
        aclsMARSSIMSampleDesign_Renamed.LayerDesign = aclsNewLayerDesign
        'Give the associated Polygon level a new name if there is one
        If mclsCurrentMARSSIMSampleDesign.PolygonLevel Is Nothing = False Then
            mclsCurrentMARSSIMSampleDesign.PolygonLevel.Clone(aclsNewPolygonLevel)
            sss = "MARSSIM Polygon ID " & AValidLayerTimeStampName()
            aclsNewPolygonLevel.Name = sss
            mcolPolygonLevels.AddExistingPolygonLevel(aclsNewPolygonLevel)
            aclsMARSSIMSampleDesign_Renamed.PolygonLevel = aclsNewPolygonLevel
            'Need to set the new polygon level in each layer
            For Each aclsLayer In aclsNewLayerDesign.Layers
                aclsLayer.PolygonLevel = aclsNewPolygonLevel
            Next aclsLayer
        End If
        ' The cloned layer design is flagged as hidden from lists and added to the shared
        ' collection, where it stays linked to the new design.
        aclsNewLayerDesign.HideFromList = True
        'Add it to the Layer Designs colletion  to link it to this owner
        mcolLayerDesigns.Add(aclsNewLayerDesign)
        aclsMARSSIMSampleDesign_Renamed.LockTheDesign()

        mcolMARSSIMSampleDesign.Add(aclsMARSSIMSampleDesign_Renamed)
        adb = aclsMARSSIMSampleDesign_Renamed.SADAFile
        ' Rewrites the locked-parameter names table in the new design's database from the whole
        ' collection, including the replaced and added entries.
        ConstructMARSSIMDesignNamesTable(adb, mcolMARSSIMSampleDesign, False, mclsSADAConstants.DataManagementConstants.TableNameForLockedMARSSIMParameters)

        'Finished
        mbLocked = aclsMARSSIMSampleDesign_Renamed.MARSSIMDesignWasLocked
        msLockedName = aclsMARSSIMSampleDesign_Renamed.Name

        Me.Hide()
        Exit Sub
    End Sub
    Private Sub frmNameYourMARSSIMDesign_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub lstCurrentNames_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCurrentNames.SelectedIndexChanged
        ' Picking an existing name fills the text box, so pressing OK leads to the replace prompt.
        txtNewName.Text = lstCurrentNames.Text
    End Sub
End Class
