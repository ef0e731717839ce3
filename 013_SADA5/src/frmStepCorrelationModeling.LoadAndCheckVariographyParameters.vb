' Copies this form's variogram-parameter grid into a variography object, and checks that grid one
' direction at a time. In the grid the first index picks the parameter and the second the
' direction: 1 is major and 2 is minor. Index 0 holds a name, 2 to 9 hold lag count, lag distance,
' lag tolerance, angle, angle tolerance, bandwidth, dip and dip tolerance, and mclVariographyZBand
' holds the Z bandwidth. LoadVariographyParameters stores any numeric cell, marks the rest with
' -999 and decides whether each direction is fully parameterized, but applies no range rules.
' CheckParametersForSpecifiedDirection applies those rules and stops at the first bad cell. Both
' read the same indexes, so a change to the grid layout must be made in both methods.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class frmStepCorrelationModeling
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes into the item at alCutoffCounter of the set, plus the set-wide selected-data flag. It
    ''' only fills what the cells hold; ranges and the lag-tolerance limit are enforced by
    ''' CheckParametersForSpecifiedDirection.
    ''' </summary>
    Public Sub LoadVariographyParameters(ByRef aclsVariographySet As clsVariographySet, ByRef aclsStepForms As clsStepForms, ByRef abThreeDimensionalFramework As Boolean, ByRef alCutoffCounter As Integer, ByRef alPrimaryVariableID As Integer, ByRef alSecondaryVariableID As Integer)
        '*******************************************************************************'
        'Description:  This routine will provide the default variogram modeling parameters
        '              extracted from the PrimarySetupForms.
        '
        'Assumes:      alCutoffCounter = aclsVariographySet.Item(Cutoffindex).CutoffIndex
        'Parameters:   aclsVariographySet - primary variography object
        '              alCutoffCounter - cutoff counter useful for populating controls with history
        '                                                    
        'Returns:      None
        '
        '*******************************************************************************
        Dim bMajorIsParametrized, bMinorIsParametrized As Boolean
        Dim clsSADAConstants As New clsSADAConstants
        ' If either variable list is empty, the method writes nothing at all, not even the
        ' selected-data flag or the direction index.
        If cmbFirstVariable.Items.Count = 0 Then
            ' Do nothing
            Exit Sub
        Else
            If cmbSecondVariable.Items.Count = 0 Then
                Exit Sub
            End If
        End If
        With aclsVariographySet
            ' Negating the Boolean turns True (-1) into 1 and False into 0, so CBool gives back
            ' exactly the checkbox state.
            .UseOnlySelectedData(CBool(-aclsStepForms.SetEmptyFileExtents.chkUseOnlySelectedData.Checked))
            aclsVariographySet(alCutoffCounter).DirectionIndex = cmbDirection.SelectedIndex
            With aclsVariographySet(alCutoffCounter)
                ' Entry 0 of the previous-results list means none; any later entry marks results
                ' as already available.
                .ResultsAlreadyAvailable = (cmbPreviousSemivariography.SelectedIndex > 0)
                With .Major
                    ' Every field is reset to the -999 sentinel first, so a blank or non-numeric
                    ' cell leaves it missing instead of keeping a value from an earlier call. The
                    ' parameterized test below compares against this same value.
                    .LagNumber = -999
                    .LagLength = -999
                    .LagTolerance = -999
                    .HorizontalAngle = -999
                    .HorizontalAngleTolerance = -999
                    .HorizontalBandwidth = -999
                    .ZAngle = -999
                    .ZAngleTolerance = -999
                    .ZBandwidth = -999
                    If CStr(grdVariographyParameters.Array.Value(2, 1)) <> "" Then
                        ' CInt of the Double rounds to the nearest whole number, with ties going
                        ' to the even one: "12.4" gives 12, "12.5" gives 12 and "13.5" gives 14.
                        ' The other fields are assigned from the cell as it stands, and late
                        ' binding does the conversion.
                        If IsNumeric(grdVariographyParameters.Array.Value(2, 1)) Then .LagNumber = CInt(CDbl(grdVariographyParameters.Array.Value(2, 1)))
                    End If

                    If CStr(grdVariographyParameters.Array.Value(3, 1)) <> "" Then
                        If IsNumeric(grdVariographyParameters.Array.Value(3, 1)) Then .LagLength = grdVariographyParameters.Array.Value(3, 1)
                    End If

                    If CStr(grdVariographyParameters.Array.Value(4, 1)) <> "" Then
                        If IsNumeric(grdVariographyParameters.Array.Value(4, 1)) Then .LagTolerance = grdVariographyParameters.Array.Value(4, 1)
                    End If

                    If CStr(grdVariographyParameters.Array.Value(5, 1)) <> "" Then
                        If IsNumeric(grdVariographyParameters.Array.Value(5, 1)) Then .HorizontalAngle = grdVariographyParameters.Array.Value(5, 1)
                    End If

                    If CStr(grdVariographyParameters.Array.Value(6, 1)) <> "" Then
                        If IsNumeric(grdVariographyParameters.Array.Value(6, 1)) Then .HorizontalAngleTolerance = grdVariographyParameters.Array.Value(6, 1)
                    End If

                    If CStr(grdVariographyParameters.Array.Value(7, 1)) <> "" Then
                        If IsNumeric(grdVariographyParameters.Array.Value(7, 1)) Then .HorizontalBandwidth = grdVariographyParameters.Array.Value(7, 1)
                    End If

                    If CStr(grdVariographyParameters.Array.Value(0, 1)) <> "" Then
                        .Caption = grdVariographyParameters.Array.Value(1, 1)
                    End If

                    If CStr(grdVariographyParameters.Array.Value(8, 1)) <> "" Then
                        ' The major Z cells are read even in 2D. The 2D parameterized test never
                        ' looks at them, so there they keep the cell value or -999.
                        If IsNumeric(grdVariographyParameters.Array.Value(8, 1)) Then .ZAngle = grdVariographyParameters.Array.Value(8, 1)
                    End If

                    If CStr(grdVariographyParameters.Array.Value(9, 1)) <> "" Then
                        If IsNumeric(grdVariographyParameters.Array.Value(9, 1)) Then .ZAngleTolerance = grdVariographyParameters.Array.Value(9, 1)
                    End If

                    If CStr(grdVariographyParameters.Array.Value(mclVariographyZBand, 1)) <> "" Then
                        If IsNumeric(grdVariographyParameters.Array.Value(mclVariographyZBand, 1)) Then .ZBandwidth = grdVariographyParameters.Array.Value(mclVariographyZBand, 1)
                    End If

                End With
                With .Minor
                    .LagNumber = -999
                    .LagLength = -999
                    .LagTolerance = -999
                    .HorizontalAngle = -999
                    .HorizontalAngleTolerance = -999
                    .HorizontalBandwidth = -999
                    .ZAngle = -999
                    .ZAngleTolerance = -999
                    .ZBandwidth = -999
                    If CStr(grdVariographyParameters.Array.Value(2, 2)) <> "" Then
                        If IsNumeric(grdVariographyParameters.Array.Value(2, 2)) Then .LagNumber = CInt(CDbl(grdVariographyParameters.Array.Value(2, 2)))
                    End If

                    If CStr(grdVariographyParameters.Array.Value(3, 2)) <> "" Then
                        If IsNumeric(grdVariographyParameters.Array.Value(3, 2)) Then .LagLength = grdVariographyParameters.Array.Value(3, 2)
                    End If

                    If CStr(grdVariographyParameters.Array.Value(4, 2)) <> "" Then
                        If IsNumeric(grdVariographyParameters.Array.Value(4, 2)) Then .LagTolerance = grdVariographyParameters.Array.Value(4, 2)
                    End If

                    If CStr(grdVariographyParameters.Array.Value(5, 2)) <> "" Then
                        If IsNumeric(grdVariographyParameters.Array.Value(5, 2)) Then .HorizontalAngle = grdVariographyParameters.Array.Value(5, 2)
                    End If

                    If CStr(grdVariographyParameters.Array.Value(6, 2)) <> "" Then
                        If IsNumeric(grdVariographyParameters.Array.Value(6, 2)) Then .HorizontalAngleTolerance = grdVariographyParameters.Array.Value(6, 2)
                    End If

                    If CStr(grdVariographyParameters.Array.Value(7, 2)) <> "" Then
                        If IsNumeric(grdVariographyParameters.Array.Value(7, 2)) Then .HorizontalBandwidth = grdVariographyParameters.Array.Value(7, 2)
                    End If

                    If CStr(grdVariographyParameters.Array.Value(0, 2)) <> "" Then
                        .Caption = grdVariographyParameters.Array.Value(1, 2)
                    End If

                    ' Unlike the major direction, the minor Z cells are read only in 3D.
                    If abThreeDimensionalFramework = True Then
                        If CStr(grdVariographyParameters.Array.Value(8, 2)) <> "" Then
                            If IsNumeric(grdVariographyParameters.Array.Value(8, 2)) Then .ZAngle = grdVariographyParameters.Array.Value(8, 2)
                        End If

                        If CStr(grdVariographyParameters.Array.Value(9, 2)) <> "" Then
                            If IsNumeric(grdVariographyParameters.Array.Value(9, 2)) Then .ZAngleTolerance = grdVariographyParameters.Array.Value(9, 2)
                        End If

                        If CStr(grdVariographyParameters.Array.Value(mclVariographyZBand, 2)) <> "" Then
                            If IsNumeric(grdVariographyParameters.Array.Value(mclVariographyZBand, 2)) Then .ZBandwidth = grdVariographyParameters.Array.Value(mclVariographyZBand, 2)
                        End If

                    Else
                        ' In 2D the minor direction gets fixed Z values instead of -999: dip 0,
                        ' tolerance 90 and bandwidth 1E10. These do not depend on the grid.
                        .ZAngle = 0
                        .ZAngleTolerance = 90
                        .ZBandwidth = 10000000000.0#
                    End If
                End With
                ' A direction counts as parameterized only if each of its six horizontal values
                ' differs from -999. A value of exactly -999 typed by the user is treated as
                ' missing.
                Dim nTestMissingVal As Integer = -999
                '   Now check to see whether either directions were parameterized
                bMajorIsParametrized = (.Major.LagNumber <> nTestMissingVal And .Major.LagLength <> nTestMissingVal And .Major.LagTolerance <> nTestMissingVal And .Major.HorizontalAngle <> nTestMissingVal And .Major.HorizontalAngleTolerance <> nTestMissingVal And .Major.HorizontalBandwidth <> nTestMissingVal)
                bMinorIsParametrized = (.Minor.LagNumber <> nTestMissingVal And .Minor.LagLength <> nTestMissingVal And .Minor.LagTolerance <> nTestMissingVal And .Minor.HorizontalAngle <> nTestMissingVal And .Minor.HorizontalAngleTolerance <> nTestMissingVal And .Minor.HorizontalBandwidth <> nTestMissingVal)
                If abThreeDimensionalFramework Then
                    ' In 3D the three Z values must also be present for a direction to count.
                    bMajorIsParametrized = (bMajorIsParametrized And .Major.ZAngle <> nTestMissingVal And .Major.ZAngleTolerance <> nTestMissingVal And .Major.ZBandwidth <> nTestMissingVal)
                    bMinorIsParametrized = (bMinorIsParametrized And .Minor.ZAngle <> nTestMissingVal And .Minor.ZAngleTolerance <> nTestMissingVal And .Minor.ZBandwidth <> nTestMissingVal)

                End If

                ' The direction choice overrides the test. Index 0 keeps only major, 1 keeps only
                ' minor, 3 keeps neither, and any other index (such as 2) leaves both results as
                ' computed. For example, index 1 with both columns filled gives Major False and
                ' Minor True.
                If (cmbDirection.SelectedIndex = 0) Then
                    bMinorIsParametrized = False
                End If
                If (cmbDirection.SelectedIndex = 1) Then
                    bMajorIsParametrized = False
                End If
                If (cmbDirection.SelectedIndex = 3) Then
                    bMinorIsParametrized = False
                    bMajorIsParametrized = False
                End If

                ' The flags are stored only after the overrides, so they reflect the chosen
                ' direction.
                .Major.Parameterized = bMajorIsParametrized
                .Minor.Parameterized = bMinorIsParametrized

            End With
        End With
    End Sub

    ''' <summary>
    ''' Validates one direction's column. The first failing check sets abOk to False, shows one
    ''' message box and returns, so later cells are not examined. When abThreeDimensional is set,
    ''' three Z checks are added at the end.
    ''' </summary>
    Public Sub CheckParametersForSpecifiedDirection(ByRef abThreeDimensional As Boolean, ByRef abThisIsMajorDirection As Boolean, ByRef abOk As Boolean, ByRef aclsSADAConstants As clsSADAConstants)
        '*******************************************************************************
        'Description:  This routine checks the appropriate presence of each variogram parameter.
        '
        'Parameters:   abThreeDimensional  - boolean flag set if we have 3D domain
        '              abThisIsMajorDirection - a boolean indicating whether the major
        '              abOk         - indicates data is good
        '
        '*******************************************************************************
        Dim smessage As String
        Dim nRow As Integer
        Dim scaption As String
        ' scaption is appended to most messages, and nRow picks the direction in the grid's second
        ' index.
        If abThisIsMajorDirection Then
            scaption = "for major direction."
            nRow = 1
        Else
            scaption = "for minor direction."
            nRow = 2
        End If
        ' abOk stays True only if every check below passes.
        abOk = True
        If grdVariographyParameters.Array.Value(0, nRow) = "" Then
            abOk = False
            MsgBox("You must provide a descriptive name " & scaption)
            Exit Sub
        End If

        ' Despite its name, this variable holds the text of each cell in turn, and smessage is
        ' reset before each group of checks.
        Dim nVariogramParameterLagNumber As String
        nVariogramParameterLagNumber = grdVariographyParameters.Array.Value(2, nRow)
        smessage = "You must provide a valid number of lags " & scaption

        If nVariogramParameterLagNumber = "" Then
            abOk = False
            MsgBox(smessage)
            Exit Sub
        End If
        If Not IsNumeric(nVariogramParameterLagNumber) Then
            abOk = False
            MsgBox(smessage)
            Exit Sub
        End If

        ' The lag count must be above zero and pass IsInteger. "0" and "-3" fail here, while "10"
        ' passes both tests.
        If CDbl(nVariogramParameterLagNumber) <= 0 Then
            abOk = False
            MsgBox(smessage)
            Exit Sub
        End If

        Dim bIsInt As Boolean
        bIsInt = IsInteger(nVariogramParameterLagNumber)
        If Not bIsInt Then
            abOk = False
            MsgBox(smessage)
            Exit Sub
        End If
        ' The lag distance must be strictly positive, so "0" is rejected.
        nVariogramParameterLagNumber = grdVariographyParameters.Array.Value(3, nRow)
        smessage = "You must provide a valid lag distance " & scaption
        If nVariogramParameterLagNumber = "" Then
            abOk = False
            MsgBox(smessage)
            Exit Sub
        Else
            If Not IsNumeric(nVariogramParameterLagNumber) Then
                abOk = False
                MsgBox(smessage)
                Exit Sub
            Else
                If (CDbl(nVariogramParameterLagNumber) <= 0) Then
                    abOk = False
                    MsgBox(smessage)
                    Exit Sub
                End If
            End If
        End If
        ' The lag tolerance must be positive and no greater than the lag distance; that comparison
        ' is done only after both cells are known to be numeric.
        nVariogramParameterLagNumber = grdVariographyParameters.Array.Value(4, nRow)
        smessage = "You must provide a valid lag tolerance " & scaption
        If nVariogramParameterLagNumber = "" Then
            abOk = False
            MsgBox(smessage)
            Exit Sub
        Else
            If Not IsNumeric(nVariogramParameterLagNumber) Then
                abOk = False
                MsgBox(smessage)
                Exit Sub
            Else

                If (CDbl(nVariogramParameterLagNumber) <= 0) Then
                    abOk = False
                    MsgBox(smessage)
                    Exit Sub
                End If

                ' The lag distance in the same column has already passed its checks, so converting
                ' it here can't fail. Example: with a distance of 50, a tolerance of 50 is
                ' accepted and 50.1 is rejected.
                ' Both cells are read as numbers: the text form of the tolerance is rounded to 15 digits.
                If CDbl(grdVariographyParameters.Array.Value(4, nRow)) > CDbl(grdVariographyParameters.Array.Value(3, nRow)) Then
                    abOk = False
                    MsgBox("Lag tolerance must be less than or equal to lag distance " & scaption)
                    Exit Sub
                End If
            End If
        End If
        ' The angle range is inclusive: 0 and 180 pass, while -1 and 180.5 fail.
        nVariogramParameterLagNumber = grdVariographyParameters.Array.Value(5, nRow)
        smessage = "You must provide a valid angle " & scaption
        If nVariogramParameterLagNumber = "" Then
            abOk = False
            MsgBox(smessage)
            Exit Sub
        Else
            If Not IsNumeric(nVariogramParameterLagNumber) Then
                abOk = False
                MsgBox(smessage)
                Exit Sub
            Else
                If (CDbl(nVariogramParameterLagNumber) < 0) Or (CDbl(nVariogramParameterLagNumber) > 180) Then
                    abOk = False
                    MsgBox("Angle must be between 0 and 180 degrees " & scaption)
                    Exit Sub
                End If
            End If
        End If
        ' Because zero and negatives are rejected first with the general message, the range check
        ' below can only catch values above 90. So 91 gets the range message and 90 passes.
        nVariogramParameterLagNumber = grdVariographyParameters.Array.Value(6, nRow)
        smessage = "You must provide a valid angle tolerance " & scaption
        If nVariogramParameterLagNumber = "" Then
            abOk = False
            MsgBox(smessage)
            Exit Sub
        Else
            If Not IsNumeric(nVariogramParameterLagNumber) Then
                abOk = False
                MsgBox(smessage)
                Exit Sub
            Else
                If (CDbl(nVariogramParameterLagNumber) <= 0) Then
                    abOk = False
                    MsgBox(smessage)
                    Exit Sub
                End If
                If (CDbl(nVariogramParameterLagNumber) < 0) Or (CDbl(nVariogramParameterLagNumber) > 90) Then
                    abOk = False
                    MsgBox("Angle tolerance must be between 0 and 90 degrees " & scaption & " Entering 90 degrees produces an omnidirectional variogram.")
                    Exit Sub
                End If
            End If
        End If
        ' The bandwidth needs only to be positive; there is no upper limit.
        nVariogramParameterLagNumber = grdVariographyParameters.Array.Value(7, nRow)
        smessage = "You must provide a valid angle bandwidth " & scaption
        If nVariogramParameterLagNumber = "" Then
            abOk = False
            MsgBox(smessage)
            Exit Sub
        Else
            If Not IsNumeric(nVariogramParameterLagNumber) Then
                abOk = False
                MsgBox(smessage)
                Exit Sub
            Else
                If (CDbl(nVariogramParameterLagNumber) <= 0) Then
                    abOk = False
                    MsgBox(smessage)
                    Exit Sub
                End If
            End If
        End If


        ' The Z checks run only in 3D. In 2D the method ends after the bandwidth, which fits
        ' LoadVariographyParameters giving the 2D minor direction fixed Z values.
        If abThreeDimensional Then

            nVariogramParameterLagNumber = grdVariographyParameters.Array.Value(8, nRow)
            smessage = "You must provide a valid dip angle " & scaption
            If nVariogramParameterLagNumber = "" Then
                abOk = False
                MsgBox(smessage)
                Exit Sub
            Else
                If Not IsNumeric(nVariogramParameterLagNumber) Then
                    abOk = False
                    MsgBox(smessage)
                    Exit Sub
                Else
                    ' The dip range is inclusive, from -180 to 0: -45 passes and 10 fails. This
                    ' message omits scaption, so it does not say which direction failed.
                    If (CDbl(nVariogramParameterLagNumber) > 0) Or (CDbl(nVariogramParameterLagNumber) < -180) Then
                        abOk = False
                        MsgBox("The Dip must be between 0 and -180 degrees.  Zero is horizontal.")
                        Exit Sub
                    End If
                End If
            End If

            nVariogramParameterLagNumber = grdVariographyParameters.Array.Value(9, nRow)
            smessage = "You must provide a valid dip tolerance " & scaption
            If nVariogramParameterLagNumber = "" Then
                abOk = False
                MsgBox(smessage)
                Exit Sub
            Else
                If Not IsNumeric(nVariogramParameterLagNumber) Then
                    abOk = False
                    MsgBox(smessage)
                    Exit Sub
                End If

                ' Unlike the horizontal angle tolerance, a dip tolerance of 0 is accepted here;
                ' anything from 0 to 90 inclusive passes.
                If (CDbl(nVariogramParameterLagNumber) < 0) Or (CDbl(nVariogramParameterLagNumber) > 90) Then
                    abOk = False
                    MsgBox("Z tolerance must be between 0 and 90 degrees " & scaption & " Entering 90 degrees produces an omnidirectional variogram.")
                    Exit Sub
                End If
            End If
            nVariogramParameterLagNumber = grdVariographyParameters.Array.Value(mclVariographyZBand, nRow)
            smessage = "You must provide a valid ZBand " & scaption
            If nVariogramParameterLagNumber = "" Then
                abOk = False
                MsgBox(smessage)
                Exit Sub
            Else
                If Not IsNumeric(nVariogramParameterLagNumber) Then
                    abOk = False
                    MsgBox(smessage)
                    Exit Sub
                Else
                    ' A Z bandwidth of zero or less fails. This branch has no Exit Sub, but
                    ' nothing follows it, so the effect is the same as in the other checks.
                    If (CDbl(nVariogramParameterLagNumber) <= 0) Then
                        abOk = False
                        MsgBox(smessage)
                    Else

                    End If
                End If
            End If
        Else
        End If
    End Sub

End Class
