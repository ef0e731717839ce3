' Builds HTML fragments that document the settings and results of a sample design for a report.
' Each public Add routine takes a clsSampleDesignParameters object and writes its result into a
' ByRef string. That result is a paragraph with a bold title and a bordered two-column
' Parameter/Value table. Most rows come from the shared row-builder functions lower in the class,
' so a label changed in a helper changes every table that uses it. The only state the routines
' share is the constants object built in the constructor, which supplies the display-name arrays
' and the missing-value marker. Each Add routine first clears its output, and on any runtime error
' it leaves the output empty rather than half-built.
Option Strict Off
Option Explicit On

''' <summary>
''' Apart from the constants field, the class holds no state. No member here assigns anything on the
''' parameters object it is given; each member only reads properties and returns or writes markup.
''' Rows end with a carriage return, which only breaks lines in the generated HTML source, since
''' browsers ignore it when rendering.
''' </summary>
Public Class clsSampleDesignDocumentation
    ''' <summary>
    ''' Source of the name arrays (SimpleGridTypeNames, ThresholdRadialTypeNames,
    ''' ThresholdRadialUserTypeNames) and of MissingParameterValue. Lookups index these arrays
    ''' directly with stored codes, so a code outside an array's bounds raises an error.
    ''' </summary>
    Private mclsSADAConstants As SADA5.clsSADAConstants

    Public Sub New()
        ' The field is assigned only here. Every method can therefore index the constants without
        ' a null check once the object exists.
        mclsSADAConstants = New clsSADAConstants
    End Sub

    ''' <summary>
    ''' Lays out the adaptive-fill table as a fixed sequence of shared row builders. The order is:
    ''' core option, number-of-samples method rows (possibly none), the two minimum-separation rows,
    ''' vertical sample point, tie breaker, then requested and successful counts. AddBasicRankDesign
    ''' emits the same sequence under a different title, so a row added here must be added there as
    ''' well for the two tables to stay alike.
    ''' </summary>
    Public Sub AddAdaptiveFillDesign(ByRef aclsSampleDesign As clsSampleDesignParameters, _
                                  ByRef asSampleDesignString As String)
        ' Cleared before the handler is armed, so a caller that reuses a variable never sees text
        ' from an earlier call, even when this method fails immediately.
        asSampleDesignString = ""

        ' From here on, errors raised in this method or in any helper it calls jump to L0. None of
        ' the helpers has a handler of its own.
        On Error GoTo L0

        With aclsSampleDesign
            ' The whole fragment is a single concatenation assigned at the end. If any helper
            ' throws, for example on an out-of-range name index, the assignment never happens and
            ' the string stays empty instead of holding a partial table.
            asSampleDesignString = "<p>" & ChrW(13) & "<b>Adaptive Fill Design</b><br>" & ChrW(13) _
                                    & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Parameter</td>" & ChrW(13) _
                                    & "<td>Value</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & CoreOptionString(aclsSampleDesign) _
                                    & MethodForCalculatingNumberOfSamplesString(aclsSampleDesign) _
                                    & MinimumDistanceContraintBlockString(aclsSampleDesign) _
                                    & PointToSampleInLayerString(aclsSampleDesign) _
                                    & TieBreakerOptionToString(aclsSampleDesign) _
                                    & NumberOfRequestedSamplesBlock(aclsSampleDesign) _
                                    & NumberOfActualSamplesBlock(aclsSampleDesign) _
                                    & "</table>" & ChrW(13) _
                                    & "</p>"
        End With

        ' The normal exit must skip the L0 block; otherwise the finished string would be
        ' overwritten with an empty one.
        Exit Sub
' Error path: the output is reset to an empty string and the method returns normally. An empty
' result is therefore the only sign to the caller that the table could not be built.
L0:
        asSampleDesignString = ""
        Exit Sub
    End Sub
    ''' <summary>
    ''' Reads every value from CurrentMARSSIMSampleDesign rather than from the top-level parameters.
    ''' The table is built in three appended stages because the adjusted-value rows and the
    ''' alternate count depend on InstrumentSensitivityPassed. Unlike the other Add routines it uses
    ''' none of the shared row builders, so core sample, vertical point and successful-count rows do
    ''' not appear here.
    ''' </summary>
    Public Sub AddMARSSIMDesign(ByRef aclsSampleDesign As clsSampleDesignParameters, _
                          ByRef asSampleDesignString As String)

        ' Holds the conditional rows. It is reused first for the adjusted-value pair and then for
        ' the alternate-count row, so each branch assigns it completely before it is appended.
        Dim lsInstrumentData As String
        asSampleDesignString = ""

        On Error GoTo L0

        ' Numbers and Booleans are converted with CStr, which follows the current culture. For
        ' example, 0.05 can appear as 0,05 under a comma-decimal locale, and a Boolean prints as
        ' True or False.
        With aclsSampleDesign.CurrentMARSSIMSampleDesign
            ' Classification is displayed one higher than it is stored: a stored 0 prints as 1 and
            ' a stored 2 prints as 3.
            asSampleDesignString = "<p>" & ChrW(13) _
                                    & "<b>" & "MARSIMM Design" & "</b><br>" & ChrW(13) _
                                    & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Parameter</td>" & ChrW(13) _
                                    & "<td>Value</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Name</td>" & ChrW(13) _
                                    & "<td>" & .Name & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Classification</td>" & ChrW(13) _
                                    & "<td>" & CStr(.Classification + 1) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Statistical Test</td>" & ChrW(13) _
                                    & "<td>" & .StatisticalTestName & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Grid Type</td>" & ChrW(13) _
                                    & "<td>" & .GridTypeName & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>DCGL</td>" & ChrW(13) _
                                    & "<td>" & CStr(.DCGL) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>LBGR</td>" & ChrW(13) _
                                    & "<td>" & CStr(.LBGR) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Alpha</td>" & ChrW(13) _
                                    & "<td>" & CStr(.Alpha) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Beta</td>" & ChrW(13) _
                                    & "<td>" & CStr(.Beta) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Sigma</td>" & ChrW(13) _
                                    & "<td>" & CStr(.Sigma) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Area Factor</td>" & ChrW(13) _
                                    & "<td>" & CStr(.AreaFactor) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>DCGLemc</td>" & ChrW(13) _
                                    & "<td>" & CStr(.DCGLemc) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>MDC</td>" & ChrW(13) _
                                    & "<td>" & CStr(.MDC) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Instrument Sensitivity Passed</td>" & ChrW(13) _
                                    & "<td>" & CStr(.InstrumentSensitivityPassed) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13)
            ' If the instrument sensitivity check passed, the adjusted DCGLemc and adjusted grid
            ' area are printed as NA. Otherwise RevisedDCGLemc and RESRADGridArea are shown. Both
            ' rows are emitted in either case, so the table always has the same shape.
            If .InstrumentSensitivityPassed Then
                lsInstrumentData = "<tr>" & ChrW(13) _
                                    & "<td>Adjusted DCGLemc</td>" & ChrW(13) _
                                    & "<td>NA</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Adjusted Grid Area</td>" & ChrW(13) _
                                    & "<td>NA</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13)
            Else
                ' Failed check: the revised values are printed as they are stored, through CStr,
                ' with no rounding.
                lsInstrumentData = "<tr>" & ChrW(13) _
                                    & "<td>Adjusted DCGLemc</td>" & ChrW(13) _
                                    & "<td>" & CStr(.RevisedDCGLemc) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Adjusted Grid Area</td>" & ChrW(13) _
                                    & "<td>" & CStr(.RESRADGridArea) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13)
            End If


            ' The original count sits between the adjusted values and the alternate count. That
            ' placement is why the conditional rows cannot be gathered in one step and appended
            ' together.
            asSampleDesignString = asSampleDesignString & lsInstrumentData _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Original Number of Samples</td>" & ChrW(13) _
                                    & "<td>" & CStr(.OriginalNumberOfSamples) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13)

            ' Second branch on the same flag. A passed check prints NA for the alternate count,
            ' and a failed one prints AlternativeNumberOfSamples. For example, with the check
            ' failed, OriginalNumberOfSamples 14 and AlternativeNumberOfSamples 20, the rows read
            ' 14, then 20, then the stored NumberOfSamples as the selected count.
            If .InstrumentSensitivityPassed Then
                lsInstrumentData = "<tr>" & ChrW(13) _
                                    & "<td>Alternate Number Of Samples</td>" & ChrW(13) _
                                    & "<td>NA</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13)
            Else
                lsInstrumentData = "<tr>" & ChrW(13) _
                                    & "<td>Alternate Number Of Samples</td>" & ChrW(13) _
                                    & "<td>" & CStr(.AlternativeNumberOfSamples) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13)
            End If

            ' The selected count always comes from NumberOfSamples, whichever branch ran; this
            ' table does not choose between the original and alternate counts.
            asSampleDesignString = asSampleDesignString & lsInstrumentData _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Selected Number Of Samples</td>" & ChrW(13) _
                                    & "<td>" & CStr(.NumberOfSamples) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "</table>" & ChrW(13) _
                                    & "</p>"
        End With

        Exit Sub
' Same error path as the other Add routines: the output is emptied and no exception reaches the
' caller.
L0:
        asSampleDesignString = ""
        Exit Sub
    End Sub

    ''' <summary>
    ''' Documents a radial design from RadialSampleDesign. The radial type name is found by indexing
    ''' ThresholdRadialTypeNames with RadialType, so a RadialType outside that array's bounds sends
    ''' control to L0 and yields an empty string. Only the successful count is reported; there is no
    ''' requested-count row.
    ''' </summary>
    Public Sub AddThesholdRadial(ByRef aclsSampleDesign As clsSampleDesignParameters, _
                              ByRef asSampleDesignString As String)
        asSampleDesignString = ""

        On Error GoTo L0
        With aclsSampleDesign
            asSampleDesignString = "<p>" & ChrW(13) _
                                    & "<b>" & "Threshold Radial" & "</b><br>" & ChrW(13) _
                                    & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Parameter</td>" & ChrW(13) _
                                    & "<td>Value</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & CoreOptionString(aclsSampleDesign) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Radial Type</td>" & ChrW(13) _
                                    & "<td>" _
                                    & mclsSADAConstants.SamplingDesigns.ThresholdRadialTypeNames(.RadialSampleDesign.RadialType) _
                                    & "</td>" & CStr(Chr(13)) _
                                    & "</tr>" & CStr(Chr(13))
            ' RadialType 4 is the only value that adds user-defined rows. They are the user type
            ' name, looked up by UserType in ThresholdRadialUserTypeNames, and a value row whose
            ' content depends on UserType.
            If .RadialSampleDesign.RadialType = 4 Then
                asSampleDesignString = asSampleDesignString & "<tr>" & CStr(Chr(13)) _
                                        & "<td>User Defined Type</td>" & CStr(Chr(13)) _
                                        & "<td>" _
                                        & mclsSADAConstants.SamplingDesigns.ThresholdRadialUserTypeNames(.RadialSampleDesign.UserType) _
                                        & "</td>" & CStr(Chr(13)) _
                                        & "</tr>" & CStr(Chr(13)) _
                                        & "<tr>" & CStr(Chr(13)) _
                                        & "<td>User Defined Value</td>" & CStr(Chr(13))

                ' The value row was opened, and its label cell written, before these checks.
                ' UserType 1 supplies the angle and UserType 2 the sample count. Any other
                ' UserType adds no value cell, which leaves that row with only its label.
                If .RadialSampleDesign.UserType = 1 Then
                    asSampleDesignString = asSampleDesignString _
                                            & "<td>" & CStr(.RadialSampleDesign.UserDefinedRadialAngle) & "</td>" & CStr(Chr(13))
                End If
                If .RadialSampleDesign.UserType = 2 Then
                    asSampleDesignString = asSampleDesignString _
                                            & "<td>" & CStr(.RadialSampleDesign.NumberOfSamples) & "</td>" & CStr(Chr(13))
                End If

                ' Closes the value row in every case. The opening tag and label therefore have to
                ' be appended before the UserType checks, not inside them.
                asSampleDesignString = asSampleDesignString & "</tr>" & CStr(Chr(13))
            End If

            ' Radius is always shown, whatever the radial type, followed by the vertical sample
            ' point and the successful count.
            asSampleDesignString = asSampleDesignString _
                                & "<tr>" & ChrW(13) _
                                & "<td>Radius</td>" & ChrW(13) _
                                & "<td>" & CStr(.RadialSampleDesign.Distance) & "</td>" & ChrW(13) _
                                & "</tr>" & ChrW(13) _
                                & PointToSampleInLayerString(aclsSampleDesign) _
                                & NumberOfActualSamplesBlock(aclsSampleDesign) _
                                & "</table>" & ChrW(13) _
                                & "</p>"
        End With

        Exit Sub
L0:
        asSampleDesignString = ""
        Exit Sub
    End Sub
    ''' <summary>
    ''' Serves several design codes passed as text in alSampleDesign and varies only the bold title;
    ''' the rows match AddAdaptiveFillDesign exactly. The code is compared as a string against CStr
    ''' of each number, so "27" matches but " 27" or "27.0" does not.
    ''' </summary>
    Public Sub AddBasicRankDesign(ByRef aclsSampleDesign As clsSampleDesignParameters, _
                               ByRef asSampleDesignString As String, _
                               ByRef alSampleDesign As String)
        asSampleDesignString = ""

        On Error GoTo L0
        Dim lsDesignName As String
        With mclsSADAConstants.SamplingDesigns
            ' Codes 3 and 15 share a title. A code that matches no case leaves lsDesignName as
            ' Nothing, which concatenates as an empty string, so the table is still produced but
            ' with an empty bold title.
            Select Case alSampleDesign
                Case CStr(27)
                    lsDesignName = "Highest Values (simple)"
                Case CStr(14)
                    lsDesignName = "Highest Values"
                Case CStr(3), CStr(15)
                    lsDesignName = "AOC Boundary Design"
                Case CStr(28)
                    lsDesignName = "AOC Boundary Design (simple)"
            End Select
        End With


        With aclsSampleDesign
            asSampleDesignString = "<p>" & ChrW(13) _
                                    & "<b>" & lsDesignName & "</b><br>" & ChrW(13) _
                                    & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Parameter</td>" & ChrW(13) _
                                    & "<td>Value</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & CoreOptionString(aclsSampleDesign) _
                                    & MethodForCalculatingNumberOfSamplesString(aclsSampleDesign) _
                                    & MinimumDistanceContraintBlockString(aclsSampleDesign) _
                                    & PointToSampleInLayerString(aclsSampleDesign) _
                                    & TieBreakerOptionToString(aclsSampleDesign) _
                                    & NumberOfRequestedSamplesBlock(aclsSampleDesign) _
                                    & NumberOfActualSamplesBlock(aclsSampleDesign) _
                                    & "</table>" & ChrW(13) _
                                    & "</p>"
        End With

        Exit Sub
' On failure the string is emptied exactly as in the other Add routines; the title lookup above
' cannot raise, so only the row builders can reach this point.
L0:
        asSampleDesignString = ""
        Exit Sub
    End Sub
    ''' <summary>
    ''' The simple grid table adds a random seed row and a grid style name. The style name is looked
    ''' up by SimpleGridStyle in SimpleGridTypeNames, and an index outside that array's bounds
    ''' empties the whole result through the error path.
    ''' </summary>
    Public Sub AddSimpleGridDesign(ByRef aclsSampleDesign As clsSampleDesignParameters, _
                                ByRef asSampleDesignString As String)
        asSampleDesignString = ""

        On Error GoTo L0

        With aclsSampleDesign
            asSampleDesignString = "<p>" & ChrW(13) _
                                    & "<b>" & "Simple Grid" & "</b><br>" & ChrW(13) _
                                    & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Parameter</td>" & ChrW(13) _
                                    & "<td>Value</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & CoreOptionString(aclsSampleDesign) _
                                     & MethodForCalculatingNumberOfSamplesString(aclsSampleDesign) _
                                     & PointToSampleInLayerString(aclsSampleDesign) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Random Seed</td>" & ChrW(13)
            ' The Random Seed row is split across three statements: the label cell before the If,
            ' the value cell inside it, and the closing tag after it. The seed prints as None only
            ' when it equals MissingParameterValue; every other value is printed as a number.
            If .RandomSeed <> mclsSADAConstants.MissingParameterValue Then
                asSampleDesignString = asSampleDesignString & "<td>" & CStr(.RandomSeed) & "</td>" & ChrW(13)
            Else
                asSampleDesignString = asSampleDesignString & "<td>None</td>" & ChrW(13)
            End If
            ' The requested count comes from NumberOfNewSamples through the shared block, and the
            ' successful count from NumberOfSuccessfulNewSamples.
            asSampleDesignString = asSampleDesignString _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "Grid" & "</td>" & ChrW(13) _
                                    & "<td>" _
                                    & mclsSADAConstants.SamplingDesigns.SimpleGridTypeNames(.SimpleGridStyle) _
                                    & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & NumberOfRequestedSamplesBlock(aclsSampleDesign) _
                                    & NumberOfActualSamplesBlock(aclsSampleDesign) _
                                    & "</table>" & ChrW(13) _
                                    & "</p>"
        End With
        Exit Sub
L0:
        ' The error path also covers the seed comparison and the style lookup, since they run
        ' inside the same handler.
        asSampleDesignString = ""
        Exit Sub
    End Sub
    ''' <summary>
    ''' Reports the grid from ActiveGridDefinitionForSampleDesign: Xbegin, XSize and NumberOfX, then
    ''' their Y counterparts. There is no random seed, number-of-samples method or requested count.
    ''' The successful-count row is written inline rather than through NumberOfActualSamplesBlock,
    ''' so changing that helper's label does not change this table.
    ''' </summary>
    Public Sub AddStandardGridDesign(ByRef aclsSampleDesign As clsSampleDesignParameters, _
                                  ByRef asSampleDesignString As String)
        asSampleDesignString = ""

        On Error GoTo L0
        With aclsSampleDesign
            asSampleDesignString = "<p>" & ChrW(13) _
                                    & "<b>" & "Standard Grid" & "</b><br>" & ChrW(13) _
                                    & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Parameter</td>" & ChrW(13) _
                                    & "<td>Value</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & CoreOptionString(aclsSampleDesign) _
                                     & PointToSampleInLayerString(aclsSampleDesign) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>X Begin</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.Xbegin) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>X Size</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.XSize) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Num X</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.NumberOfX) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Y Begin</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.Ybegin) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Y Size</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.YSize) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Num Y</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.NumberOfY) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Number of Successful Samples</td>" & ChrW(13) _
                                    & "<td>" & CStr(aclsSampleDesign.NumberOfSuccessfulNewSamples) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "</table>" & ChrW(13) _
                                    & "</p>"
        End With


        Exit Sub
L0:
        asSampleDesignString = ""
        Exit Sub
    End Sub
    ''' <summary>
    ''' Uses the same grid rows as the standard grid and adds the simulation count, the Z rotation
    ''' limit and the three ellipse sizes from ThreeDimensionalEllipgridParameters. Unlike the
    ''' standard grid it has no core sample row; the vertical sample point comes directly after the
    ''' header.
    ''' </summary>
    Public Sub AddThreeDEllipGridDesign(ByRef aclsSampleDesign As clsSampleDesignParameters, _
                               ByRef asSampleDesignString As String)
        asSampleDesignString = ""

        On Error GoTo L0
        With aclsSampleDesign
            asSampleDesignString = "<p>" & ChrW(13) _
                                    & "<b>" & "3d Ellipgrid" & "</b><br>" & ChrW(13) _
                                    & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Parameter</td>" & ChrW(13) _
                                    & "<td>Value</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                     & PointToSampleInLayerString(aclsSampleDesign) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>X Begin</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.Xbegin) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>X Size</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.XSize) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Num X</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.NumberOfX) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Y Begin</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.Ybegin) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Y Size</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.YSize) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Num Y</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.NumberOfY) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Number Of Simulations</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ThreeDimensionalEllipgridParameters.NumberOfSimulations) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Maximum Rotation in Z</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ThreeDimensionalEllipgridParameters.UpperLimitOnZRotationInAngle) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Hotspot X Radius</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ThreeDimensionalEllipgridParameters.EllipseXSize) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Hotspot Y Radius</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ThreeDimensionalEllipgridParameters.EllipseYSize) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Hotspot Z Radius</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ThreeDimensionalEllipgridParameters.EllipseZSize) & "</td>" & ChrW(13) _
                                   & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Number of Successful Samples</td>" & ChrW(13) _
                                    & "<td>" & CStr(aclsSampleDesign.NumberOfSuccessfulNewSamples) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "</table>" & ChrW(13) _
                                    & "</p>"
        End With


        Exit Sub
L0:
        asSampleDesignString = ""
        Exit Sub
    End Sub
    ''' <summary>
    ''' Contains the standard-grid rows plus a Random Seed row between the vertical sample point and
    ''' the grid values. Like the standard grid, its successful count is written inline.
    ''' </summary>
    Public Sub AddUnalignedStandardGridDesign(ByRef aclsSampleDesign As clsSampleDesignParameters, _
                                          ByRef asSampleDesignString As String)
        asSampleDesignString = ""

        On Error GoTo L0

        With aclsSampleDesign

            asSampleDesignString = "<p>" & ChrW(13) _
                                    & "<b>" & "Standard Unaligned Grid" & "</b><br>" & ChrW(13) _
                                    & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Parameter</td>" & ChrW(13) _
                                    & "<td>Value</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & CoreOptionString(aclsSampleDesign) _
                                     & PointToSampleInLayerString(aclsSampleDesign) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Random Seed</td>" & ChrW(13)
            ' Same seed rule as the simple grid: None is printed only for the missing-value
            ' marker.
            If .RandomSeed <> mclsSADAConstants.MissingParameterValue Then
                asSampleDesignString = asSampleDesignString & "<td>" & CStr(.RandomSeed) & "</td>" & ChrW(13)
            Else
                asSampleDesignString = asSampleDesignString & "<td>None</td>" & ChrW(13)
            End If

            ' Closes the seed row and opens the first grid row in a single statement, so the seed
            ' row's value cell must already be appended.
            asSampleDesignString = asSampleDesignString & "</tr>" & ChrW(13) & "<tr>" & ChrW(13) _
                                    & "<td>X Begin</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.Xbegin) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>X Size</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.XSize) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Num X</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.NumberOfX) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Y Begin</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.Ybegin) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Y Size</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.YSize) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Num Y</td>" & ChrW(13) _
                                    & "<td>" & CStr(.ActiveGridDefinitionForSampleDesign.NumberOfY) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Number of Successful Samples</td>" & ChrW(13) _
                                    & "<td>" & CStr(aclsSampleDesign.NumberOfSuccessfulNewSamples) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "</table>" & ChrW(13) _
                                    & "</p>"
        End With

        Exit Sub
L0:
        asSampleDesignString = ""
        Exit Sub
    End Sub

    ''' <summary>
    ''' Rows: core option, number-of-samples method, vertical point, random seed, then requested and
    ''' successful counts. AddUnAlignedSimpleGridDesign produces an identical table under a
    ''' different title, so the two are kept in step by hand.
    ''' </summary>
    Public Sub AddSimpleRandomDesign(ByRef aclsSampleDesign As clsSampleDesignParameters, _
                                        ByRef asSampleDesignString As String)
        asSampleDesignString = ""

        On Error GoTo L0
        With aclsSampleDesign
            asSampleDesignString = "<p>" & ChrW(13) _
                                    & "<b>" & "Simple Random" & "</b><br>" & ChrW(13) _
                                    & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Parameter</td>" & ChrW(13) _
                                    & "<td>Value</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & CoreOptionString(aclsSampleDesign) _
                                     & MethodForCalculatingNumberOfSamplesString(aclsSampleDesign) _
                                     & PointToSampleInLayerString(aclsSampleDesign) _
                                     & "<tr>" & ChrW(13) _
                                     & "<td>Random Seed</td>" & ChrW(13)
            ' The seed row is completed across the If and the statement after it, as in the grid
            ' routines.
            If .RandomSeed <> mclsSADAConstants.MissingParameterValue Then
                asSampleDesignString = asSampleDesignString & "<td>" & CStr(.RandomSeed) & "</td>" & ChrW(13)
            Else
                asSampleDesignString = asSampleDesignString & "<td>None</td>" & ChrW(13)
            End If
            asSampleDesignString = asSampleDesignString _
                                   & "</tr>" & ChrW(13) _
                                    & NumberOfRequestedSamplesBlock(aclsSampleDesign) _
                                    & NumberOfActualSamplesBlock(aclsSampleDesign) _
                                   & "</table>" & ChrW(13) _
                                    & "</p>"
        End With
        Exit Sub
L0:
        asSampleDesignString = ""
        Exit Sub
    End Sub
    ''' <summary>
    ''' Same row sequence as AddSimpleRandomDesign. Unlike AddSimpleGridDesign it has no grid style
    ''' row, so SimpleGridStyle is never read here.
    ''' </summary>
    Public Sub AddUnAlignedSimpleGridDesign(ByRef aclsSampleDesign As clsSampleDesignParameters, ByRef asSampleDesignString As String)
        asSampleDesignString = ""

        On Error GoTo L0
        With aclsSampleDesign

            asSampleDesignString = "<p>" & ChrW(13) _
                                    & "<b>" & "Simple Unaligned Grid" & "</b><br>" & ChrW(13) _
                                    & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>Parameter</td>" & ChrW(13) _
                                    & "<td>Value</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & CoreOptionString(aclsSampleDesign) _
                                     & MethodForCalculatingNumberOfSamplesString(aclsSampleDesign) _
                                     & PointToSampleInLayerString(aclsSampleDesign) _
                                     & "<tr>" & ChrW(13) _
                                     & "<td>Random Seed</td>" & ChrW(13)
            ' None is printed only when the seed equals MissingParameterValue.
            If .RandomSeed <> mclsSADAConstants.MissingParameterValue Then
                asSampleDesignString = asSampleDesignString & "<td>" & CStr(.RandomSeed) & "</td>" & ChrW(13)
            Else
                asSampleDesignString = asSampleDesignString & "<td>None</td>" & ChrW(13)
            End If

            asSampleDesignString = asSampleDesignString _
                                   & "</tr>" & ChrW(13) _
                                    & NumberOfRequestedSamplesBlock(aclsSampleDesign) _
                                    & NumberOfActualSamplesBlock(aclsSampleDesign) _
                                   & "</table>" & ChrW(13) _
                                    & "</p>"
        End With
        Exit Sub
L0:
        asSampleDesignString = ""
        Exit Sub
    End Sub

    ''' <summary>
    ''' Reads only TwoDimensionalEllipgridParameters and the successful count; no shared row
    ''' builders are used. Of the three hot-spot tables, this is the only one without X Length, Y
    ''' Length and Ratio rows. Probability, shape, major radius and random-location flag come first,
    ''' then the optional rotation, area, grid type and count.
    ''' </summary>
    Public Sub AddTwoDimensionalHotSpotSearch_YouKnowProbability_YouKnowHotspot(ByRef aclsSampleDesign As clsSampleDesignParameters, ByRef asSampleDesignString As String)
        asSampleDesignString = ""

        On Error GoTo L0

        ' Shape and AxisLength are printed through CStr as stored, not looked up in a name list.
        ' GridType, by contrast, is mapped through SimpleGridTypeNames further down.
        With aclsSampleDesign.TwoDimensionalEllipgridParameters
            asSampleDesignString = "<p>" & ChrW(13) _
                                    & "<b>" & "Hot Spot: Determine Grid" & "</b><br>" & ChrW(13) _
                                    & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "Parameter" & "</td>" & ChrW(13) _
                                    & "<td>" & "Value" & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "Probability" & "</td>" & ChrW(13) _
                                    & "<td>" & CStr(.Probability) & "</td></tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "Hotspot Shape" & "</td>" & ChrW(13) _
                                    & "<td>" & CStr(.Shape) & "</td></tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "Major Radius Length" & "</td>" & ChrW(13) _
                                    & "<td>" & CStr(.AxisLength) & "</td></tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "Random Location" & "</td>" & ChrW(13) _
                                    & "<td>" & CStr(.EllipseIsRandomlyLocated) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13)

            ' The rotation row appears only when EllipseIsRandomlyLocated is False. With a random
            ' location the row is left out entirely rather than shown as NA, unlike the MARSSIM
            ' table's treatment of values that do not apply.
            If Not (.EllipseIsRandomlyLocated) Then
                asSampleDesignString = asSampleDesignString & "<tr>" & ChrW(13) _
                                        & "<td>" & "Ellipse Rotation" & "</td>" & ChrW(13) _
                                        & "<td>" & CStr(.UserSpecifiedAngle) & "</td>" & ChrW(13) _
                                        & "</tr>" & ChrW(13)
            End If

            ' The grid type name is found by indexing SimpleGridTypeNames with GridType. An index
            ' outside that array's bounds sends control to L0, and the result is empty.
            asSampleDesignString = asSampleDesignString _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "Hotspot Area" & "</td>" & ChrW(13) _
                                    & "<td>" & CStr(.HotSpotArea) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "Grid Type" & "</td>" & ChrW(13) _
                                    & "<td>" _
                                    & mclsSADAConstants.SamplingDesigns.SimpleGridTypeNames(.GridType) _
                                    & "</td></tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "Number Of Samples" & "</td>" & ChrW(13) _
                                    & "<td>" & CStr(aclsSampleDesign.NumberOfSuccessfulNewSamples) & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "</table>" & ChrW(13) _
                                    & "</p>"
        End With

        Exit Sub
L0:
        asSampleDesignString = ""
        Exit Sub
    End Sub
    ''' <summary>
    ''' Row order is shape, major radius, location, optional rotation, area, grid type, X and Y
    ''' lengths, ratio and count, with the probability printed last as Probability of finding. That
    ''' last value is read through the full path to TwoDimensionalEllipgridParameters, which is the
    ''' same object the With block names.
    ''' </summary>
    Public Sub AddTwoDimensionalHotSpotSearch_YouKnowGrid_YouKnowHotspot(ByRef aclsSampleDesign As clsSampleDesignParameters, ByRef asSampleDesignString As String)
        asSampleDesignString = ""

        On Error GoTo L0
        With aclsSampleDesign.TwoDimensionalEllipgridParameters
            asSampleDesignString = "<p>" & ChrW(13) _
                                   & "<b>" & "Hot Spot: Determine Probability" & "</b><br>" & ChrW(13) _
                                   & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & ChrW(13) _
                                   & "<tr>" & ChrW(13) _
                                   & "<td>" & "Parameter" & "</td>" & ChrW(13) _
                                   & "<td>" & "Value" & "</td>" & ChrW(13) _
                                   & "</tr>" & ChrW(13) _
                                   & "<tr>" & ChrW(13) _
                                   & "<td>" & "Hotspot Shape" & "</td>" & ChrW(13) _
                                   & "<td>" & CStr(.Shape) & "</td></tr>" & ChrW(13) _
                                   & "<tr>" & ChrW(13) _
                                   & "<td>" & "Major Radius Length" & "</td>" & ChrW(13) _
                                   & "<td>" & CStr(.AxisLength) & "</td></tr>" & ChrW(13) _
                                   & "<tr>" & ChrW(13) _
                                   & "<td>" & "Random Location" & "</td>" & ChrW(13) _
                                   & "<td>" & CStr(.EllipseIsRandomlyLocated) & "</td>" & ChrW(13) _
                                   & "</tr>" & ChrW(13)
            ' The rotation angle is included only for a fixed, non-random ellipse position,
            ' matching the other hot-spot tables.
            If Not (.EllipseIsRandomlyLocated) Then
                asSampleDesignString = asSampleDesignString & "<tr>" & ChrW(13) _
                                        & "<td>" & "Ellipse Rotation" & "</td>" & ChrW(13) _
                                        & "<td>" & CStr(.UserSpecifiedAngle) & "</td>" & ChrW(13) _
                                        & "</tr>" & ChrW(13)

            End If

            ' XLength, YLength and Ratio are printed as stored, without any unit or scaling.
            asSampleDesignString = asSampleDesignString _
                                     & "<tr>" & ChrW(13) _
                                     & "<td>" & "Hotspot Area" & "</td>" & ChrW(13) _
                                     & "<td>" & CStr(.HotSpotArea) & "</td>" & ChrW(13) _
                                     & "</tr>" & ChrW(13) _
                                     & "<tr>" & ChrW(13) _
                                     & "<td>" & "Grid Type" & "</td>" & ChrW(13) _
                                     & "<td>" _
                                     & mclsSADAConstants.SamplingDesigns.SimpleGridTypeNames(.GridType) _
                                     & "</td></tr>" & ChrW(13) _
                                     & "<tr>" & ChrW(13) _
                                     & "<td>" & "X Length" & "</td>" & ChrW(13) _
                                     & "<td>" & CStr(.XLength) & "</td></tr>" & ChrW(13) _
                                     & "<tr>" & ChrW(13) _
                                     & "<td>" & "Y Length" & "</td>" & ChrW(13) _
                                     & "<td>" & CStr(.YLength) & "</td></tr>" & ChrW(13) _
                                     & "<tr>" & ChrW(13) _
                                     & "<td>" & "Ratio" & "</td>" & ChrW(13) _
                                     & "<td>" & CStr(.Ratio) & "</td></tr>" & ChrW(13) _
                                     & "<tr>" & ChrW(13) _
                                     & "<td>" & "Number Of Samples" & "</td>" & ChrW(13) _
                                     & "<td>" & CStr(aclsSampleDesign.NumberOfSuccessfulNewSamples) & "</td></tr>" & ChrW(13) _
                                     & "<tr>" & ChrW(13) _
                                     & "<td>" & "Probability of finding" & "</td>" & ChrW(13) _
                                     & "<td>" & CStr(aclsSampleDesign.TwoDimensionalEllipgridParameters.Probability) & "</td></tr>" & ChrW(13) _
                                     & "</table>" & ChrW(13) _
                                     & "</p>"
        End With
        Exit Sub
L0:
        asSampleDesignString = ""
        Exit Sub
    End Sub
    ''' <summary>
    ''' Lists probability and the grid details first, then shape and location. HotSpotArea is
    ''' reported under the label Smallest Hotspot Area instead of Hotspot Area.
    ''' </summary>
    Public Sub AddTwoDimensionalHotSpotSearch_YouKnowGrid_YouKnowProbability(ByRef aclsSampleDesign As clsSampleDesignParameters, _
                                                                             ByRef asSampleDesignString As String)
        asSampleDesignString = ""

        On Error GoTo L0
        With aclsSampleDesign.TwoDimensionalEllipgridParameters
            asSampleDesignString = "<p>" & ChrW(13) _
                                    & "<b>" & "Hot Spot: Determine Hotspot" & "</b><br>" & ChrW(13) _
                                    & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "Parameter" & "</td>" & ChrW(13) _
                                    & "<td>" & "Value" & "</td>" & ChrW(13) _
                                    & "</tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "Probability" & "</td>" & ChrW(13) _
                                    & "<td>" & CStr(.Probability) & "</td></tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "Grid Type" & "</td>" & ChrW(13) _
                                    & "<td>" _
                                    & mclsSADAConstants.SamplingDesigns.SimpleGridTypeNames(.GridType) _
                                    & "</td></tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "X Length" & "</td>" & ChrW(13) _
                                    & "<td>" & CStr(.XLength) & "</td></tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "Y Length" & "</td>" & ChrW(13) _
                                    & "<td>" & CStr(.YLength) & "</td></tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "Ratio" & "</td>" & ChrW(13) _
                                    & "<td>" & CStr(.Ratio) & "</td></tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "Hotspot Shape" & "</td>" & ChrW(13) _
                                    & "<td>" & CStr(.Shape) & "</td></tr>" & ChrW(13) _
                                    & "<tr>" & ChrW(13) _
                                    & "<td>" & "Random Location" & "</td>" & ChrW(13) _
                                    & "<td>" & CStr(.EllipseIsRandomlyLocated) & "</td>" & ChrW(13) _
                                   & "</tr>" & ChrW(13)
            ' Same conditional rotation row as in the other hot-spot tables.
            If Not (.EllipseIsRandomlyLocated) Then
                asSampleDesignString = asSampleDesignString & "<tr>" & ChrW(13) _
                                        & "<td>" & "Ellipse Rotation" & "</td>" & ChrW(13) _
                                        & "<td>" & CStr(.UserSpecifiedAngle) & "</td>" & ChrW(13) _
                                        & "</tr>" & ChrW(13)

            End If

            ' The same HotSpotArea property used elsewhere is shown under a different label here;
            ' the count row ends the table.
            asSampleDesignString = asSampleDesignString _
                                     & "<tr>" & ChrW(13) _
                                     & "<td>" & "Smallest Hotspot Area" & "</td>" & ChrW(13) _
                                     & "<td>" & CStr(.HotSpotArea) & "</td>" & ChrW(13) _
                                     & "</tr>" & ChrW(13) _
                                     & "<tr>" & ChrW(13) _
                                     & "<td>" & "Number Of Samples" & "</td>" & ChrW(13) _
                                     & "<td>" & CStr(aclsSampleDesign.NumberOfSuccessfulNewSamples) & "</td></tr>" & ChrW(13) _
                                     & "</table>" & ChrW(13) _
                                     & "</p>"
        End With
        Exit Sub
L0:
        asSampleDesignString = ""
        Exit Sub
    End Sub

    ''' <summary>
    ''' Maps the vertical sample point code to text: 0 is top, 1 is middle, 2 is bottom. Any other
    ''' code leaves lsTemporaryString as Nothing, which concatenates as an empty cell instead of
    ''' raising an error. Every Add routine uses this row except the MARSSIM and hot-spot ones.
    ''' </summary>
    Public Function PointToSampleInLayerString(ByRef aclsNewSampleParametes As clsSampleDesignParameters) As String

        Dim lsTemporaryString As String
        Select Case aclsNewSampleParametes.PointToSampleInTheLayer
            Case 0
                lsTemporaryString = "Top of layer"
            Case 1
                lsTemporaryString = "Middle of layer"
            Case 2
                lsTemporaryString = "Bottom of layer"
        End Select


        PointToSampleInLayerString = "<tr>" & CStr(Chr(13)) _
                                    & "<td>Vertical Sample Point</td>" & CStr(Chr(13)) _
                                    & "<td>" & lsTemporaryString & "</td>" & CStr(Chr(13)) _
                                    & "</tr>" & CStr(Chr(13))
    End Function
    ''' <summary>
    ''' The requested count comes from NumberOfNewSamples. Tables that also include
    ''' NumberOfActualSamplesBlock let a reader compare the two, for example 20 requested against 17
    ''' successful.
    ''' </summary>
    Public Function NumberOfRequestedSamplesBlock(ByRef aclsNewSampleParameters As clsSampleDesignParameters) As String
        NumberOfRequestedSamplesBlock = "<tr>" & CStr(Chr(13)) _
                            & "<td>Number of Requested Samples</td>" & CStr(Chr(13)) _
                            & "<td>" & CStr(aclsNewSampleParameters.NumberOfNewSamples) & "</td>" & CStr(Chr(13)) _
                            & "</tr>" & CStr(Chr(13))
    End Function

    ''' <summary>
    ''' The row and its label cell are opened on one line here, unlike in the other blocks; the
    ''' resulting markup is the same.
    ''' </summary>
    Public Function NumberOfActualSamplesBlock(ByRef aclsNewSampleParameters As clsSampleDesignParameters) As String
        NumberOfActualSamplesBlock = "<tr><td>Number of Successful Samples</td>" & CStr(Chr(13)) _
                            & "<td>" & CStr(aclsNewSampleParameters.NumberOfSuccessfulNewSamples) & "</td>" & CStr(Chr(13)) _
                            & "</tr>" & CStr(Chr(13))
    End Function

    ''' <summary>
    ''' Emits two rows: the UseMinimumSeparationCriteria flag and the MinimumSeparationDistance
    ''' value. The distance is printed whether or not the constraint is on. The second row's opening
    ''' tag is appended at the end of the first statement, so the label and value added afterwards
    ''' fall inside it; moving that tag would break the row.
    ''' </summary>
    Public Function MinimumDistanceContraintBlockString(ByRef aclsNewSampleParameters As clsSampleDesignParameters) As String
        Dim lsTemp As String
        MinimumDistanceContraintBlockString = "<tr>" & CStr(Chr(13)) _
                                            & "<td>Use minimum separation contraint</td>" & CStr(Chr(13)) _
                                            & "<td>" & CStr(aclsNewSampleParameters.UseMinimumSeparationCriteria) & "</td>" & CStr(Chr(13)) _
                                            & "</tr>" & CStr(Chr(13)) _
                                            & "<tr>" & CStr(Chr(13))

        MinimumDistanceContraintBlockString = MinimumDistanceContraintBlockString _
                                            & "<td>Use Minimum separation distance</td>" & CStr(Chr(13))
        ' Converted separately, then wrapped in its cell and the row is closed.
        lsTemp = CStr(aclsNewSampleParameters.MinimumSeparationDistance)
        MinimumDistanceContraintBlockString = MinimumDistanceContraintBlockString _
                                            & "<td>" & lsTemp & "</td>" & CStr(Chr(13)) _
                                            & "</tr>" & CStr(Chr(13))

    End Function
    ''' <summary>
    ''' A single row holding CoreSample as CStr renders it. Every table that includes it places it
    ''' directly after the header.
    ''' </summary>
    Public Function CoreOptionString(ByRef aclsNewSampleParameters As clsSampleDesignParameters) As String

        CoreOptionString = "<tr>" & CStr(Chr(13)) _
                            & "<td>Core Sample</td>" & CStr(Chr(13)) _
                            & "<td>" & CStr(aclsNewSampleParameters.CoreSample) & "</td>" & CStr(Chr(13)) _
                            & "</tr>" & CStr(Chr(13))
    End Function
    ''' <summary>
    ''' Builds a separate three-column Easting, Northing and Depth table with one row per successful
    ''' sample. Indices run from 1 to NumberOfSuccessfulNewSamples, so the three coordinate
    ''' collections must hold at least that many entries, starting at index 1. With a count of 0 the
    ''' loop never runs and only the header row is emitted. There is no error handler here, so an
    ''' out-of-range index raises to the caller.
    ''' </summary>
    Public Function CreateTableOfNewSampleLocations(ByRef aclsNewSampleParameters As clsSampleDesignParameters) As String

        CreateTableOfNewSampleLocations = "<p>" & CStr(Chr(13)) _
                                            & "<b>" & "New Sample Locations" & "</b><br>" & CStr(Chr(13)) _
                                            & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & CStr(Chr(13)) _
                                            & "<tr>" & CStr(Chr(13)) _
                                            & "<td>Easting</td>" & CStr(Chr(13)) _
                                            & "<td>Northing</td>" & CStr(Chr(13)) _
                                            & "<td>Depth</td>" & CStr(Chr(13)) _
                                            & "</tr>" & CStr(Chr(13))
        Dim liLoop As Integer
        With aclsNewSampleParameters
            ' For example, a count of 3 reads indices 1, 2 and 3 of each collection; index 0 is
            ' never read. Rows keep that index order.
            For liLoop = 1 To .NumberOfSuccessfulNewSamples
                CreateTableOfNewSampleLocations = CreateTableOfNewSampleLocations _
                                                & "<tr>" & CStr(Chr(13)) _
                                                & "<td>" & CStr(.NewSampleEasting(liLoop)) & "</td>" & CStr(Chr(13)) _
                                                & "<td>" & CStr(.NewSampleNorthing(liLoop)) & "</td>" & CStr(Chr(13)) _
                                                & "<td>" & CStr(.NewSampleDepth(liLoop)) & "</td>" & CStr(Chr(13)) _
                                                & "</tr>" & CStr(Chr(13))
            Next liLoop
        End With

        ' Closing tags are appended after the loop, so even an empty table is well-formed.
        CreateTableOfNewSampleLocations = CreateTableOfNewSampleLocations _
                                    & "</table>" & CStr(Chr(13)) _
                                    & "</p>"

    End Function
    ''' <summary>
    ''' Produces the Tie Breaker Option row. The first Select only prepares the seed text, which
    ''' only the random-with-seed label uses; for example, TieBreakerSeed 42 gives Random (seed=42).
    ''' An unrecognized TieBreaker value produces an empty value cell.
    ''' </summary>
    Public Function TieBreakerOptionToString(ByRef aclsSampleDesignParameters As clsSampleDesignParameters) As String

        With mclsSADAConstants.SamplingDesigns
            Dim lsTemporary As String
            Select Case aclsSampleDesignParameters.TieBreaker
                Case clsSampleDesigns.BreakTieWithRandomSeed
                    lsTemporary = CStr(aclsSampleDesignParameters.TieBreakerSeed)
                Case Else
                    lsTemporary = ""
            End Select
            Dim lsTieBreakerFirst As String
            ' Maps the four tie-breaker constants defined on clsSampleDesigns to labels; the
            ' adaptive-fill constant is labelled Maximize Coverage.
            Select Case aclsSampleDesignParameters.TieBreaker
                Case clsSampleDesigns.BreakTieWithAdaptiveFill
                    lsTieBreakerFirst = "Maximize Coverage"
                Case clsSampleDesigns.BreakTieWithClosestToCenter
                    lsTieBreakerFirst = "Closest to Center"
                Case clsSampleDesigns.BreakTieWithRandom
                    lsTieBreakerFirst = "Random (no seed)"
                Case clsSampleDesigns.BreakTieWithRandomSeed
                    lsTieBreakerFirst = "Random (seed=" & lsTemporary & ")"
                Case Else
                    lsTieBreakerFirst = ""
            End Select

            TieBreakerOptionToString = "<tr>" & CStr(Chr(13)) _
                                        & "<td>Tie Breaker Option</td>" & CStr(Chr(13)) _
                                        & "<td>" & lsTieBreakerFirst & "</td>" & CStr(Chr(13)) _
                                        & "</tr>" & CStr(Chr(13))
        End With
    End Function
    ''' <summary>
    ''' Chooses rows by MethodForChoosingNumberOfSamples. A value of 0 adds one User Picks row, 1
    ''' adds the sign-test method row and its four parameter rows, 2 does the same for the Wilcoxon
    ''' rank sum test, and 3 or any other value adds nothing. An empty result adds no rows, so
    ''' callers concatenate it without checking.
    ''' </summary>
    Public Function MethodForCalculatingNumberOfSamplesString(ByVal aclsNewSampleParameters As clsSampleDesignParameters) As String

        With aclsNewSampleParameters
            Select Case .MethodForChoosingNumberOfSamples
                Case 3
                    MethodForCalculatingNumberOfSamplesString = ""
                Case 1
                    ' Passes only the sign-test sub-object; the WRS parameters are not read in
                    ' this case.
                    MethodForCalculatingNumberOfSamplesString = ResolveSignTestParameters(.SignTestParameters)
                Case 2
                    MethodForCalculatingNumberOfSamplesString = ResolveWRSTestParameters(.WilcoxonRankSumParameters)
                Case 0
                    MethodForCalculatingNumberOfSamplesString = "<tr>" & CStr(Chr(13)) _
                                                                & "<td>Number Of Samples Method</td>" & CStr(Chr(13)) _
                                                                & "<td>User Picks</td>" & CStr(Chr(13)) _
                                                                & "</tr>" & CStr(Chr(13))
                Case Else
                    MethodForCalculatingNumberOfSamplesString = ""

            End Select
        End With
    End Function
    ''' <summary>
    ''' Five rows: the method label, then alpha, beta, LBGR and standard deviation from the
    ''' sign-test parameters. It matches ResolveWRSTestParameters row for row except for the method
    ''' label and the object it reads.
    ''' </summary>
    Public Function ResolveSignTestParameters(ByRef aclsSignTestParameters As clsSignTestParameters) As String
        Return "<tr>" & CStr(Chr(13)) _
                & "<td>Number Of Samples Method</td>" & CStr(Chr(13)) _
                & "<td>Sign Test</td>" & CStr(Chr(13)) _
                & "</tr>" & CStr(Chr(13)) _
                & "<tr>" & CStr(Chr(13)) _
                & "<td>Alpha</td>" & CStr(Chr(13)) _
                & "<td>" & CStr(aclsSignTestParameters.alpha) & "</td>" & CStr(Chr(13)) _
                & "</tr>" & CStr(Chr(13)) _
                & "<tr>" & CStr(Chr(13)) _
                & "<td>Beta</td>" & CStr(Chr(13)) _
                & "<td>" & CStr(aclsSignTestParameters.beta) & "</td>" & CStr(Chr(13)) _
                & "</tr>" & CStr(Chr(13)) _
                & "<tr>" & CStr(Chr(13)) _
                & "<td>LBGR</td>" & CStr(Chr(13)) _
                & "<td>" & CStr(aclsSignTestParameters.LBGR) & "</td>" & CStr(Chr(13)) _
                & "</tr>" & CStr(Chr(13)) _
                & "<tr>" & CStr(Chr(13)) _
                & "<td>Std Dev</td>" & CStr(Chr(13)) _
                & "<td>" & CStr(aclsSignTestParameters.StandardDeviation) & "</td>" & CStr(Chr(13)) _
                & "</tr>" & CStr(Chr(13))
    End Function
    ''' <summary>
    ''' The same five rows, labelled WRS Test and read from the Wilcoxon rank sum parameters. A row
    ''' added here needs a matching row in ResolveSignTestParameters for both methods to document
    ''' alike.
    ''' </summary>
    Public Function ResolveWRSTestParameters(ByRef aclsWRSTestParameters As clsWilcoxonRankSumParameters) As String
        Return "<tr>" & CStr(Chr(13)) _
                & "<td>Number Of Samples Method</td>" & CStr(Chr(13)) _
                & "<td>WRS Test</td>" & CStr(Chr(13)) _
                & "</tr>" & CStr(Chr(13)) _
                & "<tr>" & CStr(Chr(13)) _
                & "<td>Alpha</td>" & CStr(Chr(13)) _
                & "<td>" & CStr(aclsWRSTestParameters.alpha) & "</td>" & CStr(Chr(13)) _
                & "</tr>" & CStr(Chr(13)) _
                & "<tr>" & CStr(Chr(13)) _
                & "<td>Beta</td>" & CStr(Chr(13)) _
                & "<td>" & CStr(aclsWRSTestParameters.beta) & "</td>" & CStr(Chr(13)) _
                & "</tr>" & CStr(Chr(13)) _
                & "<tr>" & CStr(Chr(13)) _
                & "<td>LBGR</td>" & CStr(Chr(13)) _
                & "<td>" & CStr(aclsWRSTestParameters.LBGR) & "</td>" & CStr(Chr(13)) _
                & "</tr>" & CStr(Chr(13)) _
                & "<tr>" & CStr(Chr(13)) _
                & "<td>Std Dev</td>" & CStr(Chr(13)) _
                & "<td>" & CStr(aclsWRSTestParameters.StandardDeviation) & "</td>" & CStr(Chr(13)) _
                & "</tr>" & CStr(Chr(13))

    End Function
End Class
