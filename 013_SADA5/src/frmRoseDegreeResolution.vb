Option Strict Off
Option Explicit On
Friend Class frmRoseDegreeResolution
    Inherits System.Windows.Forms.Form
    '=========================================================================
    'Procedure:     frmRoseDegreeResolution (Form)
    '
    'Description:   This dialog is designed to prompt the user for the
    '                 specifics regarding how the user wants to draw his
    '                 rose diagram
    '
    'Created:       ?/?/92
    '
    'Modifications: 6/3/98 - do house keeping, eliminate variables
    '                 convert to VB5
    '               7/10/98 - Don't allow 360 intervals
    '=========================================================================
    Const mclHelpContextID As Integer = 3507

    Dim mclsErrorReport As New clsErrorReport

    Dim mclsRoseParameters As New clsRoseParameters
    Dim mbCancelFlag As Boolean

    Public Sub ShowTheForm(ByRef aclsRoseParameters As clsRoseParameters, ByRef abOk As Boolean)
        '=======================================================================================
        'Sub:       ShowTheForm (Public)
        '
        'Descrip:   Shows the show to the end user so the end user can set the
        '             horizontal and vertical resolution and the dip range.
        '
        'Inputs:    aclsRoseParameters
        '
        'Returns:   abOk
        '           aclsRoseParameters
        '======================================================================================

        abOk = False
        mclsErrorReport.ErrorLocation = "ShowTheForm"

        'save the current vals..., if they click on cancel then
        '   set back to orginal
        mclsRoseParameters = aclsRoseParameters.Clone
        ' The flag starts as cancelled so that closing the dialog any way other than a valid OK,
        ' including the window's close box, reports abOk as False.
        mbCancelFlag = True

        cmbHorizontalResolution.Items.Clear()
        cmbHorizontalResolution.Items.Add("10")
        cmbHorizontalResolution.Items.Add("20")
        cmbHorizontalResolution.Items.Add("30")
        cmbHorizontalResolution.Items.Add("60")
        cmbHorizontalResolution.Items.Add("90")
        ' Both lists use DropDownList style, so the stored value appears as the selection only
        ' when it matches one of the listed items.
        cmbHorizontalResolution.Text = CStr(mclsRoseParameters.NumberOfHorizontalLines)

        cmbVerticalResolution.Items.Clear()
        cmbVerticalResolution.Items.Add("10")
        cmbVerticalResolution.Items.Add("15")
        cmbVerticalResolution.Items.Add("30")
        cmbVerticalResolution.Items.Add("45")
        cmbVerticalResolution.Items.Add("90")
        cmbVerticalResolution.Text = CStr(mclsRoseParameters.NumberOfZIncrements)

        txtMinimumAngle.Text = CStr(mclsRoseParameters.MinimumDip)
        txtMaximumAngle.Text = CStr(mclsRoseParameters.MaximumDip)

        Me.ShowDialog()

        abOk = Not mbCancelFlag

        If abOk Then
            ' The caller's reference is replaced only after a validated OK. On cancel,
            ' aclsRoseParameters is left as it was passed in.
            aclsRoseParameters = mclsRoseParameters.Clone
        End If

    End Sub

    Private Sub cmbCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCancel.Click
        '================================================================================
        'SADA
        '--------------------------------------------------------------------------------
        'Sub:       cmbCancel_Click
        '
        'Purpose:   Close the form without any changes
        '
        'Inputs:    eventSender -- calling object
        '================================================================================
        mbCancelFlag = True

        ' The working parameters may hold partial edits, but they are discarded because the flag
        ' stays set.
        Me.Hide()

    End Sub

    Private Sub cmbDrawRose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDrawRose.Click
        '================================================================================
        'SADA
        '--------------------------------------------------------------------------------
        'Sub:       cmbDrawRose_Click
        '
        'Purpose:   Update the change to the form in the main form and close
        '             the form
        '
        'Inputs:    
        '           eventSender -- calling object
        '================================================================================

        Dim bOK As Boolean

        Call CheckFormValues(bOK)

        If bOK Then

            Call LoadFormValues()

            ' The flag is cleared only after the values have been copied into the working
            ' parameters.
            mbCancelFlag = False

            ' Hiding a modal form ends ShowDialog and returns control to ShowTheForm.
            Me.Hide()

        End If

    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        '================================================================================
        ' SADA
        '--------------------------------------------------------------------------------
        ' Sub:          cmdHelp_Click
        ' Description:  Show the help form
        '================================================================================



        'Show the help form
        ShowHelpFile(Me, cmdHelp.Tag)

    End Sub

    Private Sub frmRoseDegreeResolution_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '=========================================================================
        'SADA
        '-------------------------------------------------------------------------
        'Procedure frmRoseDegreeResolution_Load
        '=========================================================================
    End Sub

    Public Sub ProcessFormValues()
        '================================================================================
        'SADA
        '--------------------------------------------------------------------------------
        'Sub:       ProcessFormValues
        '
        'Purpose:   Prepare the form for output
        '================================================================================

        If Not IsNumeric(txtMaximumAngle.Text) Then
            ' Clearing invalid text makes it produce the same message as an empty box.
            txtMaximumAngle.Text = ""
        End If

        If Not IsNumeric(txtMinimumAngle.Text) Then
            txtMinimumAngle.Text = ""
        End If

    End Sub

    Public Sub LoadFormValues()
        '================================================================================
        'SADA
        '--------------------------------------------------------------------------------
        'Sub:       LoadFormValues
        '
        'Purpose:   Send the form's changes back to the main form
        '================================================================================

        ' added these parameters to rose class (dip and num increments)
        mclsRoseParameters.NumberOfHorizontalLines = CDbl(cmbHorizontalResolution.Text)
        ' These conversions rely on CheckFormValues having passed first. Called alone, blank or
        ' non-numeric text would fail to convert.
        mclsRoseParameters.MaximumDip = CDbl(txtMaximumAngle.Text)
        mclsRoseParameters.MinimumDip = CDbl(txtMinimumAngle.Text)
        mclsRoseParameters.NumberOfZIncrements = CInt(cmbVerticalResolution.Text)

    End Sub

    Public Sub CheckFormValues(ByRef abOk As Boolean)
        '================================================================================
        'SADA
        '--------------------------------------------------------------------------------
        'Sub:       CheckFormValues
        '
        'Purpose:   Processe and Validate the Form Values
        '================================================================================
        Dim sMessage As String

        ' Non-numeric text is blanked first, so the empty-text checks below catch it before CDbl
        ' is reached.
        ProcessFormValues()

        ' abOk stays False on every early exit, so only the final line reports success.
        abOk = False

        sMessage = "Minimum dip must be an angle less than or equal to zero."

        If txtMinimumAngle.Text = "" Then
            MsgBox(sMessage)
            Exit Sub
        End If

        ' Dips here are zero or negative. The minimum may be exactly 0, but any positive value is
        ' rejected.
        If CDbl(txtMinimumAngle.Text) > 0 Then
            MsgBox(sMessage)
            Exit Sub
        End If

        sMessage = "Maximum dip must be an angle less than minimum dip and greater than -90."

        If txtMaximumAngle.Text = "" Then
            MsgBox(sMessage)
            Exit Sub
        End If

        ' Maximum dip is the steeper, more negative value. It must lie in -90 to the minimum
        ' inclusive. For example, with min 0, max -45 or -90 passes, while max -95 or max 5 fails.
        If CDbl(txtMaximumAngle.Text) < -90 Or CDbl(txtMaximumAngle.Text) > CDbl(txtMinimumAngle.Text) Then
            MsgBox(sMessage)
            Exit Sub
        End If

        If Not IsNumeric(cmbHorizontalResolution.Text) Or Not IsNumeric(cmbVerticalResolution.Text) Then
            MsgBox("Please select a horizontal and vertical resolution.")
            Exit Sub
        End If

        abOk = True

    End Sub
End Class
