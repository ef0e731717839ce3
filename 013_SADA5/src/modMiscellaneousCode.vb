Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports DAO
Imports System.IO

Module modMiscellaneousCode

    'Show the system color palette for customizing the appearance
    'of a Map.  The chosen color is returned in adColor.
    Public Sub ShowSystemColorPalette(ByRef adColor As System.Drawing.Color, ByRef abOk As Boolean)

        Dim dlg As ColorDialog = New ColorDialog

        ' abOk starts False so that a cancelled dialog reports no choice; adColor is only written
        ' on OK, so after a cancel it keeps the colour the caller passed in.
        abOk = False
        ' Seeding the dialog with the incoming colour opens it on the Map's current choice, and
        ' AllowFullOpen lets the user reach the custom-colour part of the standard dialog.
        dlg.Color = adColor
        dlg.AllowFullOpen = True

        If dlg.ShowDialog() = DialogResult.OK Then
            adColor = dlg.Color
            abOk = True
        End If

    End Sub

    Public Sub SetupAdvancedProgressFormForSpatialModeling(ByRef afrmAdvancedProgressForm As frmAdvancedProgress, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef alPictureContent As Integer)

    End Sub

    ''' <summary>
    ''' The help file is looked up in the folder returned by SADADirectoryLocation, so it follows
    ''' the executable rather than the current directory; SADAHelpFile names a different .chm file
    ''' in the same folder.
    ''' </summary>
    Public Sub SetHelpFileName(ByRef aclsHelpProvider As System.Windows.Forms.HelpProvider)

        aclsHelpProvider.HelpNamespace = SADADirectoryLocation() & "\SADAV5BetaHelp.chm"

    End Sub

    ''' <summary>
    ''' Prepares the five-bar progress form for a simulation run. Every bar gets a caption and the
    ''' same 0, 1, 0 numeric arguments with the four trailing flags False. All five bars are passed
    ''' True here, while the other Setup routines below pass False with an empty caption for bars
    ''' their flow does not use.
    ''' </summary>
    Public Sub SetupAdvancedProgressFormForSpatialSimulation(ByRef afrmAdvancedProgressForm As frmAdvancedProgress)

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        With afrmAdvancedProgressForm

            Call .SetFirstBarInformation(True, "Checking information (to do)", 0, 1, 0, False, False, False, False)

            Call .SetSecondBarInformation(True, "Perform simulations (to do)", 0, 1, 0, False, False, False, False)

            Call .SetThirdBarInformation(True, "Perform current simulation (to do)", 0, 1, 0, False, False, False, False)

            Call .SetFourthBarInformation(True, "Postprocess and Manage simulations (to do)", 0, 1, 0, False, False, False, False)

            Call .SetFifthBarInformation(True, "Draw simulation (to do)", 0, 1, 0, False, False, False, False)
        End With

    End Sub

    ''' <summary>
    ''' Same layout as the other Setup routines; here only the fourth bar is passed False with an
    ''' empty caption.
    ''' </summary>
    Public Sub SetupAdvancedProgressFormForEasyPlots(ByRef afrmAdvancedProgressForm As frmAdvancedProgress)

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        With afrmAdvancedProgressForm

            Call .SetFirstBarInformation(True, "Checking information (to do)", 0, 1, 0, False, False, False, False)

            Call .SetSecondBarInformation(True, "Processing (to do)", 0, 1, 0, False, False, False, False)

            Call .SetThirdBarInformation(True, "Calculation (to do)", 0, 1, 0, False, False, False, False)

            Call .SetFourthBarInformation(False, "", 0, 1, 0, False, False, False, False)

            Call .SetFifthBarInformation(True, "Draw map(to do)", 0, 1, 0, False, False, False, False)
        End With

    End Sub

    ''' <summary>
    ''' Differs from the easy-plot layout only in the second bar's caption, which names layers
    ''' instead of processing; the fourth bar is again passed False with an empty caption.
    ''' </summary>
    Public Sub SetupAdvancedProgressFormForStandardSpatialModel(ByRef afrmAdvancedProgressForm As frmAdvancedProgress)

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        With afrmAdvancedProgressForm

            Call .SetFirstBarInformation(True, "Checking information (to do)", 0, 1, 0, False, False, False, False)

            Call .SetSecondBarInformation(True, "Layers (to do)", 0, 1, 0, False, False, False, False)

            Call .SetThirdBarInformation(True, "Calculation (to do)", 0, 1, 0, False, False, False, False)

            Call .SetFourthBarInformation(False, "", 0, 1, 0, False, False, False, False)

            Call .SetFifthBarInformation(True, "Draw map(to do)", 0, 1, 0, False, False, False, False)
        End With

    End Sub

    ''' <summary>
    ''' Only the first, second and fifth bars are passed True; the third and fourth get False and an
    ''' empty caption.
    ''' </summary>
    Public Sub SetupAdvancedProgressFormForDataPlots(ByRef afrmAdvancedProgressForm As frmAdvancedProgress)

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        With afrmAdvancedProgressForm

            Call .SetFirstBarInformation(True, "Checking information (to do)", 0, 1, 0, False, False, False, False)

            Call .SetSecondBarInformation(True, "Processing (to do)", 0, 1, 0, False, False, False, False)

            Call .SetThirdBarInformation(False, "", 0, 1, 0, False, False, False, False)

            Call .SetFourthBarInformation(False, "", 0, 1, 0, False, False, False, False)

            Call .SetFifthBarInformation(True, "Draw points (to do)", 0, 1, 0, False, False, False, False)
        End With

    End Sub

    ''' <summary>
    ''' The fourth bar is passed False; the captions of the third and fifth bars differ from the
    ''' easy-plot layout.
    ''' </summary>
    Public Sub SetupAdvancedProgressFormForXYPlots(ByRef afrmAdvancedProgressForm As frmAdvancedProgress)

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        With afrmAdvancedProgressForm

            Call .SetFirstBarInformation(True, "Checking information (to do)", 0, 1, 0, False, False, False, False)

            Call .SetSecondBarInformation(True, "Processing (to do)", 0, 1, 0, False, False, False, False)

            Call .SetThirdBarInformation(True, "Calculating (to do)", 0, 1, 0, False, False, False, False)

            Call .SetFourthBarInformation(False, "", 0, 1, 0, False, False, False, False)

            Call .SetFifthBarInformation(True, "Drawing (to do)", 0, 1, 0, False, False, False, False)
        End With

    End Sub

    ''' <summary>
    ''' All five bars are passed True, and the third and fourth share the caption "Calculating (to
    ''' do)".
    ''' </summary>
    Public Sub SetupAdvancedProgressFormForRosePlots(ByRef afrmAdvancedProgressForm As frmAdvancedProgress)

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        With afrmAdvancedProgressForm

            Call .SetFirstBarInformation(True, "Checking information (to do)", 0, 1, 0, False, False, False, False)

            Call .SetSecondBarInformation(True, "Processing (to do)", 0, 1, 0, False, False, False, False)

            Call .SetThirdBarInformation(True, "Calculating (to do)", 0, 1, 0, False, False, False, False)

            Call .SetFourthBarInformation(True, "Calculating (to do)", 0, 1, 0, False, False, False, False)

            Call .SetFifthBarInformation(True, "Drawing (to do)", 0, 1, 0, False, False, False, False)
        End With

    End Sub

    ''' <summary>
    ''' Accepts a value that is empty, or that is numeric and passes IsInteger. An empty string
    ''' passes, which lets CleanUpGridSpecs keep blank boxes. Because asParameterValue is ByRef and
    ''' callers pass TextBox.Text, Visual Basic writes the normalised number back into the box:
    ''' "007" becomes "7" and "1E3" becomes "1000".
    ''' </summary>
    Public Function HalfwayCheckPassesForIntegerParameter(ByRef asParameterValue As String) As Boolean

        HalfwayCheckPassesForIntegerParameter = True
        If asParameterValue = "" Then Exit Function

        If Not (IsNumeric(asParameterValue)) Then
            HalfwayCheckPassesForIntegerParameter = False
            Exit Function
        End If

        Dim ldCurrentNumber As Double
        ldCurrentNumber = CDbl(asParameterValue)

        Dim lbIsInteger As Boolean
        ' IsInteger's result decides the outcome, but the string is rewritten before that result
        ' is acted on, so a value such as "2.50" is first rewritten to "2.5" and then fails.
        lbIsInteger = IsInteger(ldCurrentNumber)

        asParameterValue = CStr(ldCurrentNumber)

        If Not (lbIsInteger) Then
            HalfwayCheckPassesForIntegerParameter = False
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Only checks that the text is empty or numeric. Unlike the integer check it never rewrites
    ''' the text, and zero or negative values pass here; by-size mode in CheckGridSpecs rejects them
    ''' later.
    ''' </summary>
    Public Function HalfwayCheckPassesForDoubleParameter(ByRef asParameterValue As String) As Boolean

        HalfwayCheckPassesForDoubleParameter = True
        If asParameterValue = "" Then Exit Function

        If Not (IsNumeric(asParameterValue)) Then
            HalfwayCheckPassesForDoubleParameter = False
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Tests whether a directory can be entered by changing the process's current directory into it
    ''' and then back, so the current directory is unchanged afterwards. abOk is True only when
    ''' ChDir raised no error; On Error Resume Next turns a bad path into an error number instead of
    ''' an exception.
    ''' </summary>
    Public Sub CheckNewReportDirectory(ByRef asDirectoryPath As String, ByRef abOk As Boolean)

        Dim lsCurrentDirectory As String

        ' Clearing Err first means the test that follows reads only the outcome of this ChDir, not
        ' an error left over from earlier code.
        Err.Clear()

        lsCurrentDirectory = CurDir()

        On Error Resume Next

        ChDir(asDirectoryPath)
        abOk = (Err.Number = 0)

        ' Runs even when the ChDir above failed, restoring the directory captured before the test.
        ChDir(lsCurrentDirectory)

    End Sub

    ''' <summary>
    ''' Returns True only for a design whose StatisticalTest is 2. Nothing, 1 and any other value
    ''' give False, the last through the function's default Boolean value.
    ''' </summary>
    Public Function DetermineIfWeShowBackgroundStepInMARSSIMAnalysis(ByRef aclsCurrentMARSSIMDesign As clsMARSSIMSampleDesign) As Boolean

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        If aclsCurrentMARSSIMDesign Is Nothing Then
            DetermineIfWeShowBackgroundStepInMARSSIMAnalysis = False
        Else
            If aclsCurrentMARSSIMDesign.StatisticalTest = 1 Then DetermineIfWeShowBackgroundStepInMARSSIMAnalysis = False
            If aclsCurrentMARSSIMDesign.StatisticalTest = 2 Then DetermineIfWeShowBackgroundStepInMARSSIMAnalysis = True
        End If

        lclsSADAConstants = Nothing

    End Function

    ''' <summary>
    ''' Blanks each grid box whose content fails its check: sizes need only be numeric, while counts
    ''' must also be integral. Afterwards every box is either empty or parseable, which
    ''' HalfwayLoadGridSpecs needs before its CDbl and CInt calls. The integer check may also
    ''' normalise a count box in place, e.g. "10.0" becomes "10".
    ''' </summary>
    Public Sub CleanUpGridSpecs(ByRef atxtEastSize As System.Windows.Forms.TextBox, ByRef atxtNorthSize As System.Windows.Forms.TextBox, ByRef atxtEastNumber As System.Windows.Forms.TextBox, ByRef atxtNorthNumber As System.Windows.Forms.TextBox)

        If Not (HalfwayCheckPassesForDoubleParameter(atxtEastSize.Text)) Then atxtEastSize.Text = ""
        If Not (HalfwayCheckPassesForDoubleParameter(atxtNorthSize.Text)) Then atxtNorthSize.Text = ""
        If Not (HalfwayCheckPassesForIntegerParameter(atxtEastNumber.Text)) Then atxtEastNumber.Text = ""
        If Not (HalfwayCheckPassesForIntegerParameter(atxtNorthNumber.Text)) Then atxtNorthNumber.Text = ""
    End Sub

    ''' <summary>
    ''' Copies the grid values that are present into aclsGridDefinition and stores -999 for each
    ''' blank box, so FillInGridSpecs can later show it as blank again. No validation happens here,
    ''' so CleanUpGridSpecs has to run first; otherwise a non-numeric box makes CDbl or CInt throw.
    ''' </summary>
    Public Sub HalfwayLoadGridSpecs(ByRef atxtEastSize As System.Windows.Forms.TextBox, ByRef atxtNorthSize As System.Windows.Forms.TextBox, ByRef atxtEastNumber As System.Windows.Forms.TextBox, ByRef atxtNorthNumber As System.Windows.Forms.TextBox, ByRef aclsGridDefinition As clsGridDefinition, ByRef abOk As Boolean)

        If atxtEastSize.Text <> "" Then
            aclsGridDefinition.XSize = CDbl(atxtEastSize.Text)
        Else
            aclsGridDefinition.XSize = -999
        End If
        If atxtNorthSize.Text <> "" Then
            aclsGridDefinition.YSize = CDbl(atxtNorthSize.Text)
        Else
            aclsGridDefinition.YSize = -999
        End If

        If atxtNorthNumber.Text <> "" Then
            ' CInt rounds to nearest with ties to even, but after CleanUpGridSpecs only values
            ' that passed the integer check reach this conversion.
            aclsGridDefinition.NumberOfY = CInt(atxtNorthNumber.Text)
        Else
            aclsGridDefinition.NumberOfY = -999
        End If
        If atxtEastNumber.Text <> "" Then
            aclsGridDefinition.NumberOfX = CInt(atxtEastNumber.Text)
        Else
            aclsGridDefinition.NumberOfX = -999
        End If
    End Sub

    ''' <summary>
    ''' Validates the grid specification in one of two modes and fills in the derived boxes. By
    ''' size, the east and north cell sizes must be positive; counts are derived from the site
    ''' extent, and sizes that do not tile the extent send the user to
    ''' frmAdjustSiteBoundariesForGrid. By number, counts must be positive and sizes are derived. A
    ''' grid above 25000 cells can then trigger a density warning. abOk is only ever set False here,
    ''' so the caller must set it True beforehand.
    ''' </summary>
    Public Sub CheckGridSpecs(ByRef abBySize As Boolean, ByRef atxtEastSize As System.Windows.Forms.TextBox, ByRef atxtNorthSize As System.Windows.Forms.TextBox, ByRef atxtEastNumber As System.Windows.Forms.TextBox, ByRef atxtNorthNumber As System.Windows.Forms.TextBox, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef abOk As Boolean, ByRef abUserChangedSiteboundaries As Boolean, ByRef abWarnUserAboutDenseGrid As Boolean, ByRef abGiveOptionToCeaseGridDensityWarnings As Boolean)

        Dim ldNewGridInXDirection As Double
        Dim ldNewGridInYdirection As Double

        Dim lbNoProblemsWithAdjustment As Boolean
        Dim lbAtLeastOneChange As Boolean
        Dim lbNoGridDensityProblem As Boolean

        Dim lsMessage As String

        Dim lfrmWarnAboutGridDensity As frmWarnAboutGridDensity

        Dim lsOneLineSummaryOfX As String
        Dim lsOneLineSummaryOfY As String

        Dim ldEditableXSizeFromUser As Double
        Dim ldEditableYSizeFromUser As Double

        Dim llEastNumberNow As Integer
        Dim llNorthNumberNow As Integer
        Dim llTotalnumberOfGridCells As Integer

        ' Reset on entry so that a True value reaching the caller always comes from a successful
        ' boundary adjustment in this call.
        abUserChangedSiteboundaries = False

        If abBySize Then

            ' The three checks are ordered so that each later one can assume the earlier passed:
            ' blank first, then non-numeric, then a CDbl value of zero or less. All three show the
            ' same message.
            If atxtEastSize.Text = "" Or atxtNorthSize.Text = "" Then
                MsgBox("Before you can continue, you must enter valid numerical values" & " for the block length and width. These are located under set grid specs.")
                abOk = False
                Exit Sub
            End If

            If Not (IsNumeric(atxtEastSize.Text)) Or Not (IsNumeric(atxtNorthSize.Text)) Then
                MsgBox("Before you can continue, you must enter valid numerical values" & " for the block length and width. These are located under set grid specs.")
                abOk = False
                Exit Sub
            End If

            If CDbl(atxtEastSize.Text) <= 0 Or CDbl(atxtNorthSize.Text) <= 0 Then
                MsgBox("Before you can continue, you must enter valid numerical values" & " for the block length and width. These are located under set grid specs.")
                abOk = False
                Exit Sub
            End If

            ldEditableXSizeFromUser = CDbl(atxtEastSize.Text)
            ldEditableYSizeFromUser = CDbl(atxtNorthSize.Text)

            ' The count is the extent width divided by the requested size, rounded by CInt to the
            ' nearest integer with ties to even. Example: width 100 with size 30 gives 3.33, so 3
            ' cells; size 40 gives 2.5, which rounds to 2; size 300 gives 0.33, which rounds to 0
            ' and is rejected.
            llEastNumberNow = CInt((aclsSiteBoundaries.EastingMaximum - aclsSiteBoundaries.EastingMinimum) / ldEditableXSizeFromUser)
            If llEastNumberNow = 0 Then
                MsgBox("Your grid cell easting size is too large for your site. SADA cannot even place one such cell over your site. You need to make the easting cell size smaller.")
                abOk = False
                Exit Sub
            Else
                ' This is the size that would tile the width exactly with that many cells.
                ' Continuing the example, 100 / 3 = 33.333, which differs from 30 by more than the
                ' 1E-8 tolerance, so a change is flagged; size 25 gives 4 cells of exactly 25, so
                ' nothing changes.
                ldNewGridInXDirection = (aclsSiteBoundaries.EastingMaximum - aclsSiteBoundaries.EastingMinimum) / llEastNumberNow
                If Math.Abs(ldNewGridInXDirection - ldEditableXSizeFromUser) > 0.00000001 Then
                    lbAtLeastOneChange = True
                    lsOneLineSummaryOfX = "The easting size has been changed from " & CStr(ldEditableXSizeFromUser) & " to " & CStr(ldNewGridInXDirection) & "."
                Else
                    lsOneLineSummaryOfX = "The easting size has not changed."
                End If
            End If

            ' Same rounding and exact-fit test for the northing direction; a mismatch in either
            ' direction alone is enough to trigger the boundary adjustment.
            llNorthNumberNow = CInt((aclsSiteBoundaries.NorthingMaximum - aclsSiteBoundaries.NorthingMinimum) / ldEditableYSizeFromUser)
            If llNorthNumberNow = 0 Then
                MsgBox("Your grid cell northing size is too large for your site. SADA cannot even place one such cell over your site. You need to make the northing cell size smaller.")
                abOk = False
                Exit Sub
            Else
                ldNewGridInYdirection = (aclsSiteBoundaries.NorthingMaximum - aclsSiteBoundaries.NorthingMinimum) / llNorthNumberNow

                If Math.Abs(ldNewGridInYdirection - ldEditableYSizeFromUser) > 0.00000001 Then
                    lbAtLeastOneChange = True
                    lsOneLineSummaryOfY = "The northing size has been changed from " & CStr(ldEditableYSizeFromUser) & " to " & CStr(ldNewGridInYdirection) & "."
                Else
                    lsOneLineSummaryOfY = "The northing size has not changed."
                End If
            End If

            ' When either size does not tile its extent, frmAdjustSiteBoundariesForGrid receives
            ' the boundaries object and both size texts. On success the counts are recomputed from
            ' the boundaries' EastingRange and NorthingRange, and abUserChangedSiteboundaries
            ' tells the caller the extent was involved. On failure the whole check fails.
            If lbAtLeastOneChange Then
                Dim lfrmAdjustSiteBoundariesForGrid As frmAdjustSiteBoundariesForGrid
                lfrmAdjustSiteBoundariesForGrid = New frmAdjustSiteBoundariesForGrid
                Call lfrmAdjustSiteBoundariesForGrid.ShowTheForm(aclsSiteBoundaries, atxtEastSize.Text, atxtNorthSize.Text, lbNoProblemsWithAdjustment)
                If lbNoProblemsWithAdjustment Then
                    llEastNumberNow = CInt(aclsSiteBoundaries.EastingRange / CDbl(atxtEastSize.Text))
                    llNorthNumberNow = CInt(aclsSiteBoundaries.NorthingRange / CDbl(atxtNorthSize.Text))
                    abUserChangedSiteboundaries = True
                Else
                    MsgBox("Because of your grid easting size parameter, " & "there are an uneven number of grid cells that can be placed on your " & "site. SADA cannot continue until this problem is resolved.")
                    abOk = False
                    Exit Sub
                End If
            End If

            ' In by-size mode the derived counts are written to the number boxes, so both pairs of
            ' boxes agree when the check passes.
            atxtEastNumber.Text = CStr(llEastNumberNow)
            atxtNorthNumber.Text = CStr(llNorthNumberNow)

        Else
            ' By-number mode applies the same three ordered checks to the count boxes: blank, then
            ' non-numeric, then zero or less.
            If atxtEastNumber.Text = "" Or atxtNorthNumber.Text = "" Then
                MsgBox("Before you can continue, you must enter valid numerical values" & " for the number of blocks in each direction. " & "These are located under set grid specs.")
                abOk = False
                Exit Sub
            End If

            If Not (IsNumeric(atxtEastNumber.Text)) Or Not (IsNumeric(atxtNorthNumber.Text)) Then
                MsgBox("Before you can continue, you must enter valid numerical values" & " for the number of blocks in each direction. " & "These are located under set grid specs.")
                abOk = False
                Exit Sub
            End If

            If CDbl(atxtEastNumber.Text) <= 0 Or CDbl(atxtNorthNumber.Text) <= 0 Then
                MsgBox("Before you can continue, you must enter valid numerical values" & " for the number of blocks in each direction. " & "These are located under set grid specs.")
                abOk = False
                Exit Sub
            End If

            ' Sizes are the extent width divided by the count, e.g. width 100 over 8 cells gives
            ' 12.5. They are written to the size boxes before the counts are converted for the
            ' density test.
            atxtEastSize.Text = CStr((aclsSiteBoundaries.EastingMaximum - aclsSiteBoundaries.EastingMinimum) / CDbl(atxtEastNumber.Text))
            atxtNorthSize.Text = CStr((aclsSiteBoundaries.NorthingMaximum - aclsSiteBoundaries.NorthingMinimum) / CDbl(atxtNorthNumber.Text))
            llEastNumberNow = CInt(atxtEastNumber.Text)
            llNorthNumberNow = CInt(atxtNorthNumber.Text)
        End If

        ' The density test uses the counts from whichever branch ran. Example: 200 by 150 cells is
        ' 30000, which is above the 25000 limit.
        llTotalnumberOfGridCells = llEastNumberNow * llNorthNumberNow

        If llTotalnumberOfGridCells > 25000 Then

            ' The warning appears only while abWarnUserAboutDenseGrid is True. That flag and
            ' abGiveOptionToCeaseGridDensityWarnings are passed ByRef to the form, so any change
            ' the form makes reaches the caller. lbNoGridDensityProblem coming back True fails the
            ' check.
            If abWarnUserAboutDenseGrid Then
                lfrmWarnAboutGridDensity = New frmWarnAboutGridDensity

                lsMessage = "Your grid designation is very dense" & " (" & CStr(llTotalnumberOfGridCells) & " " & "cells per layer). This might really slow you down. Do you want to continue?"

                Call lfrmWarnAboutGridDensity.ShowTheForm(lsMessage, abWarnUserAboutDenseGrid, lbNoGridDensityProblem, abGiveOptionToCeaseGridDensityWarnings)

                If lbNoGridDensityProblem Then
                    abOk = False
                    Exit Sub
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Converts the boxes into aclsGridDefinition and anchors the grid at the site's minimum
    ''' easting and northing. It repeats CheckGridSpecs' derivations without its checks, so
    ''' CheckGridSpecs must pass first; blank or non-numeric text here makes CDbl or CInt throw.
    ''' </summary>
    Public Sub LoadGridSpecs(ByRef abBySize As Boolean, ByRef atxtEastSize As System.Windows.Forms.TextBox, ByRef atxtNorthSize As System.Windows.Forms.TextBox, ByRef atxtEastNumber As System.Windows.Forms.TextBox, ByRef atxtNorthNumber As System.Windows.Forms.TextBox, ByRef aclsGridDefinition As clsGridDefinition, ByRef aclsSiteBoundaries As clsDataSpatialExtent)

        aclsGridDefinition.GridSpecificationBySize = abBySize

        aclsGridDefinition.Ybegin = aclsSiteBoundaries.NorthingMinimum
        aclsGridDefinition.Xbegin = aclsSiteBoundaries.EastingMinimum

        If aclsGridDefinition.GridSpecificationBySize Then
            aclsGridDefinition.XSize = CDbl(atxtEastSize.Text)
            aclsGridDefinition.YSize = CDbl(atxtNorthSize.Text)

            ' Counts use the same CInt rounding as CheckGridSpecs, e.g. width 100 with size 25
            ' gives 4. They are written back to the number boxes.
            aclsGridDefinition.NumberOfX = CInt((aclsSiteBoundaries.EastingMaximum - aclsSiteBoundaries.EastingMinimum) / aclsGridDefinition.XSize)
            aclsGridDefinition.NumberOfY = CInt((aclsSiteBoundaries.NorthingMaximum - aclsSiteBoundaries.NorthingMinimum) / aclsGridDefinition.YSize)

            atxtEastNumber.Text = CStr(aclsGridDefinition.NumberOfX)
            atxtNorthNumber.Text = CStr(aclsGridDefinition.NumberOfY)
        Else
            aclsGridDefinition.NumberOfX = CInt(atxtEastNumber.Text)
            aclsGridDefinition.NumberOfY = CInt(atxtNorthNumber.Text)

            ' By number, the sizes are exact quotients, e.g. width 100 over 8 cells gives 12.5,
            ' and they are written back to the size boxes.
            aclsGridDefinition.XSize = (aclsSiteBoundaries.EastingMaximum - aclsSiteBoundaries.EastingMinimum) / aclsGridDefinition.NumberOfX
            aclsGridDefinition.YSize = (aclsSiteBoundaries.NorthingMaximum - aclsSiteBoundaries.NorthingMinimum) / aclsGridDefinition.NumberOfY

            atxtEastSize.Text = CStr(aclsGridDefinition.XSize)
            atxtNorthSize.Text = CStr(aclsGridDefinition.YSize)
        End If
    End Sub

    ''' <summary>
    ''' Builds 1-based parallel arrays holding the names and original positions of contaminants
    ''' whose media type equals alMediaOfInterest; element 0 of each output is unused. Inputs are
    ''' read from 1 to alNumberOfContaminants. Example: media types 2, 1, 2 with interest 2 give the
    ''' names of contaminants 1 and 3, indexes (1, 3) and a count of 2. With no match, both arrays
    ''' stay Nothing and the count is 0.
    ''' </summary>
    Public Sub ExtractContaminantsOfMediaTypeFromCompleteList(ByRef alNumberOfContaminants As Integer, ByRef asContaminantNames() As String, ByRef alMediaType() As Integer, ByRef alMediaOfInterest As Integer, ByRef asNamesBelongingToMediaTypeOfInterest() As String, ByRef alIndexesBelongingToMediaTypeOfInterest() As Integer, ByRef alNumberOfNamesInMediaTypeOfInterest As Integer)

        asNamesBelongingToMediaTypeOfInterest = Nothing
        alIndexesBelongingToMediaTypeOfInterest = Nothing
        alNumberOfNamesInMediaTypeOfInterest = 0

        Dim llCounter As Integer
        For llCounter = 1 To alNumberOfContaminants
            If alMediaType(llCounter) = alMediaOfInterest Then
                alNumberOfNamesInMediaTypeOfInterest = alNumberOfNamesInMediaTypeOfInterest + 1
                ' Each match grows both arrays by one with ReDim Preserve, keeping earlier
                ' entries, so each array is always exactly count + 1 long.
                ReDim Preserve asNamesBelongingToMediaTypeOfInterest(alNumberOfNamesInMediaTypeOfInterest)
                ReDim Preserve alIndexesBelongingToMediaTypeOfInterest(alNumberOfNamesInMediaTypeOfInterest)
                asNamesBelongingToMediaTypeOfInterest(alNumberOfNamesInMediaTypeOfInterest) = asContaminantNames(llCounter)
                alIndexesBelongingToMediaTypeOfInterest(alNumberOfNamesInMediaTypeOfInterest) = llCounter
            End If
        Next

    End Sub

    ''' <summary>
    ''' The choice is 1-based: 1 selects Square and 2 selects Triangular, and zero or negative
    ''' values fall back to Square through Max. A value above 2 gives an index past the two items,
    ''' which the ComboBox rejects with an exception.
    ''' </summary>
    Public Sub PopulateSimpleGridComboBox(ByRef acmbSimpleGridStyle As System.Windows.Forms.ComboBox, ByRef alCurrentSimpleGridChoice As Integer)

        acmbSimpleGridStyle.Items.Clear()
        acmbSimpleGridStyle.Items.Add("Square")
        acmbSimpleGridStyle.Items.Add("Triangular")

        acmbSimpleGridStyle.SelectedIndex = Max((alCurrentSimpleGridChoice - 1), 0)

    End Sub

    ''' <summary>
    ''' Reverses HalfwayLoadGridSpecs: each -999 in the definition becomes a blank box, and any
    ''' other value is shown with CStr. GridSpecificationBySize picks which radio button is set to
    ''' checked; the other one is not touched directly.
    ''' </summary>
    Public Sub FillInGridSpecs(ByRef aclsGridDefinition As clsGridDefinition, ByRef aoptBySize As System.Windows.Forms.RadioButton, ByRef aoptByNumber As System.Windows.Forms.RadioButton, ByRef atxtEastSize As System.Windows.Forms.TextBox, ByRef atxtNorthSize As System.Windows.Forms.TextBox, ByRef atxtEastNumber As System.Windows.Forms.TextBox, ByRef atxtNorthNumber As System.Windows.Forms.TextBox)

        If aclsGridDefinition.XSize <> -999 Then
            atxtEastSize.Text = CStr(aclsGridDefinition.XSize)
        Else
            atxtEastSize.Text = ""
        End If
        If aclsGridDefinition.YSize <> -999 Then
            atxtNorthSize.Text = CStr(aclsGridDefinition.YSize)
        Else
            atxtNorthSize.Text = ""
        End If

        If aclsGridDefinition.NumberOfX <> -999 Then
            atxtEastNumber.Text = CStr(aclsGridDefinition.NumberOfX)
        Else
            atxtEastNumber.Text = ""
        End If
        If aclsGridDefinition.NumberOfY <> -999 Then
            atxtNorthNumber.Text = CStr(aclsGridDefinition.NumberOfY)
        Else
            atxtNorthNumber.Text = ""
        End If

        If aclsGridDefinition.GridSpecificationBySize Then
            aoptBySize.Checked = True
        Else
            aoptByNumber.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Walks only the form's direct Controls collection and sets HelpContextID on each control
    ''' through late binding, which Option Strict Off allows. A control without that property raises
    ''' an error that On Error Resume Next skips, so the loop continues. Controls nested inside
    ''' containers are not reached.
    ''' </summary>
    Public Sub SetHelpContextIDForEveryObjectOnAForm(ByRef afrmForm As System.Windows.Forms.Form, ByRef alHelpContextId As Integer)

        On Error Resume Next

        Dim laObject As Object
        For Each laObject In afrmForm.Controls
            laObject.HelpContextID = alHelpContextId
        Next laObject

    End Sub

    ''' <summary>
    ''' An index at or beyond the item count falls back to the first item; for example, 3 items with
    ''' a suggestion of 5 selects index 0. The fallback assumes the list has at least one item, and
    ''' a suggestion of -1 clears the selection.
    ''' </summary>
    Public Sub SetListIndexForFieldCombo(ByRef acmbComboBox As System.Windows.Forms.ComboBox, ByRef alSuggestedIndex As Integer)

        If alSuggestedIndex >= acmbComboBox.Items.Count Then
            acmbComboBox.SelectedIndex = 0
        Else
            acmbComboBox.SelectedIndex = alSuggestedIndex
        End If

    End Sub

    ''' <summary>
    ''' Returns a Boolean held in an Object. Grids for stored simulation or stored simple-model
    ''' results are not the grid-step grid, and neither are data subtypes 1, 2, 3, 9, 10 and 11;
    ''' every other subtype uses the grid defined on the grid step form.
    ''' </summary>
    Public Function CurrentGridShouldBeTheOneDefinedOnTheGridStepForm(ByRef aclsSelectionState As clsSelectionState, ByRef alSamplingChoice As Integer, ByRef alDataSubtype As Integer) As Object

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        If IsBasedOnAStoredSimulationResult(aclsSelectionState, alSamplingChoice) Then
            CurrentGridShouldBeTheOneDefinedOnTheGridStepForm = False
        ElseIf IsBasedOnASimpleStoredModelResult(aclsSelectionState, alSamplingChoice) Then
            CurrentGridShouldBeTheOneDefinedOnTheGridStepForm = False
        Else
            With lclsSADAConstants.DataSubTypes
                Select Case alDataSubtype
                    Case 1, 2, 3, 9, 10, 11
                        CurrentGridShouldBeTheOneDefinedOnTheGridStepForm = False
                    Case Else
                        CurrentGridShouldBeTheOneDefinedOnTheGridStepForm = True
                End Select
            End With

        End If

    End Function

    ''' <summary>
    ''' Decides which design becomes acolLayerDesigns.CurrentLayerDesignName and which of its layers
    ''' is current. It works in three stages. A chemical-0 stage starts from the last viewable
    ''' design. A precedence chain then can overwrite that choice: stored simulation, stored simple
    ''' model, the interview 18 with sampling choice 26 case, then the data subtype. A closing stage
    ''' keeps or resets the z-order and records the design as last viewable unless it is hidden.
    ''' </summary>
    Public Sub DetermineTheCurrentLayerDesign(ByRef alChemicalId As Integer, ByRef acolLayerDesigns As colLayerDesigns, ByRef acmbLayerDesignChoices As System.Windows.Forms.ComboBox, ByRef asLayerDesignComboToClassArray() As String, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsSelectionState As clsSelectionState, ByRef aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef alSamplingChoice As Integer, ByRef aclsStoredModelResult As clsStoredModelResults, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef alDataSubtype As Integer, Optional ByRef aclsResult As clsResult = Nothing)

        Dim llOriginalLayerZOrderIndex As Integer
        Dim lsNameOfOriginalLayerDesign As String

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        Dim lbEstablishedLayerDesign As Boolean = False

        ' An empty last-viewable name is seeded with the all-layers design name, so the later
        ' fallbacks always have a name to try.
        If acolLayerDesigns.LastViewableLayerDesignName = "" Then acolLayerDesigns.LastViewableLayerDesignName = lclsSADAConstants.LayerConstants.AllLayerName

        ' The original design and its z-order are captured before anything changes, so the closing
        ' stage can tell whether the choice moved. CurrentLayerDesign is only touched when a name
        ' is set, which matters after ShowDataLevelDeleting has emptied it.
        If acolLayerDesigns.CurrentLayerDesignName <> "" Then
            lsNameOfOriginalLayerDesign = acolLayerDesigns.CurrentLayerDesignName
            If acolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayerZOrder > 0 Then llOriginalLayerZOrderIndex = acolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayerZOrder
        End If

        Dim lclsLayerDesign As clsLayerDesign

        Dim llLayerDesignCounter As Integer
        Dim lbInComboBox As Boolean

        ' For chemical 0 the starting point is the last viewable design. When the combo has text,
        ' the name-mapping array is searched for that name. Either way CurrentLayerDesignName ends
        ' up equal to LastViewableLayerDesignName, and only a hit sets lbEstablishedLayerDesign.
        If alChemicalId = 0 Then
            ' my guess is that whenever alChemicalId = 0 and contain from a MARSSIM Analysis, we need to see whether the first available layer was chosen for another analysis
            ' that we need to fold that choice into the current layer design.

            ' it was common for the analysis layer design to take precedence, but that is not true anymore.

            If acmbLayerDesignChoices.Text <> "" And acolLayerDesigns.LastViewableLayerDesignName <> "" Then
                lbInComboBox = False
                ' The search starts at element 0, which PopulateLayerDesignComboBox leaves empty,
                ' and matches by exact string.
                For llLayerDesignCounter = 0 To asLayerDesignComboToClassArray.GetUpperBound(0)
                    If asLayerDesignComboToClassArray(llLayerDesignCounter) = acolLayerDesigns.LastViewableLayerDesignName Then
                        lbInComboBox = True
                        Exit For
                    End If

                Next
                If lbInComboBox Then
                    acolLayerDesigns.CurrentLayerDesignName = asLayerDesignComboToClassArray(llLayerDesignCounter)
                    lbEstablishedLayerDesign = True
                Else
                    acolLayerDesigns.CurrentLayerDesignName = acolLayerDesigns.LastViewableLayerDesignName
                End If
            Else
                If acolLayerDesigns.LastViewableLayerDesignName <> "" Then acolLayerDesigns.CurrentLayerDesignName = acolLayerDesigns.LastViewableLayerDesignName

            End If
        End If

        ' This chain also runs for chemical 0, so any branch below can override the name chosen
        ' above. Stored results come first and use the layer name saved with the result.
        If IsBasedOnAStoredSimulationResult(aclsSelectionState, alSamplingChoice) Then
            acolLayerDesigns.CurrentLayerDesignName = aclsStoredModelResult.SimulationResults.Item(aclsGeospatialParameters.StoredSimulationResultName).BasicParameters.LayerName
        ElseIf IsBasedOnASimpleStoredModelResult(aclsSelectionState, alSamplingChoice) Then
            acolLayerDesigns.CurrentLayerDesignName = aclsStoredModelResult.SimpleSpatialModelResults.Item(aclsGeospatialParameters.StoredSimpleModelChemicalID).BasicParameters.LayerName
        ElseIf aclsSelectionState.interview = 18 AndAlso alSamplingChoice = 26 Then
            If aclsMARSSIMSampleDesign.MARSSIMDesignWasLocked Then
                acolLayerDesigns.CurrentLayerDesignName = aclsMARSSIMSampleDesign.LayerDesignName
                lbEstablishedLayerDesign = True
            Else
                acolLayerDesigns.CurrentLayerDesignName = acolLayerDesigns.LastViewableLayerDesignName
                If acolLayerDesigns.CurrentLayerDesign.Layers.VerticalMaximum <> 0 Or acolLayerDesigns.CurrentLayerDesign.Layers.VerticalMinimum <> 0 Then
                    acolLayerDesigns.CurrentLayerDesignName = lclsSADAConstants.LayerConstants.SurfaceLayerName
                End If
                lbEstablishedLayerDesign = True
            End If
        Else

            ' Otherwise the data subtype decides. Elevation uses the surface design. The
            ' user-defined model branch looks up its model by the global
            ' modGlobalVariables.ChemicalID, whereas the stored-model branch uses alChemicalId.
            ' GeospatialSimulation leaves the current name as it stands.
            Select Case alDataSubtype
                Case clsDataSubTypes.Elevation
                    acolLayerDesigns.CurrentLayerDesignName = lclsSADAConstants.LayerConstants.SurfaceLayerName
                    lbEstablishedLayerDesign = True
                Case clsDataSubTypes.StandardEstimates, clsDataSubTypes.StandardProbability, clsDataSubTypes.Geobayesian
                    lbEstablishedLayerDesign = True
                    acolLayerDesigns.CurrentLayerDesignName = aclsStoredModelResult.UserDefinedModels.Item(modGlobalVariables.ChemicalID).LayerDesignName
                Case clsDataSubTypes.StoredModel
                    acolLayerDesigns.CurrentLayerDesignName = aclsStoredModelResult.SimpleSpatialModelResults.Item(alChemicalId).BasicParameters.LayerName
                Case clsDataSubTypes.GeospatialSimulation
                Case Else
                    ' For all other subtypes, a MARSSIM data analysis uses the sample design's
                    ' layer design. Otherwise the combo selection is mapped through the name array
                    ' at SelectedIndex + 1, because that array is 1-based, with the last viewable
                    ' design as the fallback.
                    If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.MARSSIMDataAnalysis Then
                        acolLayerDesigns.CurrentLayerDesignName = aclsMARSSIMSampleDesign.LayerDesignName
                        lbEstablishedLayerDesign = True
                    Else
                        acolLayerDesigns.CurrentLayerDesignName = ""
                        If acmbLayerDesignChoices.Text <> "" Then
                            acolLayerDesigns.CurrentLayerDesignName = asLayerDesignComboToClassArray(acmbLayerDesignChoices.SelectedIndex + 1)
                            lbEstablishedLayerDesign = True
                        Else
                            If acolLayerDesigns.LastViewableLayerDesignName <> "" Then acolLayerDesigns.CurrentLayerDesignName = acolLayerDesigns.LastViewableLayerDesignName
                        End If
                        ' If the chosen name is empty or not in the collection, the first design
                        ' in collection order that is not hidden is used. If every design is
                        ' hidden, the name stays as it was.
                        If acolLayerDesigns.CurrentLayerDesignName = "" Then
                            lbInComboBox = False
                        Else
                            lbInComboBox = acolLayerDesigns.LayerDesignNameAlreadyExists(acolLayerDesigns.CurrentLayerDesignName)
                        End If

                        If Not (lbInComboBox) Then
                            For Each lclsLayerDesign In acolLayerDesigns
                                If Not (lclsLayerDesign.HideFromList) Then
                                    acolLayerDesigns.CurrentLayerDesignName = lclsLayerDesign.Name
                                    Exit For
                                End If
                            Next lclsLayerDesign

                        End If
                    End If

            End Select
        End If

        ' Keeping the same design restores the layer the user was on, e.g. an original z-order of
        ' 3 stays 3, while switching to another design starts at layer 1. A captured z-order of 0
        ' is not written back.
        If lsNameOfOriginalLayerDesign = acolLayerDesigns.CurrentLayerDesignName Then
            If llOriginalLayerZOrderIndex > 0 Then
                acolLayerDesigns(acolLayerDesigns.CurrentLayerDesignName).Layers.CurrentLayerZOrder = llOriginalLayerZOrderIndex
            End If
        Else
            acolLayerDesigns(acolLayerDesigns.CurrentLayerDesignName).Layers.CurrentLayerZOrder = 1
        End If
        ' Hidden designs are not recorded as last viewable here, so this step never makes a hidden
        ' design the fallback used by the chemical-0 stage.
        If Not (acolLayerDesigns.CurrentLayerDesign.HideFromList) Then
            acolLayerDesigns.LastViewableLayerDesignName = acolLayerDesigns.CurrentLayerDesignName
        End If

    End Sub

    ''' <summary>
    ''' Takes the same inputs and applies the same closing z-order rule as
    ''' DetermineTheCurrentLayerDesign, with three differences. An empty last-viewable name is
    ''' seeded from the current design name instead of the all-layers name. Chemical 0 is a branch
    ''' of the precedence chain, checked after stored results and the interview 18 case, so the
    ''' data-subtype switch does not run for it. The last viewable name is not updated at the end.
    ''' </summary>
    Public Sub DetermineTheCurrentLayerDesign_OLD(ByRef alChemicalId As Integer, ByRef acolLayerDesigns As colLayerDesigns, ByRef acmbLayerDesignChoices As System.Windows.Forms.ComboBox, ByRef asLayerDesignComboToClassArray() As String, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsSelectionState As clsSelectionState, ByRef aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef alSamplingChoice As Integer, ByRef aclsStoredModelResult As clsStoredModelResults, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef alDataSubtype As Integer, Optional ByRef aclsResult As clsResult = Nothing)

        Dim llOriginalLayerZOrderIndex As Integer
        Dim lsNameOfOriginalLayerDesign As String

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        Dim lbEstablishedLayerDesign As Boolean = False

        If acolLayerDesigns.LastViewableLayerDesignName = "" Then acolLayerDesigns.LastViewableLayerDesignName = acolLayerDesigns.CurrentLayerDesignName

        If acolLayerDesigns.CurrentLayerDesignName <> "" Then
            lsNameOfOriginalLayerDesign = acolLayerDesigns.CurrentLayerDesignName
            If acolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayerZOrder > 0 Then llOriginalLayerZOrderIndex = acolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayerZOrder
        End If

        Dim lclsLayerDesign As clsLayerDesign

        Dim lbInComboBox As Boolean

        If IsBasedOnAStoredSimulationResult(aclsSelectionState, alSamplingChoice) Then
            acolLayerDesigns.CurrentLayerDesignName = aclsStoredModelResult.SimulationResults.Item(aclsGeospatialParameters.StoredSimulationResultName).BasicParameters.LayerName
        ElseIf IsBasedOnASimpleStoredModelResult(aclsSelectionState, alSamplingChoice) Then
            acolLayerDesigns.CurrentLayerDesignName = aclsStoredModelResult.SimpleSpatialModelResults.Item(aclsGeospatialParameters.StoredSimpleModelChemicalID).BasicParameters.LayerName
        ElseIf aclsSelectionState.interview = 18 AndAlso alSamplingChoice = 26 Then
            If aclsMARSSIMSampleDesign.MARSSIMDesignWasLocked Then
                acolLayerDesigns.CurrentLayerDesignName = aclsMARSSIMSampleDesign.LayerDesignName
                lbEstablishedLayerDesign = True
            Else
                acolLayerDesigns.CurrentLayerDesignName = acolLayerDesigns.LastViewableLayerDesignName
                If acolLayerDesigns.CurrentLayerDesign.Layers.VerticalMaximum <> 0 Or acolLayerDesigns.CurrentLayerDesign.Layers.VerticalMinimum <> 0 Then
                    acolLayerDesigns.CurrentLayerDesignName = lclsSADAConstants.LayerConstants.SurfaceLayerName
                End If
                lbEstablishedLayerDesign = True
            End If
        ElseIf alChemicalId = 0 Then
            ' my guess is that whenever alChemicalId = 0 and contain from a MARSSIM Analysis, we need to see whether the first available layer was chosen for another analysis
            ' that we need to fold that choice into the current layer design.

            ' it was common for the analysis layer design to take precedence, but that is not true anymore.

            If alChemicalId = 0 Then
                ' For chemical 0, the combo selection wins when it has text and is mapped through
                ' the 1-based name array; otherwise the last viewable design is used.
                If acmbLayerDesignChoices.Text <> "" Then
                    acolLayerDesigns.CurrentLayerDesignName = asLayerDesignComboToClassArray(acmbLayerDesignChoices.SelectedIndex + 1)
                    lbEstablishedLayerDesign = True
                ElseIf acolLayerDesigns.LastViewableLayerDesignName <> "" Then
                    acolLayerDesigns.CurrentLayerDesignName = acolLayerDesigns.LastViewableLayerDesignName
                End If
            End If
        Else
            Select Case alDataSubtype
                Case clsDataSubTypes.Elevation
                    acolLayerDesigns.CurrentLayerDesignName = lclsSADAConstants.LayerConstants.SurfaceLayerName
                    lbEstablishedLayerDesign = True
                Case clsDataSubTypes.StandardEstimates, clsDataSubTypes.StandardProbability, clsDataSubTypes.Geobayesian
                    lbEstablishedLayerDesign = True
                    acolLayerDesigns.CurrentLayerDesignName = aclsStoredModelResult.UserDefinedModels.Item(modGlobalVariables.ChemicalID).LayerDesignName
                Case clsDataSubTypes.StoredModel
                    acolLayerDesigns.CurrentLayerDesignName = aclsStoredModelResult.SimpleSpatialModelResults.Item(alChemicalId).BasicParameters.LayerName
                Case clsDataSubTypes.GeospatialSimulation
                Case Else
                    If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.MARSSIMDataAnalysis Then
                        acolLayerDesigns.CurrentLayerDesignName = aclsMARSSIMSampleDesign.LayerDesignName
                        lbEstablishedLayerDesign = True
                    Else
                        acolLayerDesigns.CurrentLayerDesignName = ""
                        If acmbLayerDesignChoices.Text <> "" Then
                            acolLayerDesigns.CurrentLayerDesignName = asLayerDesignComboToClassArray(acmbLayerDesignChoices.SelectedIndex + 1)
                            lbEstablishedLayerDesign = True
                        Else
                            If acolLayerDesigns.LastViewableLayerDesignName <> "" Then acolLayerDesigns.CurrentLayerDesignName = acolLayerDesigns.LastViewableLayerDesignName
                        End If
                        If acolLayerDesigns.CurrentLayerDesignName = "" Then
                            lbInComboBox = False
                        Else
                            lbInComboBox = acolLayerDesigns.LayerDesignNameAlreadyExists(acolLayerDesigns.CurrentLayerDesignName)
                        End If

                        If Not (lbInComboBox) Then
                            For Each lclsLayerDesign In acolLayerDesigns
                                If Not (lclsLayerDesign.HideFromList) Then
                                    acolLayerDesigns.CurrentLayerDesignName = lclsLayerDesign.Name
                                    Exit For
                                End If
                            Next lclsLayerDesign

                        End If
                    End If

            End Select
        End If

        If lsNameOfOriginalLayerDesign = acolLayerDesigns.CurrentLayerDesignName Then
            If llOriginalLayerZOrderIndex > 0 Then
                acolLayerDesigns(acolLayerDesigns.CurrentLayerDesignName).Layers.CurrentLayerZOrder = llOriginalLayerZOrderIndex
            End If
        Else
            acolLayerDesigns(acolLayerDesigns.CurrentLayerDesignName).Layers.CurrentLayerZOrder = 1
        End If

    End Sub

    ''' <summary>
    ''' Picks the grid definition that describes the current display. Chemical 0 always gets the
    ''' editable grid, with GridIsStatic left as it is. Grids of stored simulation or stored
    ''' simple-model results are marked static. Model and elevation subtypes use the grid saved with
    ''' the model for alChemicalid, and every other subtype uses the editable grid marked not
    ''' static.
    ''' </summary>
    Public Function DetermineCurrentGridDefinition(ByRef alChemicalid As Integer, ByRef adbSADAFile As DAO.Database, ByRef asContaminantName As String, ByRef aclsSelectionState As clsSelectionState, ByRef alSamplingChoice As Integer, ByRef aclsEditableGridDefinition As clsGridDefinition, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsResult As clsResult, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef alDataSubType As Integer) As clsGridDefinition

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        If alChemicalid = 0 Then
            DetermineCurrentGridDefinition = aclsEditableGridDefinition
        ElseIf IsBasedOnAStoredSimulationResult(aclsSelectionState, alSamplingChoice) Then
            DetermineCurrentGridDefinition = aclsStoredModelResults.SimulationResults.Item(aclsGeospatialParameters.StoredSimulationResultName).BasicParameters.GridDefinition
            DetermineCurrentGridDefinition.GridIsStatic = True
        ElseIf IsBasedOnASimpleStoredModelResult(aclsSelectionState, alSamplingChoice) Then
            DetermineCurrentGridDefinition = aclsStoredModelResults.SimpleSpatialModelResults.Item(aclsGeospatialParameters.StoredSimpleModelChemicalID).BasicParameters.GridDefinition
            DetermineCurrentGridDefinition.GridIsStatic = True
        Else
            Select Case alDataSubType
                Case clsDataSubTypes.Geobayesian
                    DetermineCurrentGridDefinition = aclsStoredModelResults.UserDefinedModels.Item(alChemicalid).GeobayesianModel.GridDefinition
                ' HabitatQuality shares the user-defined model's grid with the standard subtypes,
                ' while Geobayesian reads the Geobayesian model's grid; these branches leave
                ' GridIsStatic unchanged.
                Case clsDataSubTypes.StandardEstimates, clsDataSubTypes.StandardProbability, clsDataSubTypes.HabitatQuality
                    DetermineCurrentGridDefinition = aclsStoredModelResults.UserDefinedModels.Item(alChemicalid).UserDefinedModel.GridDefinition
                Case clsDataSubTypes.StoredModel
                    DetermineCurrentGridDefinition = aclsStoredModelResults.SimpleSpatialModelResults.Item(alChemicalid).BasicParameters.GridDefinition
                Case clsDataSubTypes.Elevation
                    DetermineCurrentGridDefinition = aclsStoredModelResults.ElevationModels.Item(alChemicalid).BasicParameters.GridDefinition
                Case Else
                    DetermineCurrentGridDefinition = aclsEditableGridDefinition
                    DetermineCurrentGridDefinition.GridIsStatic = False
            End Select
        End If

    End Function

    ''' <summary>
    ''' True only when the interview needs an interpolation, the GUI choice is UseStoredResult and
    ''' the interview is not 28. IsBasedOnAStoredSimulationResult requires interview 28, so the two
    ''' tests cannot both be True for one selection state, and the order in which callers test them
    ''' does not change the outcome.
    ''' </summary>
    Public Function IsBasedOnASimpleStoredModelResult(ByRef aclsSelectionState As clsSelectionState, ByRef alSamplingChoice As Integer) As Boolean

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        IsBasedOnASimpleStoredModelResult = False
        If InterviewRequiresAnInterpolation(aclsSelectionState.interview, alSamplingChoice) Then
            If aclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.UseStoredResult Then
                IsBasedOnASimpleStoredModelResult = (aclsSelectionState.interview <> 28)
            End If
        End If

    End Function

    ''' <summary>
    ''' True only when the interview needs an interpolation, the simulation choice is 6 and the
    ''' interview is 28.
    ''' </summary>
    Public Function IsBasedOnAStoredSimulationResult(ByRef aclsSelectionState As clsSelectionState, ByRef alSamplingChoice As Integer) As Boolean

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        IsBasedOnAStoredSimulationResult = False
        If InterviewRequiresAnInterpolation(aclsSelectionState.interview, alSamplingChoice) Then
            If aclsSelectionState.GUISelectedSimulationChoice = 6 Then
                IsBasedOnAStoredSimulationResult = (aclsSelectionState.interview = 28)
            End If
        End If
        lclsSADAConstants = Nothing
    End Function

    ''' <summary>
    ''' Scans media 1 to NumberOfMediaTypes and, within each, the first
    ''' alNumberOfMediaContaminants(media) slots of the two-dimensional array. It returns the first
    ''' media whose slot holds alChemicalID. Example: if media 1 lists IDs 4 and 9 and media 3 lists
    ''' 9, ID 9 gives 1. An ID found nowhere gives 0.
    ''' </summary>
    Public Function DetermineMediaFromMediaTypeContaminantArray(ByRef alChemicalID As Integer, ByRef alNumberOfMediaContaminants() As Integer, ByRef alMediaTypeContaminantArray(,) As Integer) As Integer

        Dim llCounter As Integer
        Dim llContaminantCounter As Integer

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        DetermineMediaFromMediaTypeContaminantArray = 0

        For llCounter = 1 To clsMediaTypes.NumberOfMediaTypes
            For llContaminantCounter = 1 To alNumberOfMediaContaminants(llCounter)
                If alMediaTypeContaminantArray(llCounter, llContaminantCounter) = alChemicalID Then
                    DetermineMediaFromMediaTypeContaminantArray = llCounter
                    Exit Function
                End If
            Next
        Next
    End Function

    ''' <summary>
    ''' Lists each available media type in media-id order after an optional "(None)" row, then
    ''' selects one. The selection is the state's MediaType when that type is available, otherwise
    ''' the first media item. MediaIdFromComboBoxIndex reverses this layout.
    ''' </summary>
    Public Sub FillMediaComboBox(ByRef acmbMediaComboBox As System.Windows.Forms.ComboBox, ByRef aclsMediaData As clsMediaData, ByRef abAllowNone As Boolean, Optional ByRef aclsSelectionState As clsSelectionState = Nothing)

        ' requires:
        '   combo box
        '   media data object (created by SADA from data file)
        '   whether to allow a no-media option
        '   optionally, selection state object (either created or SADA's.)

        Dim llCounter As Integer
        Dim lbFoundMedia As Boolean

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        acmbMediaComboBox.Items.Clear()
        If abAllowNone Then acmbMediaComboBox.Items.Add("(None)")

        ' fill up list with media
        Dim llIndex As Integer = -1
        Dim llFirstAvailableMedia As Integer
        Dim llNumberOfMediaAvailable As Integer = 0
        For llCounter = 1 To clsMediaTypes.NumberOfMediaTypes
            If aclsMediaData.MediaIsAvailable(llCounter) Then
                llIndex = llIndex + 1
                llNumberOfMediaAvailable = llNumberOfMediaAvailable + 1
                acmbMediaComboBox.Items.Add(aclsMediaData(llCounter))
                If llIndex = 0 Then llFirstAvailableMedia = llCounter
            End If
        Next llCounter

        ' pick the media
        llIndex = -1
        lbFoundMedia = False
        ' With nothing available and no "(None)" row, the combo stays empty with no selection;
        ' with "(None)" allowed, that row is selected.
        If llNumberOfMediaAvailable = 0 Then

            If abAllowNone Then
                acmbMediaComboBox.SelectedIndex = 0
            End If

        Else

            If Not aclsSelectionState Is Nothing Then

                ' A second pass counts available media again, 0-based, to find the saved type's
                ' item index, then adds one for the "(None)" row. Example: media 2, 4 and 5
                ' available, "(None)" allowed and MediaType 4; 4 is the second available media
                ' (index 1), and adding one gives item 2.
                If aclsSelectionState.MediaType <> 0 Then
                    For llCounter = 1 To clsMediaTypes.NumberOfMediaTypes
                        If aclsMediaData.MediaIsAvailable(llCounter) Then
                            llIndex = llIndex + 1
                            If aclsSelectionState.MediaType = llCounter Then
                                If abAllowNone Then
                                    llIndex = llIndex + 1
                                End If
                                acmbMediaComboBox.SelectedIndex = llIndex
                                lbFoundMedia = True
                                Exit For
                            End If
                        End If
                    Next llCounter

                    ' If the saved type is not available, the first media item is chosen: index 1
                    ' after "(None)", index 0 without it.
                    If Not (lbFoundMedia) Then
                        If llIndex >= 0 Then
                            If abAllowNone Then
                                acmbMediaComboBox.SelectedIndex = 1
                            Else
                                acmbMediaComboBox.SelectedIndex = 0
                            End If
                        End If
                    End If

                Else
                    ' A MediaType of 0 selects the first media item in the same way, as does a
                    ' call without a selection state.
                    If abAllowNone Then
                        acmbMediaComboBox.SelectedIndex = 1
                    Else
                        acmbMediaComboBox.SelectedIndex = 0
                    End If
                End If
            Else
                If abAllowNone Then
                    acmbMediaComboBox.SelectedIndex = 1
                Else
                    acmbMediaComboBox.SelectedIndex = 0
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Items come from the collection in z-order, looked up by the key CStr(order) from "1" to
    ''' Count, so the collection must be keyed that way. A layer with equal bounds shows as "Z = 2";
    ''' otherwise it shows as "0 &lt;= Z &lt; 2", open at the top.
    ''' </summary>
    Public Sub PopulateLayerComboBox(ByRef acolLayers As colLayer, ByRef acmbLayerComboBox As System.Windows.Forms.ComboBox)

        Dim llOrder As Integer

        acmbLayerComboBox.Items.Clear()
        For llOrder = 1 To acolLayers.Count
            If acolLayers.Item(CStr(llOrder)).ZMinimum = acolLayers.Item(CStr(llOrder)).ZMaximum Then
                acmbLayerComboBox.Items.Add("Z = " & CStr(acolLayers.Item(CStr(llOrder)).ZMinimum))
            Else
                acmbLayerComboBox.Items.Add(CStr(acolLayers.Item(CStr(llOrder)).ZMinimum) & " <= Z < " & CStr(acolLayers.Item(CStr(llOrder)).ZMaximum))
            End If
        Next llOrder

        ' Error trapping starts only after the list is filled, so a bad key in the loop still
        ' raises. CurrentLayerZOrder is 1-based, so order 3 selects item 2. An order past the last
        ' item raises an error, which is caught and turned into a selection of the first item; a
        ' non-positive order selects the first item directly.
        On Error Resume Next
        If acolLayers.CurrentLayerZOrder > 0 Then
            acmbLayerComboBox.SelectedIndex = acolLayers.CurrentLayerZOrder - 1
        Else
            acmbLayerComboBox.SelectedIndex = 0
        End If

        If Err.Number > 0 Then
            acmbLayerComboBox.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Returns the lowest available media id, or 0 when none is available, because the loop then
    ''' never assigns and the function's Integer default is returned.
    ''' </summary>
    Public Function DetermineTheOpeningMediaType(ByRef aclsMediaData As clsMediaData) As Integer

        Dim llCounter As Integer

        Dim lclsMediaTypes As clsMediaTypes
        lclsMediaTypes = New clsMediaTypes

        For llCounter = 1 To clsMediaTypes.NumberOfMediaTypes
            If aclsMediaData.MediaIsAvailable(llCounter) Then
                DetermineTheOpeningMediaType = llCounter
                Exit For
            End If
        Next llCounter

    End Function

    ''' <summary>
    ''' Maps a selection from a combo built by FillMediaComboBox back to a media id. llIndex counts
    ''' available media from 1, and llSkipIndex shifts the target to account for the "(None)" row.
    ''' Example with media 2, 4 and 5 available: with "(None)", index 2 targets the second available
    ''' media, 4; without it, index 1 targets 1 + 1 = 2, also media 4. "(None)" or no selection
    ''' gives 0.
    ''' </summary>
    Public Function MediaIdFromComboBoxIndex(ByRef acmbComboBox As System.Windows.Forms.ComboBox, ByRef aclsMediaData As clsMediaData, ByRef abAllowNone As Boolean) As Integer

        Dim llIndex As Integer
        Dim llCounter As Integer
        Dim llSkipIndex As Integer

        MediaIdFromComboBoxIndex = 0

        If abAllowNone Then
            llSkipIndex = 0
        Else
            llSkipIndex = 1
        End If

        If abAllowNone And acmbComboBox.SelectedIndex = 0 Then
            MediaIdFromComboBoxIndex = 0
        Else
            For llCounter = 1 To clsMediaTypes.NumberOfMediaTypes
                If aclsMediaData.MediaIsAvailable(llCounter) Then
                    llIndex = llIndex + 1
                    If llIndex = acmbComboBox.SelectedIndex + llSkipIndex Then
                        MediaIdFromComboBoxIndex = llCounter
                        Exit For
                    End If
                End If
            Next llCounter
        End If
    End Function

    ''' <summary>
    ''' Counterpart for a combo that lists available media without ResultsGalleryMedia, without
    ''' UserDefinedModel and without a "(None)" row, so item i maps to the (i + 1)th remaining
    ''' media. It returns 0 when nothing matches, and the Short result means media ids must fit in
    ''' 16 bits.
    ''' </summary>
    Public Function MediaIdFromComboBoxIndexWhereResultsAndGeoBayAreRestricted(ByRef acmbComboBox As System.Windows.Forms.ComboBox, ByRef aclsMediaData As clsMediaData) As Short

        Dim llCounter As Integer
        Dim llIndex As Integer
        Dim lclsItems As clsMediaTypes
        lclsItems = New clsMediaTypes

        MediaIdFromComboBoxIndexWhereResultsAndGeoBayAreRestricted = 0

        For llCounter = 1 To clsMediaTypes.NumberOfMediaTypes
            If aclsMediaData.MediaIsAvailable(llCounter) And (llCounter <> clsMediaTypes.ResultsGalleryMedia) And (llCounter <> clsMediaTypes.UserDefinedModel) Then
                llIndex = llIndex + 1
                If llIndex = acmbComboBox.SelectedIndex + 1 Then
                    MediaIdFromComboBoxIndexWhereResultsAndGeoBayAreRestricted = llCounter
                    Exit For
                End If
            End If
        Next llCounter
    End Function

    ''' <summary>
    ''' Fills a 1-based list of 12 format strings, leaving element 0 empty. Entries 1 to 4 and 12
    ''' are Visual Basic named formats for Format; entries 5 to 11 are custom exponent patterns with
    ''' one to seven digits after the point.
    ''' </summary>
    Public Sub CreateValidNumberFormats(ByRef asNumberFormats() As String)
        ReDim asNumberFormats(12)
        asNumberFormats(1) = "General Number"
        asNumberFormats(2) = "Standard"
        asNumberFormats(3) = "Fixed"
        asNumberFormats(4) = "Scientific"
        asNumberFormats(5) = "#######.#E+####"
        asNumberFormats(6) = "#######.##E+####"
        asNumberFormats(7) = "#######.###E+####"
        asNumberFormats(8) = "#######.####E+####"
        asNumberFormats(9) = "#######.#####E+####"
        asNumberFormats(10) = "#######.######E+####"
        asNumberFormats(11) = "#######.#######E+####"
        asNumberFormats(12) = "Percent"

    End Sub

    ''' <summary>
    ''' Fills an analyte combo for the current media. AlphabetizeContaminantNamesForGivenMedia
    ''' supplies the alphabetized names, and their table indexers come back 1-based in
    ''' alTableIndexersCorrespondingToAlphabetizedNames. An optional "(None)" row comes first and an
    ''' optional "Pooled Data" row last. The selection follows the state's Analyte while it is still
    ''' listed; otherwise the first analyte is selected and stored in the state. On Error Resume
    ''' Next covers the whole routine, so a failing step is skipped and filling continues.
    ''' </summary>
    Public Sub FillInTheAnalyteCombobox(ByRef adbSADAFile As DAO.Database, ByRef alNumberOfMediaContaminants As Integer, ByRef abContaminantIsIncluded() As Boolean, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef aclsMediaData As clsMediaData, ByRef asContaminantNames() As String, ByRef alTableIndexersCorrespondingToAlphabetizedNames() As Integer, ByRef acmbComboBox As System.Windows.Forms.ComboBox, ByRef abAllowPooledDataIfPossible As Boolean, ByRef abAllowNone As Boolean, ByRef aclsAnalysisType As clsAnalysisTypes, Optional ByRef aclsSelectionState As clsSelectionState = Nothing)

        ' requires:
        '   data file (for finding names of chemicals)
        '   number of media contaminants for each media
        '   whether to allow pooled analtyes
        '   whether to allow none analytes
        '   optionally, selection state object
        '       else, it populates and initializes the combo box

        '   template to use for other analyte combos
        '   find out whether SADA includes the analyte
        '   find out which analytes are allowable in this data file.
        '   determine what the alphabetical adjusted names are and what the order should be

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        On Error Resume Next

        Dim lsOriginalNames() As String
        ' Sized from the caller's name array so it can be indexed by table indexer when names are
        ' compared below.
        ReDim lsOriginalNames(UBound(asContaminantNames))
        Dim lsAbbreviatedNames() As String
        Dim lbNameFlags() As Boolean
        Dim llTableIndexersToOriginalNamesMappting() As Integer

        Dim llOriginalCounter As Integer
        Dim llNumberOfContaminants As Integer
        Dim lbSuccess As Boolean
        Dim lsBackgroundOnlyNames() As String

        Call SetNamesAndCasNumbersForSelectedAnalysis(adbSADAFile, "General Indexes", lsOriginalNames, lsAbbreviatedNames, lbNameFlags, llTableIndexersToOriginalNamesMappting, lbSuccess)

        Call AlphabetizeContaminantNamesForGivenMedia(abContaminantIsIncluded, adbSADAFile, alNumberOfMediaContaminants, alMediaTypeContaminantArray, (aclsMediaData.MediaId), asContaminantNames, lsBackgroundOnlyNames, alTableIndexersCorrespondingToAlphabetizedNames)

        ' The alphabetized array is read 1-based, so its upper bound is the analyte count and
        ' element 0 is never listed.
        llNumberOfContaminants = UBound(lsBackgroundOnlyNames)

        acmbComboBox.Items.Clear()
        If abAllowNone Then
            ' add in the '(none)' selection to the list box
            acmbComboBox.Items.Add("(None)")
        End If

        '   Add in the analytes
        For llOriginalCounter = 1 To llNumberOfContaminants
            '       Set off abbreviate names that need it
            If lsBackgroundOnlyNames(llOriginalCounter) = lsOriginalNames(alTableIndexersCorrespondingToAlphabetizedNames(llOriginalCounter)) Then
                ' An alphabetized name that differs from the original name for its table indexer
                ' is shown with the original in brackets after it; a name equal to its original is
                ' shown once.
                acmbComboBox.Items.Add(lsBackgroundOnlyNames(llOriginalCounter))
            Else
                acmbComboBox.Items.Add(lsBackgroundOnlyNames(llOriginalCounter) & " (" & lsOriginalNames(alTableIndexersCorrespondingToAlphabetizedNames(llOriginalCounter)) & ")")
            End If
        Next llOriginalCounter

        aclsSelectionState.NumberOfContaminantsInAnalyteComboBox = llNumberOfContaminants
        ' With no analytes, the message appears only when a real media (id not 0) is selected. The
        ' routine stops before the pooled row and the selection logic.
        If llNumberOfContaminants = 0 Then
            If aclsMediaData.MediaId <> 0 Then MsgBox("No data are available for this data category and analysis type. Many of SADA's functions will be disabled. To re-enable them, select a different data category or analysis type.")
            acmbComboBox.SelectedIndex = 0
            Exit Sub
        End If

        ' Pooled Data is offered only when the media, the selected analysis type and the caller
        ' all allow it. It is added after the analytes, so analyte item indexes are unaffected.
        If aclsMediaData.AllowsPoolingOfData(aclsMediaData.MediaId) And aclsAnalysisType.AllowsPoolingOfData(aclsAnalysisType.SelectedAnalysis) And abAllowPooledDataIfPossible Then acmbComboBox.Items.Add("Pooled Data")

        '   Set the combobox's selection
        If Not (aclsSelectionState Is Nothing) Then
            If aclsSelectionState.Analyte <> 0 Then

                Dim lbFoundLastAnalyte As Boolean = False
                For llOriginalCounter = 1 To llNumberOfContaminants
                    ' The item index for alphabetized position k is k when "(None)" occupies item
                    ' 0, and k - 1 otherwise. Example: a saved analyte that is third
                    ' alphabetically is item 3 with "(None)" and item 2 without it.
                    If alTableIndexersCorrespondingToAlphabetizedNames(llOriginalCounter) = aclsSelectionState.Analyte Then
                        If abAllowNone Then
                            acmbComboBox.SelectedIndex = llOriginalCounter
                        End If
                        If Not (abAllowNone) Then
                            acmbComboBox.SelectedIndex = llOriginalCounter - 1
                        End If
                        lbFoundLastAnalyte = True
                        Exit For
                    End If
                Next

                ' When the saved analyte is not in this media's list, the state is moved to the
                ' first alphabetized analyte so that it agrees with the combo.
                If Not (lbFoundLastAnalyte) Then
                    If llNumberOfContaminants > 0 Then
                        ' if the last selected analyte isn't here anymore, then it's because
                        ' the user chose a media that doesn't have the last analyte selected.
                        ' let's just quitely pick the next best thing.
                        aclsSelectionState.Analyte = alTableIndexersCorrespondingToAlphabetizedNames(1)
                        If abAllowNone Then
                            acmbComboBox.SelectedIndex = 1
                        End If
                        If Not (abAllowNone) Then
                            acmbComboBox.SelectedIndex = 0
                        End If
                    Else
                        aclsSelectionState.Analyte = 0
                        If abAllowNone Then
                            acmbComboBox.SelectedIndex = 0
                        End If
                        If Not (abAllowNone) Then
                            acmbComboBox.SelectedIndex = 0
                        End If

                    End If
                End If

            Else
                ' An Analyte of 0 means nothing was saved, so the first analyte is selected and
                ' stored.
                If llNumberOfContaminants > 0 Then
                    aclsSelectionState.Analyte = alTableIndexersCorrespondingToAlphabetizedNames(1)
                    If abAllowNone Then
                        acmbComboBox.SelectedIndex = 1
                    End If
                    If Not (abAllowNone) Then
                        acmbComboBox.SelectedIndex = 0
                    End If
                Else
                    aclsSelectionState.Analyte = 0
                    If abAllowNone Then
                        acmbComboBox.SelectedIndex = 0
                    End If
                    If Not (abAllowNone) Then
                        acmbComboBox.SelectedIndex = 0
                    End If

                End If
            End If
        Else
            If llNumberOfContaminants > 0 Then
                aclsSelectionState.Analyte = alTableIndexersCorrespondingToAlphabetizedNames(1)
                If abAllowNone Then
                    acmbComboBox.SelectedIndex = 1
                End If
                If Not (abAllowNone) Then
                    acmbComboBox.SelectedIndex = 0
                End If
            Else
                aclsSelectionState.Analyte = 0
                If abAllowNone Then
                    acmbComboBox.SelectedIndex = 0
                End If
                If Not (abAllowNone) Then
                    acmbComboBox.SelectedIndex = 0
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a checked list of the analytes for one media, leaving out
    ''' alChemicalIDToWitholdFromList; the default of -1 leaves none out. The output indexer array
    ''' is rebuilt 1-based and holds only the listed analytes, so list item i maps to element i + 1.
    ''' Check marks come from abContaminantIsChecked, indexed by table indexer. On Error Resume Next
    ''' covers the whole routine.
    ''' </summary>
    Public Sub FillInTheAnalyteCheckedListBox(ByRef adbSADAFile As DAO.Database, ByRef alNumberOfMediaContaminants As Integer, ByRef abContaminantIsIncluded() As Boolean, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef alMediaId As Integer, ByRef asContaminantNames() As String, ByRef alTableIndexersCorrespondingToAlphabetizedNames() As Integer, ByRef alstCheckedListbox As System.Windows.Forms.CheckedListBox, ByRef abAllowPooledData As Boolean, ByRef abContaminantIsChecked() As Boolean, Optional ByRef aclsSelectionState As clsSelectionState = Nothing, Optional ByRef alChemicalIDToWitholdFromList As Integer = -1)

        '   template to use for other analyte combos
        '   find out whether SADA includes the analyte
        '   find out which analytes are allowable in this data file.
        '   determine what the alphabetical adjusted names are and what the order should be

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        On Error Resume Next

        Dim lsOriginalNames() As String
        ReDim lsOriginalNames(UBound(asContaminantNames))
        Dim lsAbbreviatedNames() As String
        Dim lbNameFlags() As Boolean
        Dim llTableIndexersToOriginalNamesMappting() As Integer
        Dim llAlphabetizedTableIndexers() As Integer

        Dim llOriginalCounter As Integer
        Dim llNumberOfContaminants As Integer
        Dim lbSuccess As Boolean
        Dim lsBackgroundOnlyNames() As String

        alTableIndexersCorrespondingToAlphabetizedNames = Nothing

        Call SetNamesAndCasNumbersForSelectedAnalysis(adbSADAFile, "General Indexes", lsOriginalNames, lsAbbreviatedNames, lbNameFlags, llTableIndexersToOriginalNamesMappting, lbSuccess)

        Call AlphabetizeContaminantNamesForGivenMedia(abContaminantIsIncluded, adbSADAFile, alNumberOfMediaContaminants, alMediaTypeContaminantArray, alMediaId, asContaminantNames, lsBackgroundOnlyNames, llAlphabetizedTableIndexers)

        llNumberOfContaminants = UBound(lsBackgroundOnlyNames)

        alstCheckedListbox.Items.Clear()
        Dim llCount As Integer = 0
        ' add choices to the list box
        '   Add in the analytes
        For llOriginalCounter = 1 To llNumberOfContaminants
            ' Example: alphabetized indexers 7, 3 and 9 with 3 withheld give the output (7, 9) as
            ' list items 0 and 1, and item 1's check state comes from abContaminantIsChecked(9).
            If Not (alChemicalIDToWitholdFromList = llAlphabetizedTableIndexers(llOriginalCounter)) Then
                '           Set off abbreviate names that need it
                llCount = llCount + 1
                ReDim Preserve alTableIndexersCorrespondingToAlphabetizedNames(llCount)
                alTableIndexersCorrespondingToAlphabetizedNames(llCount) = llAlphabetizedTableIndexers(llOriginalCounter)
                If lsBackgroundOnlyNames(llOriginalCounter) = lsOriginalNames(llAlphabetizedTableIndexers(llOriginalCounter)) Then
                    alstCheckedListbox.Items.Add(lsBackgroundOnlyNames(llOriginalCounter))
                Else
                    alstCheckedListbox.Items.Add(lsBackgroundOnlyNames(llOriginalCounter) & " (" & lsOriginalNames(llAlphabetizedTableIndexers(llOriginalCounter)) & ")")
                End If
                If abContaminantIsChecked(llAlphabetizedTableIndexers(llOriginalCounter)) Then alstCheckedListbox.SetItemCheckState(llCount - 1, CheckState.Checked)
            End If
        Next llOriginalCounter
        ' The empty-list message and the "None Available" row appear only when a selection state
        ' is passed. Without one, an empty media leaves the list empty apart from "Pooled Data"
        ' when that row is requested.
        If Not (aclsSelectionState Is Nothing) Then
            aclsSelectionState.NumberOfContaminantsInAnalyteComboBox = llCount
            If llCount = 0 Then
                MsgBox("No data are available for this data category and analysis type. Many of SADA's functions will be disabled. To re-enable them, select a different data category or analysis type.")
                alstCheckedListbox.Items.Add("None Available")
                alstCheckedListbox.SelectedIndex = 0
                Exit Sub
            End If
        End If

        ' Unlike the combo version, pooling here depends only on the caller's flag.
        If abAllowPooledData Then
            alstCheckedListbox.Items.Add("Pooled Data")
        End If

    End Sub

    ''' <summary>
    ''' Recomputes which contaminants are included and how many. A deleted contaminant is not
    ''' included. With abShowOnlyRegisteredContaminants set and an analysis other than General, a
    ''' contaminant must also be registered for that analysis; otherwise being allowed and not
    ''' deleted is enough. Example: allowed, not deleted and not registered is included for General,
    ''' but excluded for another analysis when only registered contaminants are shown.
    ''' </summary>
    Public Sub SetContaminantIsIncludedArray(ByRef adbSADAFile As DAO.Database, ByRef abShowOnlyRegisteredContaminants As Boolean, ByRef alAnalysisType As Integer, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef abContaminantMayBeIncluded() As Boolean, ByRef abContaminantIsIncluded() As Boolean, ByRef abContaminantIsDeleted() As Boolean, ByRef alNumberOfIncludedContaminants As Integer)

        ' returns:
        '   contaminant-is-included array
        '   number of included contaminants

        Dim llCounter As Integer

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = New clsSADAConstants

        '   Initialize contaminant-is-included array
        alNumberOfIncludedContaminants = 0

        ' Positions run from 1 to this end and positions above it are left untouched; every array
        ' indexed below must reach at least this bound.
        Dim llEndCounter As Integer = UBound(abContaminantMayBeIncluded) - 13
        If abShowOnlyRegisteredContaminants Then

            If alAnalysisType = clsAnalysisTypeConstants.General Then
                For llCounter = 1 To llEndCounter
                    abContaminantIsIncluded(llCounter) = abContaminantMayBeIncluded(llCounter) And Not (abContaminantIsDeleted(llCounter))
                Next llCounter
            Else
                For llCounter = 1 To llEndCounter
                    abContaminantIsIncluded(llCounter) = abContaminantMayBeIncluded(llCounter) And abContaminantIsRegisteredForCurrentAnalysis(llCounter) And Not abContaminantIsDeleted(llCounter)
                Next llCounter
            End If
        Else
            For llCounter = 1 To llEndCounter
                abContaminantIsIncluded(llCounter) = abContaminantMayBeIncluded(llCounter) And Not (abContaminantIsDeleted(llCounter))
            Next llCounter
        End If

        '   Figure out the number of included contaminants
        For llCounter = 1 To llEndCounter
            If abContaminantIsIncluded(llCounter) Then alNumberOfIncludedContaminants = alNumberOfIncludedContaminants + 1
        Next llCounter

    End Sub

    ''' <summary>
    ''' Returns the table indexer of the alphabetically first contaminant in the current media. If
    ''' the alphabetizing call fails or lists nothing, reading element 1 fails silently under Resume
    ''' Next and the function returns 0.
    ''' </summary>
    Public Function DetermineOpeningContaminantID(ByRef aclsDataQueryTools As clsDataQueryTools) As Integer

        On Error Resume Next

        Dim lasNames() As String
        Dim lalTableIndexers() As Integer
        AlphabetizeContaminantNamesForGivenMedia(aclsDataQueryTools.ContaminantIsIncluded, aclsDataQueryTools.SADAFile, aclsDataQueryTools.NumberOfMediaContaminants(aclsDataQueryTools.MediaData.MediaId), aclsDataQueryTools.MediaTypeContaminantArray, aclsDataQueryTools.MediaData.MediaId, aclsDataQueryTools.ContaminantNames, lasNames, lalTableIndexers)
        DetermineOpeningContaminantID = lalTableIndexers(1)

    End Function

    ''' <summary>
    ''' Item 0 is always "(None)", followed by the names of levels that are not locked, so item k is
    ''' the k-th unlocked level. The item whose name equals asCurrentName is selected; no match,
    ''' including the default empty name, selects "(None)".
    ''' </summary>
    Public Sub PopulatePolygonLevelsComboBox(ByRef acolPolygonLevels As colPolygonLevels, ByRef acmbPolygonLevels As System.Windows.Forms.ComboBox, Optional ByRef asCurrentName As String = "")

        acmbPolygonLevels.Items.Clear()
        Dim llCount As Integer = 0
        Dim lclsPolygonLevels As clsPolygonLevel
        Dim llIndexofCurrent As Integer = 0
        acmbPolygonLevels.Items.Add("(None)")
        For Each lclsPolygonLevels In acolPolygonLevels
            If Not (lclsPolygonLevels.Locked) Then
                llCount = llCount + 1
                acmbPolygonLevels.Items.Add(lclsPolygonLevels.Name)
                If asCurrentName = lclsPolygonLevels.Name Then llIndexofCurrent = llCount
            End If
        Next lclsPolygonLevels

        acmbPolygonLevels.SelectedIndex = llIndexofCurrent
    End Sub

    ' this criteria is based on the assumption that the combo box choice is filled with a layer design unless its hidden
    ' and the current choice is based on a layer index.

    Public Sub PopulateLayerDesignComboBox(ByRef acolLayerDesigns As colLayerDesigns, ByRef acmbLayerDesigns As System.Windows.Forms.ComboBox, ByRef abSelectALayerDesign As Boolean, ByRef asLayerDesignToSelect As String, ByRef asLayerDesignComboBoxToClassArray() As String)

        ' Lists the caption of each design that is not hidden and stores its name in
        ' asLayerDesignComboBoxToClassArray at item index + 1. This 1-based array maps combo items
        ' back to designs, with element 0 unused, and DetermineTheCurrentLayerDesign reads it at
        ' SelectedIndex + 1.
        Dim lclsLayersForCurrentMedia As clsLayerDesign
        acmbLayerDesigns.Items.Clear()
        Dim llCount As Integer = 0
        Dim llIndexofCurrent As Integer = -1
        For Each lclsLayersForCurrentMedia In acolLayerDesigns
            If Not lclsLayersForCurrentMedia.HideFromList Then

                '               text for display on the interface
                acmbLayerDesigns.Items.Add(lclsLayersForCurrentMedia.Caption)

                llCount = llCount + 1

                '               text for use in identifying layer design from class.
                ReDim Preserve asLayerDesignComboBoxToClassArray(llCount)
                asLayerDesignComboBoxToClassArray(llCount) = lclsLayersForCurrentMedia.Name

                If lclsLayersForCurrentMedia.Name = asLayerDesignToSelect Then llIndexofCurrent = llCount - 1
            End If
        Next lclsLayersForCurrentMedia

        ' A selection is made only when requested: the design named asLayerDesignToSelect if it is
        ' listed, otherwise the first item. Matching uses the design names, while the captions are
        ' only displayed.
        If abSelectALayerDesign Then
            If acmbLayerDesigns.Items.Count > 0 Then
                If llIndexofCurrent >= 0 Then
                    acmbLayerDesigns.SelectedIndex = llIndexofCurrent
                Else
                    acmbLayerDesigns.SelectedIndex = 0
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds one line per layer in z-order, keyed "1" to Count as in PopulateLayerComboBox, e.g.
    ''' "0-2 (Active with no polygons)" or "0-2 (Inactive with Site polygons)". Interpolate chooses
    ''' Active or Inactive, and PolygonLevel, when it is set, supplies the polygon name.
    ''' </summary>
    Public Sub PopulateDataIntervalListBox(ByRef acolLayers As colLayer, ByRef alstIntervalList As System.Windows.Forms.ListBox)

        Dim llOrder As Integer
        Dim lsString As String

        alstIntervalList.Items.Clear()
        For llOrder = 1 To acolLayers.Count
            If acolLayers.Item(CStr(llOrder)).PolygonLevel Is Nothing Then
                If acolLayers.Item(CStr(llOrder)).Interpolate Then
                    lsString = CStr(acolLayers.Item(CStr(llOrder)).ZMinimum) & "-" & acolLayers.Item(CStr(llOrder)).ZMaximum & " (Active with no polygons)"
                Else
                    lsString = CStr(acolLayers.Item(CStr(llOrder)).ZMinimum) & "-" & acolLayers.Item(CStr(llOrder)).ZMaximum & " (Inactive with no polygons)"
                End If
            Else
                If acolLayers.Item(CStr(llOrder)).Interpolate Then
                    lsString = CStr(acolLayers.Item(CStr(llOrder)).ZMinimum) & "-" & acolLayers.Item(CStr(llOrder)).ZMaximum & " (Active with " & acolLayers.Item(CStr(llOrder)).PolygonLevel.Name & " polygons)"
                Else
                    lsString = CStr(acolLayers.Item(CStr(llOrder)).ZMinimum) & "-" & acolLayers.Item(CStr(llOrder)).ZMaximum & " (Inactive with " & acolLayers.Item(CStr(llOrder)).PolygonLevel.Name & " polygons)"
                End If
            End If
            alstIntervalList.Items.Add(lsString)
        Next llOrder

    End Sub

    ''' <summary>
    ''' Copies the grid's whole data range, from row and column 0 up to DataRowCount and
    ''' DataColCount, to the clipboard as text with tab-separated columns and carriage-return row
    ''' breaks.
    ''' </summary>
    Public Sub CopyTotalGridToClipboard(ByRef aGrid As AxBeeGrid10.AxSGGrid)

        With aGrid
            Dim lR As BeeGrid10.SGRange
            lR = .CreateRange(CType(0, BeeGrid10.sgRangeType), 0, 0, .DataColCount, .DataRowCount)
            Dim lstr As String
            lstr = lR.GetData(CType(2, BeeGrid10.sgDataFormat), CType(0, BeeGrid10.sgExportFlag), Chr(9), Chr(13))
            System.Windows.Forms.Clipboard.SetDataObject("")
            System.Windows.Forms.Clipboard.SetDataObject(lstr)

        End With

    End Sub

    ''' <summary>
    ''' Opens the query extent from -1E+20 to 1E+20 on every axis, the same magnitude
    ''' CalculateNewOuterGISBoundaries uses to mark an empty extent.
    ''' </summary>
    Public Sub SetQueryParametersSpatialExtent(ByRef aclsQueryParameters As clsQueryParameters)

        aclsQueryParameters.BeginningX = -1.0E+20
        aclsQueryParameters.BeginningY = -1.0E+20
        aclsQueryParameters.BeginningZ = -1.0E+20

        aclsQueryParameters.EndingX = 1.0E+20
        aclsQueryParameters.EndingY = 1.0E+20
        aclsQueryParameters.EndingZ = 1.0E+20
    End Sub

    ''' <summary>
    ''' Every argument reaches frmNewLayerDesign.ShowForm ByRef, so abAdded and asAddedName come
    ''' back as the form set them.
    ''' </summary>
    Public Sub ShowAddNewLayerDesign(ByRef acolLayerDesigns As colLayerDesigns, ByRef acolPolygonLevels As colPolygonLevels, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef alVerticalInterpolationPoint As Integer, ByRef alVerticalOrientation As Integer, ByRef abAdded As Boolean, ByRef asAddedName As String)

        Dim lfrmNewLayerDesign As frmNewLayerDesign = New frmNewLayerDesign
        Call lfrmNewLayerDesign.ShowForm(acolLayerDesigns, acolPolygonLevels, aclsSiteBoundaries, alVerticalInterpolationPoint, alVerticalOrientation, abAdded, asAddedName)
        lfrmNewLayerDesign = Nothing
    End Sub

    ''' <summary>
    ''' abOk is set on both paths, so unlike CheckGridSpecs the caller need not preset it.
    ''' </summary>
    Public Sub Check2dCompatibilityWithCurrentViewer(ByRef abOk As Boolean, ByRef abViewThreeDimensional As Boolean)

        If abViewThreeDimensional Then
            MsgBox("This feature only works with the 2d viewer. Turn the 3d view off and try again.")
            abOk = False
            Exit Sub
        Else
            abOk = True
        End If
    End Sub

    ''' <summary>
    ''' Opens frmEditLayerDesign on the named design and passes the design's PartiallyEditable flag
    ''' as its editable setting.
    ''' </summary>
    Public Sub ShowDataLevelEditing(ByRef acolLayerDesigns As colLayerDesigns, ByRef asLayerDesignToBeEdited As String, ByRef acolPolygonLevels As colPolygonLevels, ByRef aclsMediaData As clsMediaData)

        Dim lbIsEditable, lbCancel As Boolean

        Dim lclsMediaTypes As clsMediaTypes
        lclsMediaTypes = New clsMediaTypes

        Dim lfrmEditLayerDesignForm As frmEditLayerDesign
        lfrmEditLayerDesignForm = New frmEditLayerDesign
        lbCancel = False
        lbIsEditable = acolLayerDesigns.Item(asLayerDesignToBeEdited).PartiallyEditable
        Call lfrmEditLayerDesignForm.ShowTheForm(acolLayerDesigns.Item(asLayerDesignToBeEdited), acolPolygonLevels, lbIsEditable, lbCancel)

    End Sub

    ''' <summary>
    ''' Asks for confirmation before removing the named design. After a removal,
    ''' CurrentLayerDesignName is empty, so the caller has to choose a new current design, for
    ''' example through DetermineTheCurrentLayerDesign, which only reads CurrentLayerDesign when a
    ''' name is set.
    ''' </summary>
    Public Sub ShowDataLevelDeleting(ByRef acolLayerDesigns As colLayerDesigns, ByRef asLayerDesignToBeDeleted As String, ByRef abLayerWasDeleted As Boolean)

        Dim liResponse As Integer

        liResponse = MsgBox("Are you sure you want to delete layer design " & asLayerDesignToBeDeleted & "?", MsgBoxStyle.YesNo)

        If liResponse = MsgBoxResult.Yes Then

            acolLayerDesigns.Remove(asLayerDesignToBeDeleted)
            acolLayerDesigns.CurrentLayerDesignName = ""
            abLayerWasDeleted = True
        Else
            abLayerWasDeleted = False
        End If
    End Sub

    ''' <summary>
    ''' asName and abOk are passed ByRef, so the form's results reach the caller.
    ''' </summary>
    Public Sub ShowNewPolygonForm(ByRef acolPolygonLevels As colPolygonLevels, ByRef asName As String, ByRef asNameToBaseOn As String, ByRef abOk As Boolean)

        Dim lfrmNewPolygon As frmNewPolygonLevel
        lfrmNewPolygon = New frmNewPolygonLevel

        Call lfrmNewPolygon.ShowTheForm(acolPolygonLevels, asName, asNameToBaseOn, abOk)
        lfrmNewPolygon = Nothing
    End Sub

    Public Function StringFragmentCanBeValidAsPartOfAnAccessTableName(ByRef asString As String) As Boolean
        '
        ' http://www.access.qbuilt.com/html/object_names.html

        On Error Resume Next

        Dim asInvalidCharacters() As String
        Dim liLength As Integer
        Dim lsCharacter As String

        Dim liStringCounter As Integer
        StringFragmentCanBeValidAsPartOfAnAccessTableName = True

        'Table names can be any combination of letters, numbers, accented
        'letters, punctuation, symbols, and spaces.  However, do not use
        'control characters, any of the following characters (all of which
        'can cause conflicts within Visual Basic), or leading spaces and
        'trailing spaces.
        ' . ! ` " [ ]
        '
        'Table names can be up to 64 characters long.
        'Also, because table names can contain characters such as spaces and
        'punctuation uncommon in other identifiers, you may find that you
        'need to enclose table names in square brackets when using either
        'Visual Basic or a macro.
        liLength = Len(asString)
        ' An empty fragment passes, because the True value set above is kept when the function
        ' exits here.
        If liLength = 0 Then Exit Function
        If liLength > 64 Then
            StringFragmentCanBeValidAsPartOfAnAccessTableName = False
            Exit Function
        End If
        If Mid(asString, 1, 1) = " " Then
            StringFragmentCanBeValidAsPartOfAnAccessTableName = False
            Exit Function
        End If
        ' Characters are checked from left to right, and the first forbidden one ends the check
        ' with False. Example: "Site.A" passes the length and leading-space tests and fails at the
        ' dot, while "Lead Results" passes.
        For liStringCounter = 1 To liLength
            lsCharacter = Mid(asString, liStringCounter, 1)
            Select Case lsCharacter
                Case "."
                    StringFragmentCanBeValidAsPartOfAnAccessTableName = False
                    Exit Function
                Case "!"
                    StringFragmentCanBeValidAsPartOfAnAccessTableName = False
                    Exit Function
                Case "`"
                    StringFragmentCanBeValidAsPartOfAnAccessTableName = False
                    Exit Function
                Case Chr(34)
                    StringFragmentCanBeValidAsPartOfAnAccessTableName = False
                    Exit Function
                Case "["
                    StringFragmentCanBeValidAsPartOfAnAccessTableName = False
                    Exit Function
                Case "]"
                    StringFragmentCanBeValidAsPartOfAnAccessTableName = False
                    Exit Function
            End Select

            ' the following lines are probably unnecessary, but I'll leave them in.

            If Asc(lsCharacter) >= 0 And Asc(lsCharacter) <= 31 Then
                StringFragmentCanBeValidAsPartOfAnAccessTableName = False
                Exit Function
            End If

        Next liStringCounter

    End Function

    ''' <summary>
    ''' Follows the same procedure as the table-name check, but also rejects "&lt;", "&gt;" and "=";
    ''' an empty fragment passes here too.
    ''' </summary>
    Public Function StringFragmentCanBeValidAsPartOfAnAccessFieldName(ByRef asString As String) As Boolean
        '
        ' http://www.access.qbuilt.com/html/object_names.html

        On Error Resume Next

        Dim asInvalidCharacters() As String
        Dim liLength As Integer
        Dim lsCharacter As String

        Dim liStringCounter As Integer
        StringFragmentCanBeValidAsPartOfAnAccessFieldName = True

        'Field names can be any combination of letters, numbers, accented
        'letters, punctuation, symbols, and spaces.  However, do not use
        'control characters, any of the following characters (all of which
        'can cause conflicts within Visual Basic), or leading spaces and
        'trailing spaces.
        ' . ! ` " [ ] < > =
        ' (It's hard to think of field names with < > = in them anyway)
        'Field names can be up to 64 characters long. You may need to enclose field and control names containing spaces in square brackets.
        liLength = Len(asString)
        If liLength = 0 Then Exit Function
        If liLength > 64 Then
            StringFragmentCanBeValidAsPartOfAnAccessFieldName = False
            Exit Function
        End If
        If Mid(asString, 1, 1) = " " Then
            StringFragmentCanBeValidAsPartOfAnAccessFieldName = False
            Exit Function
        End If
        For liStringCounter = 1 To liLength
            lsCharacter = Mid(asString, liStringCounter, 1)
            Select Case lsCharacter
                Case "."
                    StringFragmentCanBeValidAsPartOfAnAccessFieldName = False
                    Exit Function
                Case "!"
                    StringFragmentCanBeValidAsPartOfAnAccessFieldName = False
                    Exit Function
                Case "`"
                    StringFragmentCanBeValidAsPartOfAnAccessFieldName = False
                    Exit Function
                Case Chr(34)
                    StringFragmentCanBeValidAsPartOfAnAccessFieldName = False
                    Exit Function
                Case "["
                    StringFragmentCanBeValidAsPartOfAnAccessFieldName = False
                    Exit Function
                Case "]"
                    StringFragmentCanBeValidAsPartOfAnAccessFieldName = False
                    Exit Function
                Case "<"
                    StringFragmentCanBeValidAsPartOfAnAccessFieldName = False
                    Exit Function
                Case ">"
                    StringFragmentCanBeValidAsPartOfAnAccessFieldName = False
                    Exit Function
                Case "="
                    StringFragmentCanBeValidAsPartOfAnAccessFieldName = False
                    Exit Function
            End Select

            ' the following lines are probably unnecessary, but I'll leave them in.

            If Asc(lsCharacter) >= 0 And Asc(lsCharacter) <= 31 Then
                StringFragmentCanBeValidAsPartOfAnAccessFieldName = False
                Exit Function
            End If

        Next liStringCounter

    End Function

    ''' <summary>
    ''' Compares case-insensitively by lowering both strings before StrComp, so "Lead" and "LEAD"
    ''' count as the same.
    ''' </summary>
    Public Function StringsAreTheSame(ByRef asString1 As String, ByRef asString2 As String) As Boolean

        If StrComp(LCase(asString1), LCase(asString2)) = 0 Then
            StringsAreTheSame = True
        Else
            StringsAreTheSame = False
        End If
    End Function

    ''' <summary>
    ''' Writes the grid as comma-separated text to a file chosen through SelectAnOutputFileName. The
    ''' header joins the column captions with commas and no quotes. Each data row quotes its first
    ''' column and quotes other cells only when they contain a comma, so cells A, 1,5 and 7 give
    ''' "A","1,5",7. File number 1 is fixed, the same number CheckTheFileName uses, and any error
    ''' jumps to the handler, which reports the error and closes that number.
    ''' </summary>
    Public Sub WriteGridResultsToFile(ByRef aSGGrid As AxBeeGrid10.AxSGGrid, ByRef aclsSADAConstants As clsSADAConstants)

        Dim bOK As Boolean
        Dim fName As String
        Dim lbLongEnoughToWrapQuotes As Boolean

        On Error GoTo ErrorHandler

        Call SelectAnOutputFileName(fName, bOK, aclsSADAConstants)

        If bOK Then

            ' OpenMode.Output creates the chosen file or overwrites an existing one.
            FileOpen(1, fName, OpenMode.Output)

            Dim r As Integer
            Dim c As Integer
            Dim lcPos As Integer
            Dim lstr As String

            lstr = aSGGrid.Columns.At(0).Caption
            For c = 1 To aSGGrid.DataColCount - 1
                lstr = lstr & "," & aSGGrid.Columns.At(c).Caption
            Next
            PrintLine(1, lstr)

            For r = 0 To aSGGrid.DataRowCount - 1
                lstr = Chr(34) & aSGGrid.Array.Value(r, 0) & Chr(34)
                For c = 1 To aSGGrid.DataColCount - 1
                    lbLongEnoughToWrapQuotes = False
                    ' The scan stops at the first comma found. An empty cell is appended as
                    ' nothing between two commas.
                    If CStr(aSGGrid.Array.Value(r, c)) <> "" Then
                        For lcPos = 1 To Len(aSGGrid.Array.Value(r, c))
                            If Mid(aSGGrid.Array.Value(r, c), lcPos, 1) = "," Then
                                lbLongEnoughToWrapQuotes = True
                                Exit For
                            End If
                        Next lcPos
                        If lbLongEnoughToWrapQuotes Then
                            lstr = lstr & "," & Chr(34) & aSGGrid.Array.Value(r, c) & Chr(34)
                        Else
                            lstr = lstr & "," & aSGGrid.Array.Value(r, c)
                        End If
                    Else
                        lstr = lstr & "," & aSGGrid.Array.Value(r, c)
                    End If
                Next c
                PrintLine(1, lstr)
            Next r

            FileClose(1)

        End If

        Exit Sub

ErrorHandler:
        Call MsgBox("Error writing to the output file.  Make sure the file is not in use by another application.")
        Err.Clear()

        ' Closing under Resume Next also covers failures that happened before the file was opened.
        On Error Resume Next ' incase file wasn't open
        FileClose(1)

    End Sub

    Public Sub TextCenteredInABox(ByRef adCellMargin As Double, ByRef asTableString As String, ByRef adLeftLine As Double, ByRef adRightLine As Double, ByRef adTopLine As Double, ByRef adBottomLine As Double)

    End Sub

    ''' <summary>
    ''' Copies a rectangular block of the grid into a new Excel workbook started through
    ''' CreateObject. Captions of columns alColStart to alColEnd go to sheet row 1, and grid row r
    ''' goes to sheet row r - alRowStart + 2. Example: rows 5 to 7 and columns 2 to 3 land in sheet
    ''' rows 2 to 4, columns 1 to 2. Excel is hidden while filling and shown at the end.
    ''' </summary>
    Public Sub ExportSGGridToExcel(ByRef aSGGrid As AxBeeGrid10.AxSGGrid, ByRef alRowStart As Integer, ByRef alRowEnd As Integer, ByRef alColStart As Integer, ByRef alColEnd As Integer)

        On Error GoTo ErrorHandler

        Dim r As Integer
        Dim c As Integer

        Dim lApp As Excel.Application
        Dim lSheet As Excel.Worksheet
        Dim lBook As Excel.Workbook

        lApp = CreateObject("Excel.Application")
        lSheet = lApp.ActiveSheet
        lBook = lApp.ActiveWorkbook

        If lApp Is Nothing Then
            Exit Sub
        End If

        ' The Cells calls below go through the application object, so they write to the active
        ' sheet of the workbook added here.
        lApp.Workbooks.Add()
        lApp.Visible = False

        With lApp
            For c = alColStart To alColEnd
                .Cells(1, c - alColStart + 1).Value = aSGGrid.Columns.At(c).Caption
            Next c

            For r = alRowStart To alRowEnd
                For c = alColStart To alColEnd
                    .Cells(r - alRowStart + 2, c - alColStart + 1).Value = aSGGrid.Array.Value(r, c)
                Next c
            Next r
        End With
        lApp.Visible = True
        lApp = Nothing

        Exit Sub

' The message includes Err.Description, and Excel is made visible if it had been started, so the
' user can see or close it.
ErrorHandler:

        MsgBox("An error occured exporting to excel." & Err.Description)
        On Error GoTo -1
        On Error Resume Next
        If Not (lApp Is Nothing) Then lApp.Visible = True
        Exit Sub
        Resume
    End Sub

    ''' <summary>
    ''' Checks a path for one of two uses by trying to open it for input as file number 1 and then
    ''' reading Err.Number. For "csv" the file must exist, and only a successful open sets abOk. For
    ''' "sda", a missing file (53) or a name the csv branch reports as invalid (52, 64) sets abOk.
    ''' An existing sda file needs the user's Yes, so with messages suppressed it fails. Any other
    ''' file type leaves abOk unchanged.
    ''' </summary>
    Public Sub CheckTheFileName(ByRef asFileType As String, ByRef asFilename As String, ByRef abSuppressMessage As Boolean, ByRef abOk As Boolean)

        Dim laAns As Integer
        Dim liReturnValue As Integer

        If asFileType = "csv" Then
            abOk = False
            Err.Clear()

            ' Resume Next stays in force to the end of the routine, so the FileClose calls cannot
            ' raise.
            On Error Resume Next 'Turn off error reporting
            FileOpen(1, asFilename, OpenMode.Input)
            Select Case Err.Number 'Evaluate error number
                Case 0 ' No error occurred.
                    ' The file you tried to open already exists.
                    abOk = True
                    FileClose(1)
                    Exit Sub
                Case 53, 75, 76
                    If Not (abSuppressMessage) Then MsgBox("The file you selected was not found.")
                    Exit Sub
                Case 52, 64
                    If Not (abSuppressMessage) Then MsgBox("The file name you selected was invalid. Try again.")
                    Exit Sub
                Case 68
                    If Not (abSuppressMessage) Then MsgBox("Device is not available. Try again.")
                    Exit Sub
                Case 71
                    If Not (abSuppressMessage) Then MsgBox(Err.Description)
                    Exit Sub
                Case 55
                    If Not (abSuppressMessage) Then MsgBox("File in use by another application.")
                    Exit Sub
                Case Else
                    If Not (abSuppressMessage) Then MsgBox("An error (" & Err.Description & ") has occured in checking the selected " & asFileType & " file.")
                    Exit Sub
            End Select

        ElseIf asFileType = "sda" Then
            abOk = False
            Err.Clear()

            On Error Resume Next 'Turn off error reporting
            FileOpen(1, asFilename, OpenMode.Input)
            Select Case Err.Number 'Evaluate error number
                Case 0
                    ' The file you tried to open already exists.
                    FileClose(1)

                    If Not (abSuppressMessage) Then
                        ' Answering No or Cancel falls out of the Select with abOk still False.
                        laAns = MsgBox("A SADA file with this name already exists.  Do you want to replace it?", MsgBoxStyle.YesNoCancel)
                        If laAns = MsgBoxResult.Yes Then
                            abOk = True
                            Exit Sub
                        End If
                    End If
                Case 52, 64
                    abOk = True
                    Exit Sub
                Case 68
                    If Not (abSuppressMessage) Then MsgBox("Device is not available. Try again.")
                    Exit Sub
                Case 71
                    If Not (abSuppressMessage) Then MsgBox("Drive not ready.  Please close the drive door.")
                    Exit Sub
                Case 53
                    abOk = True
                    ' this is good.
                    Exit Sub
                Case 55
                    ' File already open, most likely in excel.

                    If Not (abSuppressMessage) Then MsgBox("File in use by another application.")
                    Exit Sub
                Case Else
                    If Not (abSuppressMessage) Then MsgBox("An error (" & Err.Description & ") has occured in checking the selected " & asFileType & " file.")
                    Exit Sub
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Builds a name from the text of the current time. The separators ":", "/" and space are
    ''' dropped, digits are kept, and any other character becomes its character code; the result
    ''' depends on the culture's format. Example: "1:05:09 PM" gives "10509", then "80" for P and
    ''' "77" for M. A number from 0 to 99, from Rnd() * 99 rounded on conversion to Integer, is
    ''' appended.
    ''' </summary>
    Public Function AValidTempExportFileName() As String

        Dim llCounter As Integer
        Dim llRandomNumber As Integer
        Dim lsString As String

        Dim lsDateString As String

        llRandomNumber = Rnd() * 99
        lsDateString = CStr(Now)
        lsString = ""
        For llCounter = 1 To Len(lsDateString)
            If (Mid(lsDateString, llCounter, 1) <> ":") And (Mid(lsDateString, llCounter, 1) <> "/") And (Mid(lsDateString, llCounter, 1) <> " ") Then
                If IsNumeric(Mid(lsDateString, llCounter, 1)) Then
                    ' String concatenation binds more loosely than subtraction, so the difference
                    ' of character codes, which equals the digit itself, is what gets appended.
                    lsString = lsString & Asc(Mid(lsDateString, llCounter, 1)) - Asc("0")
                Else
                    lsString = lsString & Asc(Mid(lsDateString, llCounter, 1))
                End If
            End If
        Next llCounter

        lsString = lsString & llRandomNumber

        AValidTempExportFileName = "sdaexport" & lsString & ".tmp"
    End Function

    ''' <summary>
    ''' Same construction and the same sdaexport...tmp form as AValidTempExportFileName; only the
    ''' point at which the random draw is taken differs.
    ''' </summary>
    Public Function AValidTempFileName() As String

        Dim llCounter As Integer
        Dim llRandomNumber As Integer
        Dim lsString As String

        Dim lsDateString As String

        lsDateString = CStr(Now)
        lsString = ""

        llRandomNumber = Rnd() * 99
        For llCounter = 1 To Len(lsDateString)
            If (Mid(lsDateString, llCounter, 1) <> ":") And (Mid(lsDateString, llCounter, 1) <> "/") And (Mid(lsDateString, llCounter, 1) <> " ") Then
                If IsNumeric(Mid(lsDateString, llCounter, 1)) Then
                    lsString = lsString & Asc(Mid(lsDateString, llCounter, 1)) - Asc("0")
                Else
                    lsString = lsString & Asc(Mid(lsDateString, llCounter, 1))
                End If
            End If
        Next llCounter

        lsString = lsString & llRandomNumber

        AValidTempFileName = "sdaexport" & lsString & ".tmp"
    End Function

    ''' <summary>
    ''' Same name without the .tmp extension. In the application folder, such a file matches only
    ''' the sdaexport* pattern of the cleanup routine.
    ''' </summary>
    Public Function AValidTempFileNameWithoutExtension() As String

        Dim llCounter As Integer
        Dim llRandomNumber As Integer
        Dim lsString As String

        Dim lsDateString As String

        lsDateString = CStr(Now)
        lsString = ""

        llRandomNumber = Rnd() * 99
        For llCounter = 1 To Len(lsDateString)
            If (Mid(lsDateString, llCounter, 1) <> ":") And (Mid(lsDateString, llCounter, 1) <> "/") And (Mid(lsDateString, llCounter, 1) <> " ") Then
                If IsNumeric(Mid(lsDateString, llCounter, 1)) Then
                    lsString = lsString & Asc(Mid(lsDateString, llCounter, 1)) - Asc("0")
                Else
                    lsString = lsString & Asc(Mid(lsDateString, llCounter, 1))
                End If
            End If
        Next llCounter

        lsString = lsString & llRandomNumber

        AValidTempFileNameWithoutExtension = "sdaexport" & lsString
    End Function

    ''' <summary>
    ''' A .bmp variant. In the application folder it matches the cleanup routine's sdaexport*
    ''' pattern, not *.tmp.
    ''' </summary>
    Public Function AValidTempBitfileFileName() As String

        Dim llCounter As Integer
        Dim llRandomNumber As Integer
        Dim lsString As String

        Dim lsDateString As String

        lsDateString = CStr(Now)
        lsString = ""

        For llCounter = 1 To Len(lsDateString)
            If (Mid(lsDateString, llCounter, 1) <> ":") And (Mid(lsDateString, llCounter, 1) <> "/") And (Mid(lsDateString, llCounter, 1) <> " ") Then
                If IsNumeric(Mid(lsDateString, llCounter, 1)) Then
                    lsString = lsString & Asc(Mid(lsDateString, llCounter, 1)) - Asc("0")
                Else
                    lsString = lsString & Asc(Mid(lsDateString, llCounter, 1))
                End If
            End If
        Next llCounter
        llRandomNumber = Rnd() * 99
        lsString = lsString & llRandomNumber

        AValidTempBitfileFileName = "sdaexport" & lsString & ".bmp"
    End Function

    ''' <summary>
    ''' Deletes every .tmp file and every file whose name starts with sdaexport in the application
    ''' directory, which covers the names built by this module's temp-name routines when their files
    ''' are placed there. On Error Resume Next means a file in use or a missing directory is skipped
    ''' silently.
    ''' </summary>
    Public Sub DeleteAllTempFilesInTheApplicationDirectory()

        Dim lURL As String
        Dim lsFile As String
        lURL = SADADirectoryLocation()

        On Error Resume Next

        For Each lsFile In System.IO.Directory.GetFiles(lURL, "*.tmp")
            Kill(lsFile)
        Next

        For Each lsFile In System.IO.Directory.GetFiles(lURL, "sdaexport*")
            Kill(lsFile)
        Next
    End Sub

    ''' <summary>
    ''' The name is built from the time to the second; when a file of that name is already in the
    ''' program's folder, a counter is added so that no caller takes a file that is still in use.
    ''' </summary>
    Public Function AValidSADATempFileName() As String

        Dim llCounter As Integer
        Dim lsString As String
        Dim lsDateString As String

        lsDateString = CStr(Now)
        lsString = ""
        For llCounter = 1 To Len(lsDateString)
            If (Mid(lsDateString, llCounter, 1) <> ":") And (Mid(lsDateString, llCounter, 1) <> "/") And (Mid(lsDateString, llCounter, 1) <> " ") Then
                If IsNumeric(Mid(lsDateString, llCounter, 1)) Then
                    lsString = lsString & Asc(Mid(lsDateString, llCounter, 1)) - Asc("0")
                Else
                    lsString = lsString & Asc(Mid(lsDateString, llCounter, 1))
                End If
            End If
        Next llCounter

        AValidSADATempFileName = "sda" & lsString & ".tmp"
        llCounter = 0
        ' The probe looks only in SADADirectoryLocation. Example: if sda...tmp already exists
        ' there, the name becomes sda..._1.tmp, then _2 and so on until a free name is found. No
        ' random suffix is used.
        Do While System.IO.File.Exists(System.IO.Path.Combine(SADADirectoryLocation(), AValidSADATempFileName))
            llCounter = llCounter + 1
            AValidSADATempFileName = "sda" & lsString & "_" & llCounter & ".tmp"
        Loop
    End Function

    ''' <summary>
    ''' Returns just the time-derived digits plus a random suffix from 0 to 99, with no prefix or
    ''' extension.
    ''' </summary>
    Public Function AValidLayerTimeStampName() As String

        Dim llCounter As Integer
        Dim llRandomNumber As Integer
        Dim lsString As String

        Dim lsDateString As String

        lsDateString = CStr(Now)
        lsString = ""
        For llCounter = 1 To Len(lsDateString)
            If (Mid(lsDateString, llCounter, 1) <> ":") And (Mid(lsDateString, llCounter, 1) <> "/") And (Mid(lsDateString, llCounter, 1) <> " ") Then
                If IsNumeric(Mid(lsDateString, llCounter, 1)) Then
                    lsString = lsString & Asc(Mid(lsDateString, llCounter, 1)) - Asc("0")
                Else
                    lsString = lsString & Asc(Mid(lsDateString, llCounter, 1))
                End If
            End If
        Next llCounter

        llRandomNumber = Rnd() * 99
        lsString = lsString & llRandomNumber

        AValidLayerTimeStampName = lsString
    End Function

    ''' <summary>
    ''' Counts vertical layers of thickness ldZSize over the depth range and rounds any partial
    ''' layer up. The range starts at zero when lbBeginEstimationAtDepthZero is set, otherwise at
    ''' adZMinimum, and a zero thickness gives one layer. Example: 0 to 10.5 with thickness 2 gives
    ''' 5.25, so 5 whole layers plus one partial, 6; 0 to 10 with thickness 2.5 gives exactly 4.
    ''' </summary>
    Public Function funcNumberofZLayers(ByRef adZMaximum As Double, ByRef adZMinimum As Double, ByRef ldZSize As Double, ByRef lbBeginEstimationAtDepthZero As Boolean) As Integer

        ' if lbBeginEstimationAtDepthZero is true, then adZMinimum does not matter
        ' (I hope it is still set to zero in our program).
        ' It is used to find out whether we would like to begin estimation at the
        ' lowest sample depth or at zero depth. (which ever is lower)

        Dim ldFracDiff As Double

        If ldZSize <> 0 Then
            If lbBeginEstimationAtDepthZero Then
                ldFracDiff = ((adZMaximum - 0) / ldZSize) - VB.Int((adZMaximum - 0) / ldZSize)
                ' The whole-layer count truncates the range itself before dividing, then truncates
                ' again; for 10.5 and 2 this is Int(Int(10.5) / 2) = 5.
                funcNumberofZLayers = CInt(VB.Int(VB.Int(adZMaximum - 0) / ldZSize))
            Else
                ldFracDiff = ((adZMaximum - adZMinimum) / ldZSize) - VB.Int((adZMaximum - adZMinimum) / ldZSize)
                funcNumberofZLayers = CInt(VB.Int(VB.Int(adZMaximum - adZMinimum) / ldZSize))
            End If
            If ldFracDiff > 0 Then funcNumberofZLayers = funcNumberofZLayers + 1
        Else
            funcNumberofZLayers = 1
        End If

    End Function

    ''' <summary>
    ''' Calls Refresh on each direct child control through late binding; errors from controls that
    ''' fail are skipped.
    ''' </summary>
    Public Sub RestoreForm(ByRef AfrmTheForm As System.Windows.Forms.Form)

        On Error Resume Next

        Dim cont As Object

        For Each cont In AfrmTheForm.Controls
            cont.Refresh()
        Next cont
    End Sub

    Public Function ScreenDump() As Object
    End Function

    ''' <summary>
    ''' Computes the bounding box of the GIS layers whose ShowLayer is set. The outputs start
    ''' inverted at plus and minus 1E+20 so the first shown layer replaces them. If no layer is
    ''' shown they keep those values and abShowingGIS is set False; it is never set True here. abOk
    ''' is True whenever the routine completes.
    ''' </summary>
    Public Sub CalculateNewOuterGISBoundaries(ByRef acolGISInternals As colGISInternals, ByRef adEastingMax As Double, ByRef adEastingMin As Double, ByRef adNorthingMax As Double, ByRef adNorthingMin As Double, ByRef abShowingGIS As Boolean, ByRef abOk As Boolean)

        Dim lclsGISInternal As clsGISInternal

        abOk = False

        adEastingMax = -1.0E+20
        adEastingMin = 1.0E+20
        adNorthingMax = -1.0E+20
        adNorthingMin = 1.0E+20

        Dim llGISLayer As Integer
        llGISLayer = acolGISInternals.Count

        For Each lclsGISInternal In acolGISInternals
            If lclsGISInternal.ShowLayer Then
                ' Example: shown layers spanning easting 0 to 10 and 5 to 20 give a minimum of 0
                ' and a maximum of 20.
                adEastingMax = Max((lclsGISInternal.MaximumExtent.X), adEastingMax)
                adNorthingMax = Max((lclsGISInternal.MaximumExtent.Y), adNorthingMax)
                adEastingMin = Min(lclsGISInternal.MinimumExtent.X, adEastingMin)
                adNorthingMin = Min(lclsGISInternal.MinimumExtent.Y, adNorthingMin)
            End If
        Next lclsGISInternal

        If adEastingMax = -1.0E+20 Or adEastingMin = 1.0E+20 Or adNorthingMax = -1.0E+20 Or adNorthingMin = 1.0E+20 Then
            abShowingGIS = False
        End If

        abOk = True

    End Sub

    ''' <summary>
    ''' Returns the program to its starting state in a fixed order: globals are reset, initial
    ''' parameters are set, forms and their objects are reset, and then the main form's menu and
    ''' toolbar properties are updated. The wait cursor covers the whole sequence.
    ''' </summary>
    Public Sub SADAReboot()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ResetGlobalVariables()

        SetInitialParameters()

        ResetTheFormsAndTheirObjects()

        gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Public Sub DetermineIfSiteBoundariesNeedToBeModified(ByRef aclsNewInformationSet As clsInformationSet, ByRef aclsSiteBoundaries As clsDataSpatialExtent)

        Dim southeasternpoint As Double()
        Dim southwesternpoint As Double()
        Dim northeasternpoint As Double()

        aclsNewInformationSet.ReturnCoordinatesAsArrays(southeasternpoint, southwesternpoint, northeasternpoint)

    End Sub

    ''' <summary>
    ''' Warns when the data extent and the GIS block do not overlap, that is, when one lies wholly
    ''' east, west, north or south of the other. Example: data easting 0 to 100 and GIS easting 200
    ''' to 300 trigger the warning because 100 is below 200. Only when no contaminants are loaded
    ''' can the user replace the data extent with the GIS extent, and abAdjustedExtents reports that
    ''' choice.
    ''' </summary>
    Public Sub CompareGISBoundariesToDataBoundaries(ByRef alNumberOfContaminants As Integer, ByRef atTheOuterGISBoundaries As gtGISBoundary, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef asLayerName As String, ByRef abAdjustedExtents As Boolean)

        Dim lsMessage As String
        Dim liSelection As Integer

        abAdjustedExtents = False

        If aclsDataExtent.EastingMinimum > atTheOuterGISBoundaries.EastingMax Or aclsDataExtent.EastingMaximum < atTheOuterGISBoundaries.EastingMin Or aclsDataExtent.NorthingMinimum > atTheOuterGISBoundaries.NorthingMax Or aclsDataExtent.NorthingMaximum < atTheOuterGISBoundaries.NorthingMin Then
            lsMessage = "The layer " & asLayerName & " does not overlay your current extent and may not be viewable on the screen. " & " The GISLayer occupies a block from (" & CStr(atTheOuterGISBoundaries.EastingMin) & "," & CStr(atTheOuterGISBoundaries.NorthingMin) & ") to (" & CStr(atTheOuterGISBoundaries.EastingMax) & "," & CStr(atTheOuterGISBoundaries.NorthingMax) & ")." & "  The current extent occupies a block from (" & CStr(aclsDataExtent.EastingMinimum) & "," & CStr(aclsDataExtent.NorthingMinimum) & ") to (" & CStr(aclsDataExtent.EastingMaximum) & "," & CStr(aclsDataExtent.NorthingMaximum) & ")."
            MsgBox(lsMessage)
            If alNumberOfContaminants = 0 Then
                liSelection = MsgBox("Would you like to use the GIS extents as your site boundaries? (Note: does not apply to previously locked MARSSIM designs)", MsgBoxStyle.YesNo)
                If liSelection = vbYes Then
                    abAdjustedExtents = True
                    aclsDataExtent.EastingMaximum = atTheOuterGISBoundaries.EastingMax
                    aclsDataExtent.EastingMinimum = atTheOuterGISBoundaries.EastingMin
                    aclsDataExtent.NorthingMaximum = atTheOuterGISBoundaries.NorthingMax
                    aclsDataExtent.NorthingMinimum = atTheOuterGISBoundaries.NorthingMin
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the current date from CStr(Now) by the positions of its first two "/" characters and
    ''' ends the program with a message when that date is past a fixed one. Up to two characters
    ''' before the first slash go into llDayOfToday, and the text between the slashes goes into
    ''' llMonthOfToday. The parse assumes a slash-separated date; other formats make Mid or CInt
    ''' fail.
    ''' </summary>
    Public Sub TimeStampCheck()
        Dim lsDateString As String
        Dim llCounter As Integer
        Dim llDayIndex As Integer
        Dim llMonthIndex As Integer
        Dim llYearIndex As Integer
        Dim llYearNow As Integer
        Dim llMonthNow As Integer
        Dim llDayNow As Integer
        Dim llDayOfToday As Integer
        Dim llMonthOfToday As Integer
        Dim lsMessage As String

        lsDateString = CStr(Now)

        llCounter = 1
        While llCounter <= Len(lsDateString)
            If Mid(lsDateString, llCounter, 1) = "/" Then
                llMonthIndex = llCounter
                Exit While
            End If
            llCounter = llCounter + 1
        End While

        llCounter = llMonthIndex + 1
        While llCounter <= Len(lsDateString)
            If Mid(lsDateString, llCounter, 1) = "/" Then
                llDayIndex = llCounter
                Exit While
            End If
            llCounter = llCounter + 1
        End While

        ' Max keeps the start at 1 when the first slash is at position 2, so a single character
        ' before it is read whole; with the slash at position 3, two characters are read.
        llDayOfToday = CInt(Mid(lsDateString, Max(llMonthIndex - 2, 1), llMonthIndex - Max(llMonthIndex - 2, 1)))
        llMonthOfToday = CInt(Mid(lsDateString, llMonthIndex + 1, llDayIndex - llMonthIndex - 1))

        llYearIndex = -1
        llCounter = llDayIndex + 1
        While llCounter <= Len(lsDateString)
            If Not IsNumeric(Mid(lsDateString, llCounter, 1)) Then
                ' The year is the run of digits after the second slash, up to the first non-digit
                ' such as the space before the time; if the text ends first, the remainder is
                ' taken below.
                llYearIndex = CInt(Mid(lsDateString, llDayIndex + 1, llCounter - llDayIndex - 1))
                Exit While
            End If
            llCounter = llCounter + 1
        End While

        If llYearIndex = -1 Then
            llYearIndex = CInt(Right(lsDateString, Len(lsDateString) - llDayIndex))
        End If

        ' A two-digit year below 98 is placed in the 2000s, and any other two-digit year in the
        ' 1900s.
        If (Len(CStr(llYearIndex)) <= 2) Then
            If (llYearIndex < 98) Then
                llYearIndex = llYearIndex + 2000
            Else
                llYearIndex = llYearIndex + 1900
            End If
        End If

        llMonthNow = 1
        llDayNow = 9
        llYearNow = 1999

        lsMessage = "The expiration date (" & CStr(llDayNow) & "/" & CStr(llMonthNow) & "/" & CStr(llYearNow) & ") for this beta version has already occured.  Please contact Alex Morgan at  1-555-555-0100 or beta.support@tester.example for another version."

        ' The year is compared first; in the fixed year, llDayOfToday and then llMonthOfToday are
        ' compared. End stops the whole application at once, without the normal form closing.
        If llYearIndex > llYearNow Then
            MsgBox(lsMessage)
            End
        ElseIf llYearIndex = llYearNow Then
            If llDayOfToday > llDayNow Then
                MsgBox(lsMessage)
                End
            ElseIf llDayOfToday = llDayNow Then
                If llMonthOfToday > llMonthNow Then
                    MsgBox(lsMessage)
                    End
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Full path of the running assembly file; SADADirectoryLocation takes its folder.
    ''' </summary>
    Public Function SADAApplication() As String

        SADAApplication = System.Reflection.Assembly.GetExecutingAssembly.Location

    End Function

    Public Function SADAHelpFile() As String

        SADAHelpFile = SADADirectoryLocation() & "\SADAV5HelpFile.chm"

    End Function

    ''' <summary>
    ''' Every application-relative path in this module is built from this folder: help files, risk
    ''' models, the temp-name probe, the cleanup routine and GotoApplicationDirectory. Those paths
    ''' therefore do not depend on the process's current directory.
    ''' </summary>
    Public Function SADADirectoryLocation() As String

        Dim lsDirectory As String = System.Reflection.Assembly.GetExecutingAssembly.Location
        lsDirectory = System.IO.Path.GetDirectoryName(lsDirectory)
        Return lsDirectory

    End Function

    Public Function DirectoryLocationWhereRiskModelsAreFound() As String

        DirectoryLocationWhereRiskModelsAreFound = SADADirectoryLocation() & "\RiskModels"

    End Function

    ''' <summary>
    ''' Changes the process-wide current directory, which CheckNewReportDirectory reads through
    ''' CurDir and which relative paths resolve against.
    ''' </summary>
    Public Sub GotoApplicationDirectory()

        ChDir(SADADirectoryLocation())

    End Sub

    ''' <summary>
    ''' Moves to the drive and directory in gsUsersDrive and gsUsersDirectory. If either change
    ''' fails, it falls back to gsApplicationsDrive or the application folder. Err is cleared after
    ''' each failure so the next test sees only its own outcome, and On Error GoTo 0 restores normal
    ''' error raising before returning.
    ''' </summary>
    Public Sub GotoUsersDirectory()

        On Error Resume Next

        ChDrive(gsUsersDrive)
        If Err.Number > 0 Then
            Err.Clear()
            ChDrive(gsApplicationsDrive)
        End If

        ChDir(gsUsersDirectory)
        If Err.Number > 0 Then
            Err.Clear()
            ChDir(SADADirectoryLocation())
        End If

        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Explicit values fix each member's number independently of declaration order, so stored
    ''' Integer values keep their meaning if the members are reordered.
    ''' </summary>
    Public Enum enumInterpolantType As Integer
        Neighbor = 1
        inverse = 2
        Ordinary = 3
        Indicator = 4
    End Enum

End Module
