' Edits annotation settings on a modal dialog, then writes them back into the annotation object
' and the workspace database. ShowTheForm copies each annotation element into parallel form
' arrays, fills the lists and boxes, and blocks in ShowDialog. While the dialog is open, the list
' selection swaps one element at a time between those arrays and the edit boxes. OK validates the
' boxes, copies everything back, saves when a database was given, and hides the form, which lets
' ShowTheForm return mbOk through abOk.
Option Strict Off
Option Explicit On
''' <summary>
''' Engineering > Annotations (and a click on an annotation box): edits the annotation elements
''' (description, text, shown or not, font), the panel layout, the logo and the graphics viewer
''' size held by clsEngineeringAnnotations. Edits are kept on the form until OK; OK writes them into
''' the object and saves them in the workspace file (the "Engineering Annotations" tables), and
''' abOk comes back True. Cancel leaves the object as it was.
''' </summary>
Public Class frmEngineeringAnnotations
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Supplies MissingParameterValue, which marks the viewer width and height as not set.
    ''' </summary>
    Private mclsSADAConstants As New clsSADAConstants
    Private mclsEngineeringAnnotations As clsEngineeringAnnotations
    Private mdbSADAFile As DAO.Database
    Private mbOk As Boolean
    ''' <summary>
    ''' msKeys and the four arrays after it run in parallel and are filled from index 1 up, so slot
    ''' 0 is never used; list item i shows key i+1.
    ''' </summary>
    Private msKeys() As String
    Private msDescription() As String
    Private msValue() As String
    Private mbShow() As Boolean
    Private mclsFonts() As clsFont
    ''' <summary>
    ''' Array index of the element now in the edit boxes; 0 means none, and then KeepTheShownElement
    ''' saves nothing.
    ''' </summary>
    Private miShownKey As Integer
    Private mLogoBitmap As System.Drawing.Bitmap
    ''' <summary>
    ''' Only when this is True does OK write the bitmap into the workspace file.
    ''' </summary>
    Private mbLogoChanged As Boolean
    ''' <summary>
    ''' The logo fit options in list order (0 own size, 1 stretched, 3 centred: the values
    ''' DrawLowerCornerAnnotations knows).
    ''' </summary>
    Private ReadOnly mlLogoFitOptions() As Integer = {clsGraphicalConstants.Picturebox_NormalImage, clsGraphicalConstants.PictureBox_StretchImage, clsGraphicalConstants.PictureBox_CenterImage}

    ''' <summary>
    ''' alViewerWidth and alViewerHeight are only the sizes offered when the object has no viewer
    ''' size of its own.
    ''' </summary>
    Public Sub ShowTheForm(ByRef aclsEngineeringAnnotations As clsEngineeringAnnotations, ByRef adbSADAFile As DAO.Database, ByRef abOk As Boolean, ByVal alViewerWidth As Integer, ByVal alViewerHeight As Integer)
        Dim liIndex As Integer
        Dim lclsElement As clsAnnotationElements

        mclsEngineeringAnnotations = aclsEngineeringAnnotations
        mdbSADAFile = adbSADAFile

        With aclsEngineeringAnnotations
            .ReturnAllAnnotationKeys(msKeys)
            ReDim msDescription(UBound(msKeys))
            ReDim msValue(UBound(msKeys))
            ReDim mbShow(UBound(msKeys))
            ReDim mclsFonts(UBound(msKeys))
            lstAnnotations.Items.Clear()
            For liIndex = 1 To UBound(msKeys)
                lclsElement = .ReturnAnnotationElementByKey(msKeys(liIndex))
                msDescription(liIndex) = lclsElement.Description
                msValue(liIndex) = lclsElement.Value
                mbShow(liIndex) = lclsElement.Show
                ' The Font dialog edits these Clone() results, so the element's own font changes
                ' only when OK assigns them back.
                mclsFonts(liIndex) = lclsElement.Font.Clone()
                lstAnnotations.Items.Add(msKeys(liIndex))
            Next liIndex

            cmbAnnotationOption.Items.Clear()
            cmbAnnotationOption.Items.Add("Right and bottom panels, memo and logo")
            cmbAnnotationOption.Items.Add("Bottom panel only")
            cmbAnnotationOption.Items.Add("Right panels only")
            cmbAnnotationOption.Items.Add("Right panels and logo box")
            cmbAnnotationOption.Items.Add("Bottom panel without logo box")
            ' The stored option is used directly as a list position, so the order of the Add calls
            ' above must match the option values; a stored 7, with five entries, falls back to
            ' UseAll.
            If .AnnotationOption >= 0 And .AnnotationOption < cmbAnnotationOption.Items.Count Then
                cmbAnnotationOption.SelectedIndex = .AnnotationOption
            Else
                cmbAnnotationOption.SelectedIndex = clsGraphicalConstants.EngineeringAnnotations_UseAll
            End If
            txtPercentWidthVertical.Text = CStr(.PercentWidthOfVerticalLegend)
            txtPercentHeightHorizontal.Text = CStr(.PercentHeightOfHorizontalLegend)
            txtPercentHeightUpperRight.Text = CStr(.PercentHeightOfUpperRightLegend)
            txtPercentHeightMemo.Text = CStr(.PercentHeightMemoLabel)

            ' The box is ticked only when both width and height are set; if either holds
            ' MissingParameterValue, the current viewer size is shown instead.
            chkSetViewerSize.Checked = (.ViewerWidth <> mclsSADAConstants.MissingParameterValue And .ViewerHeight <> mclsSADAConstants.MissingParameterValue)
            If chkSetViewerSize.Checked Then
                txtViewerWidth.Text = CStr(.ViewerWidth)
                txtViewerHeight.Text = CStr(.ViewerHeight)
            Else
                txtViewerWidth.Text = CStr(alViewerWidth)
                txtViewerHeight.Text = CStr(alViewerHeight)
            End If

            mLogoBitmap = .NotesBitmap
            mbLogoChanged = False
            cmbLogoFit.Items.Clear()
            cmbLogoFit.Items.Add("Actual size")
            cmbLogoFit.Items.Add("Stretch to the box")
            cmbLogoFit.Items.Add("Centre in the box")
            ' Maps the stored fit value back to its list position, so CenterImage gives 2; a value
            ' not in the table gives -1 and falls back to 1, stretch.
            cmbLogoFit.SelectedIndex = System.Array.IndexOf(mlLogoFitOptions, .LogoImageFitOption)
            If cmbLogoFit.SelectedIndex < 0 Then cmbLogoFit.SelectedIndex = 1
        End With

        ' Zeroed before the selection is set, so the SelectedIndexChanged handler saves no
        ' edit-box text over element data.
        miShownKey = 0
        lstAnnotations.SelectedIndex = 0
        Call SetEnabledProperties()

        ' Reset before the modal loop; Hide in cmdOK or cmdCancel ends ShowDialog, and the flag
        ' then reaches the caller.
        mbOk = False
        Me.ShowDialog()
        abOk = mbOk
    End Sub

    ''' <summary>
    ''' Keeps the edits of the element on show and shows the selected one.
    ''' </summary>
    Private Sub lstAnnotations_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstAnnotations.SelectedIndexChanged
        ' This has to run while miShownKey still points at the old element, or its edits would be
        ' lost or written to the new one.
        Call KeepTheShownElement()
        ' The list is 0-based and the arrays 1-based; no selection (-1) gives 0 and stops here.
        miShownKey = lstAnnotations.SelectedIndex + 1
        If miShownKey < 1 Then Exit Sub
        txtDescription.Text = msDescription(miShownKey)
        txtValue.Text = msValue(miShownKey)
        chkShow.Checked = mbShow(miShownKey)
        Call ShowTheFontDescription()
    End Sub

    Private Sub KeepTheShownElement()
        If miShownKey < 1 Then Exit Sub
        msDescription(miShownKey) = txtDescription.Text
        msValue(miShownKey) = txtValue.Text
        mbShow(miShownKey) = chkShow.Checked
    End Sub

    ''' <summary>
    ''' Style carries only bold and italic; underline and strike out are separate flags, so each is
    ''' read on its own.
    ''' </summary>
    Private Sub ShowTheFontDescription()
        With mclsFonts(miShownKey)
            lblFontDescription.Text = .Name & ", " & CStr(.Size) & " pt"
            If .Style And System.Drawing.FontStyle.Bold Then lblFontDescription.Text = lblFontDescription.Text & ", bold"
            If .Style And System.Drawing.FontStyle.Italic Then lblFontDescription.Text = lblFontDescription.Text & ", italic"
            If .Underline Then lblFontDescription.Text = lblFontDescription.Text & ", underlined"
            If .StrikeOut Then lblFontDescription.Text = lblFontDescription.Text & ", struck out"
        End With
    End Sub

    Private Sub cmdFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFont.Click
        Dim lFontStyle As System.Drawing.FontStyle

        If miShownKey < 1 Then Exit Sub
        With mclsFonts(miShownKey)
            ' Folds the separate underline and strike-out flags into one FontStyle for the dialog;
            ' Bold with Underline True becomes Bold Or Underline.
            lFontStyle = .Style
            If .Underline Then lFontStyle = lFontStyle Or System.Drawing.FontStyle.Underline
            If .StrikeOut Then lFontStyle = lFontStyle Or System.Drawing.FontStyle.Strikeout
            dlgFont.Font = New System.Drawing.Font(mclsEngineeringAnnotations.BuildTheFont(mclsFonts(miShownKey)), lFontStyle)
            If dlgFont.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            .Name = dlgFont.Font.Name
            ' CInt rounds half to even, so a chosen 10.5 pt is stored as 10.
            .Size = CInt(dlgFont.Font.Size)
            .Underline = dlgFont.Font.Underline
            .StrikeOut = dlgFont.Font.Strikeout
            ' Underline and strike out were kept in their own flags above, so the mask leaves only
            ' bold and italic in Style.
            .Style = dlgFont.Font.Style And (System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic)
        End With
        Call ShowTheFontDescription()
    End Sub

    Private Sub cmdLogo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLogo.Click
        If dlgOpenLogo.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        ' A read failure jumps to BadImage before mLogoBitmap or mbLogoChanged are touched, so the
        ' earlier logo stays.
        On Error GoTo BadImage
        mLogoBitmap = New System.Drawing.Bitmap(System.Drawing.Image.FromFile(dlgOpenLogo.FileName))
        mbLogoChanged = True
        Call SetEnabledProperties()
        Exit Sub
BadImage:
        MsgBox("That file could not be read as an image (" & Err.Description & ").")
    End Sub

    Private Sub cmdRemoveLogo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveLogo.Click
        ' At OK the object's NotesBitmap becomes Nothing; the store call is skipped there, because
        ' it runs only for a bitmap that is not Nothing.
        mLogoBitmap = Nothing
        mbLogoChanged = True
        Call SetEnabledProperties()
    End Sub

    Private Sub chkSetViewerSize_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSetViewerSize.CheckedChanged
        Call SetEnabledProperties()
    End Sub

    ''' <summary>
    ''' Runs after every change to the tick box or the logo, so the dependent boxes always match the
    ''' current state.
    ''' </summary>
    Private Sub SetEnabledProperties()
        txtViewerWidth.Enabled = chkSetViewerSize.Checked
        txtViewerHeight.Enabled = chkSetViewerSize.Checked
        cmdRemoveLogo.Enabled = Not (mLogoBitmap Is Nothing)
        cmbLogoFit.Enabled = Not (mLogoBitmap Is Nothing)
    End Sub

    ''' <summary>
    ''' Each percentage must be a number above 0 and below 100.
    ''' </summary>
    Private Function PercentIsValid(ByRef atxtPercent As System.Windows.Forms.TextBox, ByRef asWhat As String) As Boolean
        ' IsNumeric is checked first so CDbl cannot fail; both limits are excluded, so 0 and 100
        ' are refused while 0.5 and 99.9 pass.
        PercentIsValid = False
        If IsNumeric(atxtPercent.Text) Then
            If CDbl(atxtPercent.Text) > 0 And CDbl(atxtPercent.Text) < 100 Then PercentIsValid = True
        End If
        If Not PercentIsValid Then MsgBox("The " & asWhat & " must be a percentage above 0 and below 100.")
    End Function

    Private Function SizeIsValid(ByRef atxtSize As System.Windows.Forms.TextBox, ByRef asWhat As String) As Boolean
        SizeIsValid = False
        If IsNumeric(atxtSize.Text) Then
            ' 800 passes; 800.5 fails the Int comparison, and 0 fails the lower limit.
            If CDbl(atxtSize.Text) >= 1 And CDbl(atxtSize.Text) = Int(CDbl(atxtSize.Text)) Then SizeIsValid = True
        End If
        If Not SizeIsValid Then MsgBox("The viewer " & asWhat & " must be a whole number of pixels.")
    End Function

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim liIndex As Integer
        Dim lclsElement As clsAnnotationElements

        ' Picks up edits typed since the last list change; without it the element on show would
        ' keep its old values.
        Call KeepTheShownElement()
        ' Checking stops at the first bad box, with the form still open and the object not yet
        ' changed.
        If Not PercentIsValid(txtPercentWidthVertical, "width of the right panels") Then Exit Sub
        If Not PercentIsValid(txtPercentHeightHorizontal, "height of the bottom panel") Then Exit Sub
        If Not PercentIsValid(txtPercentHeightUpperRight, "height of the upper right panel") Then Exit Sub
        If Not PercentIsValid(txtPercentHeightMemo, "height of the memo") Then Exit Sub
        If chkSetViewerSize.Checked Then
            If Not SizeIsValid(txtViewerWidth, "width") Then Exit Sub
            If Not SizeIsValid(txtViewerHeight, "height") Then Exit Sub
        End If

        With mclsEngineeringAnnotations
            For liIndex = 1 To UBound(msKeys)
                lclsElement = .ReturnAnnotationElementByKey(msKeys(liIndex))
                lclsElement.Description = msDescription(liIndex)
                lclsElement.Value = msValue(liIndex)
                lclsElement.Show = mbShow(liIndex)
                lclsElement.Font = mclsFonts(liIndex)
            Next liIndex
            ' The list position is stored as the option value, the reverse of the lookup in
            ' ShowTheForm.
            .AnnotationOption = cmbAnnotationOption.SelectedIndex
            .PercentWidthOfVerticalLegend = CDbl(txtPercentWidthVertical.Text)
            .PercentHeightOfHorizontalLegend = CDbl(txtPercentHeightHorizontal.Text)
            .PercentHeightOfUpperRightLegend = CDbl(txtPercentHeightUpperRight.Text)
            .PercentHeightMemoLabel = CDbl(txtPercentHeightMemo.Text)
            If chkSetViewerSize.Checked Then
                .ViewerWidth = CInt(txtViewerWidth.Text)
                .ViewerHeight = CInt(txtViewerHeight.Text)
            Else
                .ViewerWidth = mclsSADAConstants.MissingParameterValue
                .ViewerHeight = mclsSADAConstants.MissingParameterValue
            End If
            .NotesBitmap = mLogoBitmap
            ' Turns the list position back into the fit value through the same table used when
            ' loading.
            .LogoImageFitOption = mlLogoFitOptions(cmbLogoFit.SelectedIndex)

            ' With no database, only the object in memory is updated.
            If Not mdbSADAFile Is Nothing Then
                ' Any failure in the three save calls jumps to SaveError; the object already holds
                ' the edits by then.
                On Error GoTo SaveError
                Call .ConstructEngineeringAnnotations(mdbSADAFile)
                Call .UpdateEngineeringAnnotationsII(mdbSADAFile)
                ' The image is written only when it changed in this session and a bitmap is
                ' present, which avoids rewriting an unchanged logo.
                If mbLogoChanged And Not (mLogoBitmap Is Nothing) Then
                    Call .StoreLOGOImageIntoEngineeringAnnotationsII(mLogoBitmap, mdbSADAFile)
                End If
                On Error GoTo 0
            End If
        End With

        mbOk = True
        Me.Hide()
        Exit Sub
SaveError:
        MsgBox("The annotations could not be saved in the workspace file (" & Err.Description & ").")
        ' OK is still reported after a failed save, since the object was already updated above.
        mbOk = True
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' The form arrays are simply dropped; the next ShowTheForm rebuilds them from the object.
        mbOk = False
        Me.Hide()
    End Sub
End Class
