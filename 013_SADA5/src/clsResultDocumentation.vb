''' <summary>
''' Builds an HTML record of one analysis result. Each Add method renders one group of settings or
''' outcomes as a bordered table into its own public string field, and callers read those fields
''' back piece by piece. Most methods reset their field first and empty it on any runtime error, so
''' no half-written table remains. Others append, so call order matters: rose tables go after
''' variography tables, and dose tables after the risk table. Spatial model option tables fill
''' numbered slots of a private array, which ModelSpecificParameters joins or replaces with the LISA
''' table; the constructor and Clear allocate that array.
''' </summary>
Public Class clsResultDocumentation
    Public DataName As String                       'Name of the association between source, contaminant and layer
    ''' <summary>
    ''' Filled by AddLISAParametersToSpatialModel. ModelSpecificParameters returns it in place of
    ''' the model slots when PictureID converts to 37.
    ''' </summary>
    Private msLISAModel As String               'String to store LISA Model Version
    Public PictureTitle As String                   'Name of the picture with units.
    ''' <summary>
    ''' Holds the Clone taken in AddGridInformation; Clear sets it back to Nothing.
    ''' </summary>
    Public GridDefinition As clsGridDefinition
    ''' <summary>
    ''' Set to a Clone of the layers by AddSiteInformationToTheResultDocumentation and reset to
    ''' Nothing by Clear.
    ''' </summary>
    Public Layers As colLayer                       'Colleciton of the layers use in site boundaries.
    ''' <summary>
    ''' Created with the instance. Clear does not reset it, so it keeps its state across every
    ''' result documented by the same object.
    ''' </summary>
    Public MapResult As New clsMapResult
    ''' <summary>
    ''' Read through CInt in ModelSpecificParameters, so it must hold text that converts to an
    ''' integer before that method is called.
    ''' </summary>
    Public PictureID As String
    Public SiteBoundaries As String                 'The coordinatess of the site boundaries.
    Public VerticalLayers As String                 'Information about vertical layers.
    Public Polygons As String                       'Definition of the polygons
    ''' <summary>
    ''' Appended to by AddVariographyParameters and AddRoseParametersToVariographyParameters. An
    ''' error in either empties the whole string, including tables added by earlier calls.
    ''' </summary>
    Public Variography As String
    ''' <summary>
    ''' Holds the correlation model tables appended by AddCorrelationModelingParameters, one per
    ''' complete cutoff.
    ''' </summary>
    Public CorrelationModel As String
    ''' <summary>
    ''' Rebuilt in full on each call to AddPrimarySearchNeighborHoodInformation.
    ''' </summary>
    Public PrimarySearchNeighborHoodInformation As String
    Public SecondarySearchNeighborHoodInformation As String
    ''' <summary>
    ''' Grid definition table, rebuilt from scratch by AddGridInformation.
    ''' </summary>
    Public Grid As String
    ''' <summary>
    ''' Shared by AddRemedialDesignDecisionParameters, AddPooledDecisionCriteria and
    ''' AddScreeningAndProbabilityInformation. The first two always reset it and the third usually
    ''' replaces it, so the last of them called decides most of what remains.
    ''' </summary>
    Public DecisionCriteria As String
    ''' <summary>
    ''' Passed to the sample design builders in AddSamplingDesignParameters; only Clear resets it
    ''' here, so a design ID without a builder leaves the previous text in place.
    ''' </summary>
    Public SampleDesign As String
    ''' <summary>
    ''' GIS layer table from AddGISInformation; it stays empty when the collection has no items.
    ''' </summary>
    Public GISLayers As String
    ''' <summary>
    ''' Reset by AddRiskParameters and extended by AddDoseModelParameters, so the dose table
    ''' survives only when it is added after the risk table.
    ''' </summary>
    Public RiskModelParameters As String
    ''' <summary>
    ''' Receives text from several methods. AddSummaryOutcome, the remedial design methods and
    ''' AddCrossValidationToSummary append to it, while AddSamplingDesignParameters replaces it
    ''' entirely.
    ''' </summary>
    Public SummaryOutcome As String
    ''' <summary>
    ''' Per-model HTML slots read from 1 to 12: nearest neighbor writes 1, inverse distance 2,
    ''' ordinary kriging 3, indicator kriging 4, stored model 6, Gaussian simulation 7, indicator
    ''' simulation 8 and cokriging 9. Each method resets only its own slot, so every slot filled
    ''' since the last Clear or construction shows up in ModelSpecificParameters.
    ''' </summary>
    Private msSpatialModelInformation() As String
    ''' <summary>
    ''' Indexed directly by the primary and secondary variable IDs of a variography cutoff, so it
    ''' must cover every ID used there or the rendering method's handler fires.
    ''' </summary>
    Public ContaminantNames() As String
    ''' <summary>
    ''' Joined with the file name by FullTemporaryPathForExternalDocumentation. It is set by the
    ''' constructor and left alone by Clear.
    ''' </summary>
    Public TemporaryDirectoryForExternalDocumentation As String
    Public TemporaryFileNameForExternalDocumentation As String
    ''' <summary>
    ''' Set once by the constructor from its second argument and not changed by any method here.
    ''' </summary>
    Public DirectoryWhereRiskModelImagesAreStored As String
    ''' <summary>
    ''' Copied from the sampling design parameters by AddSamplingDesignParameters; Clear sets it to
    ''' 0.
    ''' </summary>
    Public SampleDesignID As Integer
    ''' <summary>
    ''' Holds the Clone from AddRoseParametersToVariographyParameters; Clear sets it to Nothing.
    ''' </summary>
    Public RoseParameters As clsRoseParameters
    ''' <summary>
    ''' Builds the per-design description into SampleDesign, and the table of new sample locations
    ''' that becomes SummaryOutcome.
    ''' </summary>
    Private mclsSampleDesignDocumentation As New clsSampleDesignDocumentation
    ''' <summary>
    ''' Supplies the SamplingDesigns collection read in AddSamplingDesignParameters.
    ''' </summary>
    Private mclsSADAConstants As New clsSADAConstants

#Region "Remedial Design Methods"

    ''' <summary>
    ''' Appends a two-column cost table to SummaryOutcome, reading the contaminated and overburden
    ''' cost per unit volume for the given chemical from the design's costing information.
    ''' </summary>
    Public Sub AddCostParameters(ByRef aclsRemedialDesign As clsRemedialDesign, ByRef alChemicalID As Integer)
        ' Any runtime error jumps to the handler, which empties all of SummaryOutcome and not just
        ' this table, so summary text added by earlier calls is lost as well.
        On Error GoTo ErrorHandler
        ' The vbCr separators only lay out the HTML source; the attribute quotes come from
        ' Chr(34).
        SummaryOutcome &= vbCr & "<p>" & vbCr & "<b>Cost Parameters</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        SummaryOutcome &= "<tr>" & vbCr & "<td>Remedial Cost Per Unit Volume</td>" & vbCr & "<td>Value</td>" & vbCr & "</tr>" & vbCr
        ' The cost values are requested with the chemical ID. If either request raises an error,
        ' the handler clears the summary.
        SummaryOutcome &= "<tr>" & vbCr & "<td>Contaminated Media</td>" & vbCr & "<td>" & aclsRemedialDesign.CostingInformation.CostPerContaminatedUnit(alChemicalID) & "</td>" & vbCr & "</tr>" & vbCr
        SummaryOutcome &= "<tr>" & vbCr & "<td>Overburden Media</td>" & vbCr & "<td>" & aclsRemedialDesign.CostingInformation.CostPerOverBurdenUnit(alChemicalID) & "</td>" & vbCr & "</tr>" & vbCr
        SummaryOutcome &= "<tr>" & vbCr & "</table>" & vbCr & "</p>"

        Exit Sub
ErrorHandler:
        SummaryOutcome = ""
    End Sub
    ''' <summary>
    ''' Appends a three-column table (description, subtotal, total) of block counts, volumes and
    ''' mass to SummaryOutcome. The rows are chosen by the design's uncertainty band type.
    ''' </summary>
    Public Sub AddSummaryOutComeForRemedialDesign(ByRef aclsRemedialDesign As clsRemedialDesign, ByRef alChemicalID As Integer)
        ' As in AddCostParameters, a failure empties the whole SummaryOutcome, including text
        ' written before this call.
        On Error GoTo ErrorHandler
        SummaryOutcome &= vbCr & "<p>" & vbCr & "<b>Remedial Volumes</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        SummaryOutcome &= "<tr>" & vbCr & "<td>Description</td>" & vbCr & "<td>Subtotal</td>" & vbCr & "<td>Total</td>" & vbCr & "</tr>"

        'These structures are repeated for block and volume. Need to write only once.
        'Add the top part of the table which lists the number of blocks.
        Select Case aclsRemedialDesign.UncertaintyBandType
            ' Both criteria-based band types share one layout. Unaffected blocks are split into
            ' uncontaminated and might-be-contaminated, and blocks to remove into contaminated,
            ' might-not-be-contaminated and overburden; volumes follow the same split.
            Case clsRemedialDesign.g_When_Using.Criteria_Confidence_DecisionGoal, clsRemedialDesign.g_When_Using.Criteria_Probability
                ' Because + binds tighter than &, the two counts are added before being
                ' concatenated. For example, 40 passing blocks and 10 might-be-more blocks show a
                ' total of 50.
                SummaryOutcome &= vbCr & "<tr>" & vbCr & "<td align>Total Number Of Unaffected Blocks</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "<td align=right>" & aclsRemedialDesign.NumberOfBlocks_PassesCriteria + aclsRemedialDesign.NumberOfBlocks_MightBeMoreThanCriteria & "</td>" & vbCr & "</tr>" & vbCr
                SummaryOutcome &= "<tr>" & vbCr & "<td align=right>Uncontaminated</td>" & vbCr & "<td align=right>" & aclsRemedialDesign.NumberOfBlocks_PassesCriteria & "</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "</tr>" & vbCr
                SummaryOutcome &= "<tr>" & vbCr & "<td align=right>Might be contaminated</td>" & vbCr & "<td align=right>" & aclsRemedialDesign.NumberOfBlocks_MightBeMoreThanCriteria & "</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "</tr>" & vbCr

                'Add a row for the totals.
                SummaryOutcome &= "<tr>" & vbCr & "<td>Total Blocks To Remove</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "<td align=right>" & aclsRemedialDesign.TotalNumberOfBlocksToRemove & "</td>" & vbCr & "</tr>" & vbCr
                ' The total row just before these subtotals reads TotalNumberOfBlocksToRemove as a
                ' single value; the contaminated, might-not and overburden counts are not summed
                ' here.
                SummaryOutcome &= "<tr>" & vbCr & "<td align=right>Contaminated</td>" & vbCr & "<td align=right>" & aclsRemedialDesign.NumberOfBlocks_FailsCriteria & "</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "</tr>" & vbCr
                SummaryOutcome &= "<tr>" & vbCr & "<td align=right>Might not be contaminated</td>" & vbCr & "<td align=right>" & aclsRemedialDesign.NumberOfBlocks_MightBeLessThanCriteria & "</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "</tr>" & vbCr
                SummaryOutcome &= "<tr>" & vbCr & "<td align=right>Overburden Blocks</td>" & vbCr & "<td align=right>" & aclsRemedialDesign.NumberOfBlocks_Overburden & "</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "</tr>"

                'Do the volumes section.
                SummaryOutcome &= vbCr & "<tr>" & vbCr & "<td>Total Unaffected Volume</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "<td align=right>" & Format(aclsRemedialDesign.Volume_MightBeMoreThanCriteria + aclsRemedialDesign.Volume_PassesCriteria, "Fixed") & "</td>" & vbCr & "</tr>" & vbCr
                ' Volumes pass through Format with "Fixed", which shows at least one digit before
                ' the decimal separator and exactly two after it. For example, 1234.5 appears as
                ' 1234.50.
                SummaryOutcome &= "<tr>" & vbCr & "<td align=right>Uncontaminated</td>" & vbCr & "<td align=right>" & Format(aclsRemedialDesign.Volume_PassesCriteria, "Fixed") & "</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "</tr>" & vbCr
                SummaryOutcome &= "<tr>" & vbCr & "<td align=right>Might be contaminated</td>" & vbCr & "<td align=right>" & Format(aclsRemedialDesign.Volume_MightBeMoreThanCriteria, "Fixed") & "</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "</tr>" & vbCr

                'Add a row for the totals.
                SummaryOutcome &= "<tr>" & vbCr & "<td>Total Volume To Remove</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "<td align=right>" & (Format(aclsRemedialDesign.TotalVolumeToRemove, "Fixed")) & "</td>" & vbCr & "</tr>" & vbCr
                ' TotalVolumeToRemove fills the total row above these subtotals as its own value,
                ' in the same way as the block counts.
                SummaryOutcome &= "<tr>" & vbCr & "<td align=right>Contaminanted</td>" & vbCr & "<td align=right>" & (Format(aclsRemedialDesign.Volume_FailsCriteria, "Fixed")) & "</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "</tr>" & vbCr
                SummaryOutcome &= "<tr>" & vbCr & "<td align=right>Might not be contaminated</td>" & vbCr & "<td align=right>" & (Format(aclsRemedialDesign.Volume_MightBeLessThanCriteria, "Fixed")) & "</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "</tr>" & vbCr
                SummaryOutcome &= "<tr>" & vbCr & "<td align=right>Overburden Volume</td>" & vbCr & "<td align=right>" & (Format(aclsRemedialDesign.Volume_Overburden, "Fixed")) & "</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "</tr>" & vbCr

                'Add the total mass.
                SummaryOutcome &= "<tr>" & vbCr & "<td>Total Contaminated Mass</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "<td align=right>" & (Format(aclsRemedialDesign.TotalContaminantedMassToRemove(), "Fixed")) & "</td>" & vbCr & "</tr>" & vbCr
                'Finish the table.
                SummaryOutcome &= "</table>" & vbCr & "</p>"
            ' The background comparison layout has no unaffected rows. It reports only what is
            ' removed, split into contaminated and overburden, for blocks and then volumes,
            ' followed by the mass.
            Case clsRemedialDesign.g_When_Using.Contaminated_Background

                'Add the top part of the table which lists the number of blocks.
                SummaryOutcome &= vbCr & "<tr>" & vbCr & "<td>Total Blocks To Remove</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "<td align=right>" & aclsRemedialDesign.TotalNumberOfBlocksToRemove & "</td>" & vbCr & "</tr>" & vbCr
                ' The contaminated count here comes from TotalNumberOfContaminatedBlocksToRemove,
                ' not from the pass/fail counters used in the criteria layout.
                SummaryOutcome &= "<tr>" & vbCr & "<td align=right>Contaminated Blocks</td>" & vbCr & "<td align=right>" & aclsRemedialDesign.TotalNumberOfContaminatedBlocksToRemove & "</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "</tr>" & vbCr
                SummaryOutcome &= "<tr>" & vbCr & "<td align=right>Overburden Blocks</td>" & vbCr & "<td align=right>" & aclsRemedialDesign.NumberOfBlocks_Overburden & "</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "</tr>" & vbCr

                'Do the volumes section.
                SummaryOutcome &= "<tr>" & vbCr & "<td>Total Volume</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "<td align=right>" & Format(aclsRemedialDesign.TotalVolumeToRemove, "Fixed") & "</td>" & vbCr & "</tr>" & vbCr
                SummaryOutcome &= "<tr>" & vbCr & "<td align=right>Contaminanted Volume</td>" & vbCr & "<td align=right>" & Format(aclsRemedialDesign.TotalVolumeOfContaminatedBlocksToRemove, "Fixed") & "</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "</tr>" & vbCr
                SummaryOutcome &= "<tr>" & vbCr & "<td align=right>Overburden Volume</td>" & vbCr & "<td align=right>" & (Format(aclsRemedialDesign.Volume_Overburden, "Fixed")) & "</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "</tr>" & vbCr

                'Add the total mass.
                SummaryOutcome &= "<tr>" & vbCr & "<td>Total Mass To Remove</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "<td align=right>" & (Format(aclsRemedialDesign.TotalContaminantedMassToRemove(), "Fixed")) & "</td>" & vbCr & "</tr>" & vbCr
                'Finish the table.
                SummaryOutcome &= "</table>" & vbCr & "</p>"
        End Select

        Exit Sub
ErrorHandler:
        SummaryOutcome = ""
    End Sub

#End Region
    ''' <summary>
    ''' Adds text to SummaryOutcome. When abClearFirst is set, the string first restarts at the
    ''' fixed prefix "Summary of Results: ". There is no error handler, so any failure reaches the
    ''' caller.
    ''' </summary>
    Public Sub AddSummaryOutcome(ByRef asTextToAdd As String, ByRef abClearFirst As Boolean)

        If abClearFirst Then
            SummaryOutcome = "Summary of Results: "
        End If

        SummaryOutcome = SummaryOutcome & asTextToAdd


    End Sub

    ''' <summary>
    ''' Joins the directory and the file name with exactly one backslash; a directory that already
    ''' ends in a backslash therefore yields a doubled separator.
    ''' </summary>
    Public Function FullTemporaryPathForExternalDocumentation() As String
        FullTemporaryPathForExternalDocumentation = TemporaryDirectoryForExternalDocumentation & "\" & TemporaryFileNameForExternalDocumentation
    End Function

    ''' <summary>
    ''' Returns the model-specific HTML: the LISA table when PictureID converts to 37, otherwise the
    ''' contents of slots 1 to 12 of msSpatialModelInformation concatenated in index order.
    ''' </summary>
    Public Function ModelSpecificParameters() As String

        Dim liPosition As Integer
        Dim lsReturnString As String = ""
        Dim lsPictureInformation As String = ""

        ' CInt raises an error for text that is not a number, and with no handler here that error
        ' reaches the caller.
        If CInt(PictureID) = 37 Then
            lsPictureInformation = msLISAModel
        Else

            ' Slot 0 is skipped, and empty slots add nothing. Models therefore appear in slot
            ' order rather than call order, and slot 12 must exist, which the ReDim to 12 in New
            ' and Clear guarantees.
            For liPosition = 1 To 12
                lsPictureInformation &= msSpatialModelInformation(liPosition)
            Next

        End If

        lsReturnString = lsPictureInformation
        ModelSpecificParameters = lsReturnString

    End Function

#Region "Spatial Model Information Methods"

    ''' <summary>
    ''' Maps EstimationOption to display text through the two ByRef outputs. Option 1 gives "Mean
    ''' Value" and "NA"; option 2 gives "Percentile Value" and the percentile as text, so 90 becomes
    ''' "90". Any other value leaves both outputs as the caller passed them.
    ''' </summary>
    Public Sub SetEstimationOptionAndValueStrings(ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef asEstimationOption As String, ByRef asEstimationOptionValue As String)

        If aclsGeospatialParameters.EstimationOption = 1 Then
            asEstimationOption = "Mean Value"
            asEstimationOptionValue = "NA"
        End If

        If aclsGeospatialParameters.EstimationOption = 2 Then
            asEstimationOption = "Percentile Value"
            ' CStr uses the current culture, so a fractional percentile shows that culture's
            ' decimal separator.
            asEstimationOptionValue = CStr(aclsGeospatialParameters.EstimationPercentile)
        End If

    End Sub

    ''' <summary>
    ''' Writes the ordinary kriging estimation option table into slot 3 of the model slots.
    ''' </summary>
    Public Sub AddSpatialModelInformationForOrdinaryKriging(ByRef aclsGeospatialParameters As clsGeospatialParameters)

        Dim lsEstimationOption As String
        Dim lsEstimationOptionValue As String

        ' The slot is reset before On Error is installed, so if the array has not been allocated
        ' the error reaches the caller instead of the handler.
        msSpatialModelInformation(3) = ""
        On Error GoTo ErrorHandler

        ' The two locals start as Nothing. For an estimation option other than 1 or 2 they stay
        ' that way, and both value cells render empty.
        SetEstimationOptionAndValueStrings(aclsGeospatialParameters, lsEstimationOption, lsEstimationOptionValue)
        msSpatialModelInformation(3) &= "<p>" & vbCr & "<b>Ordinary Kriging Options</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        msSpatialModelInformation(3) &= "<tr>" & vbCr & "<td>Parameter</td>" & vbCr & "<td>Value</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(3) &= "<tr>" & vbCr & "<td>Estimation Option</td>" & vbCr & "<td>" & lsEstimationOption & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(3) &= "<tr>" & vbCr & "<td>Estimation Option Value</td>" & vbCr & "<td>" & lsEstimationOptionValue & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(3) &= "</table>" & vbCr & "</p>"

        Exit Sub

ErrorHandler:
        msSpatialModelInformation(3) = ""
    End Sub

    ''' <summary>
    ''' Same layout as the ordinary kriging table but under the indicator kriging heading, stored in
    ''' slot 4; a failure empties only that slot.
    ''' </summary>
    Public Sub AddSpatialModelInformationForIndicatorKriging(ByRef aclsGeospatialParameters As clsGeospatialParameters)

        Dim lsEstimationOption As String
        Dim lsEstimationOptionValue As String
        msSpatialModelInformation(4) = ""

        On Error GoTo ErrorHandler

        SetEstimationOptionAndValueStrings(aclsGeospatialParameters, lsEstimationOption, lsEstimationOptionValue)
        msSpatialModelInformation(4) &= "<p>" & vbCr & "<b>Indicator Kriging Options</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        msSpatialModelInformation(4) &= "<tr>" & vbCr & "<td>Parameter</td>" & vbCr & "<td>Value</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(4) &= "<tr>" & vbCr & "<td>Estimation Option</td>" & vbCr & "<td>" & lsEstimationOption & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(4) &= "<tr>" & vbCr & "<td>Estimation Option Value</td>" & vbCr & "<td>" & lsEstimationOptionValue & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(4) &= "</table>" & vbCr & "</p>"

        Exit Sub

ErrorHandler:
        msSpatialModelInformation(4) = ""

    End Sub
    Public Sub AddSpatialModelInformationForNaturalNeighbor(ByRef aclsGeospatialParameters As clsGeospatialParameters)

    End Sub
    ''' <summary>
    ''' Writes a single-row table with the inverse distance power into slot 2.
    ''' </summary>
    Public Sub AddSpatialModelInformationForInverseDistance(ByRef aclsGeospatialParameters As clsGeospatialParameters)

        msSpatialModelInformation(2) = ""
        On Error GoTo ErrorHandler

        msSpatialModelInformation(2) &= "<p>" & vbCr & "<b>Inverse Distance Options</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        msSpatialModelInformation(2) &= "<tr>" & vbCr & "<td>Parameter</td>" & vbCr & "<td>Value</td>" & vbCr & "</tr>" & vbCr
        ' The power is concatenated directly, so its text form follows the property's own type and
        ' the current culture.
        msSpatialModelInformation(2) &= "<tr>" & vbCr & "<td>Distance Power</td>" & vbCr & "<td>" & aclsGeospatialParameters.InverseDistancePower & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(2) &= "</table>" & vbCr & "</p>"

        Exit Sub

ErrorHandler:
        msSpatialModelInformation(2) = ""
    End Sub

    ''' <summary>
    ''' Writes the X, Y and Z exaggeration factors used for nearest neighbor estimation into slot 1.
    ''' </summary>
    Public Sub AddSpatialModelInformationForNearestNeighbor(ByRef aclsGeospatialParameters As clsGeospatialParameters)

        msSpatialModelInformation(1) = ""
        On Error GoTo ErrorHandler

        msSpatialModelInformation(1) &= "<p>" & vbCr & "<b>Nearest Neighbor</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        msSpatialModelInformation(1) &= "<tr>" & vbCr & "<td>Parameter</td>" & vbCr & "<td>Value</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(1) &= "<tr>" & vbCr & "<td>X Exaggeration</td>" & vbCr & "<td>" & CStr(aclsGeospatialParameters.NearestNeighborExaggerations.X) & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(1) &= "<tr>" & vbCr & "<td>Y Exaggeration</td>" & vbCr & "<td>" & CStr(aclsGeospatialParameters.NearestNeighborExaggerations.Y) & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(1) &= "<tr>" & vbCr & "<td>Z Exaggeration</td>" & vbCr & "<td>" & CStr(aclsGeospatialParameters.NearestNeighborExaggerations.Z) & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(1) &= "</table>" & vbCr & "</p>"

        Exit Sub

ErrorHandler:
        msSpatialModelInformation(5) = ""
    End Sub
    ''' <summary>
    ''' Builds two tables in slot 9: the cokriging parameters, followed by a list of each helper
    ''' analyte by name.
    ''' </summary>
    Public Sub AddSpatialModelInformationForCokriging(ByRef aclsGeospatialParameters As clsGeospatialParameters)

        Dim lsCokrigingModel As String
        Dim lsDataTransformOption As String
        Dim lsEstimationOption As String
        Dim lsEstimationOptionValue As String
        Dim lsIntrinsicModelB As String
        Dim liPosition As Integer

        msSpatialModelInformation(9) = ""
        On Error GoTo ErrorHandler

        ' CokrigingModelOption 0 to 3 chooses the label. The linear model (1) shows "NA" for the
        ' intrinsic B value, while the other three show IntrinsicModelVariable. An unmatched
        ' option leaves both strings Nothing, so their cells render empty.
        Select Case aclsGeospatialParameters.CokrigingModelOption
            Case 0
                lsIntrinsicModelB = CStr(aclsGeospatialParameters.IntrinsicModelVariable)
                lsCokrigingModel = "Intrinsic Cokriging Model"
            Case 1
                lsCokrigingModel = "Linear Cokriging Model"
                lsIntrinsicModelB = "NA"
            Case 2
                lsCokrigingModel = "Markov I Model"
                lsIntrinsicModelB = CStr(aclsGeospatialParameters.IntrinsicModelVariable)
            Case 3
                lsCokrigingModel = "Markov II Model"
                lsIntrinsicModelB = CStr(aclsGeospatialParameters.IntrinsicModelVariable)
        End Select

        ' A transform option of 0 shows "None" and 1 shows the zero mean/unit variance label; any
        ' other value produces an empty cell.
        Select Case aclsGeospatialParameters.CokrigingDataTransformOption
            Case 0
                lsDataTransformOption = "None"
            Case 1
                lsDataTransformOption = "Zero Mean/Unit Variance"
        End Select

        ' Estimation strings are filled by the shared helper, so options other than 1 and 2 again
        ' leave those cells empty.
        SetEstimationOptionAndValueStrings(aclsGeospatialParameters, lsEstimationOption, lsEstimationOptionValue)
        msSpatialModelInformation(9) &= "<p>" & vbCr & "<b>Cokriging</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        msSpatialModelInformation(9) &= "<tr>" & vbCr & "<td>Parameter</td>" & vbCr & "<td>Value</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(9) &= "<tr>" & vbCr & "<td>Model</td>" & vbCr & "<td>" & lsCokrigingModel & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(9) &= "<tr>" & vbCr & "<td>Intrinsic Model B Balue</td>" & vbCr & "<td>" & lsIntrinsicModelB & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(9) &= "<tr>" & vbCr & "<td>Data Transform</td>" & vbCr & "<td>" & lsDataTransformOption & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(9) &= "<tr>" & vbCr & "<td>Estimation Option</td>" & vbCr & "<td>" & lsEstimationOption & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(9) &= "<tr>" & vbCr & "<td>Estimation Parameter</td>" & vbCr & "<td>" & lsEstimationOptionValue & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(9) &= "<tr>" & vbCr & "<td>Minimum Number of Helper Data</td>" & vbCr & "<td>" & aclsGeospatialParameters.MinimumNumberOfHelperData & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(9) &= "<tr>" & vbCr & "<td>Maximum Number of Helper Data </td>" & vbCr & "<td>" & aclsGeospatialParameters.MaximumNumberOfHelperData & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(9) &= "<tr>" & vbCr & "<td>Estimation Parameter </td>" & vbCr & "<td>" & lsEstimationOptionValue & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(9) &= "<tr>" & vbCr & "<td>Spatial Tolerance</td>" & vbCr & "<td>" & CStr(aclsGeospatialParameters.SpatialToleranceForCovariates) & "</td>" & vbCr & "</tr>" & vbCr

        msSpatialModelInformation(9) &= "<tr>" & vbCr & "<td>Number of Helper Data</td>" & vbCr & "<td>" & aclsGeospatialParameters.NumberOfCoAnalytes & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(9) &= "</table>" & vbCr & "</p>"

        msSpatialModelInformation(9) &= "<p>" & vbCr & "<b>Helper Data</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        msSpatialModelInformation(9) &= "<tr>" & vbCr & "<td>Name</td>" & vbCr & "</tr>" & vbCr

        ' Adds one row per co-analyte from 1 to NumberOfCoAnalytes. With zero the loop does not
        ' run and only the heading row remains. Any index that CoAnalyte rejects sends control to
        ' the handler, which empties slot 9.
        For liPosition = 1 To (aclsGeospatialParameters.NumberOfCoAnalytes)
            msSpatialModelInformation(9) &= "<tr>" & vbCr & "<td>" & aclsGeospatialParameters.CoAnalyte(liPosition) & "</td>" & vbCr & "</tr>" & vbCr
        Next

        msSpatialModelInformation(9) &= "</table>" & vbCr & "</p>"

        Exit Sub

ErrorHandler:
        msSpatialModelInformation(9) = ""
    End Sub
    ''' <summary>
    ''' Writes the stored model's result name into slot 6. If StoredSimpleModel or its
    ''' BasicParameters is Nothing, the property read raises an error and the handler clears the
    ''' slot.
    ''' </summary>
    Public Sub AddSpatialModelInformationForStoredModel(ByRef aclsGeospatialParameters As clsGeospatialParameters)

        msSpatialModelInformation(6) = ""
        On Error GoTo ErrorHandler

        msSpatialModelInformation(6) &= "<p>" & vbCr & "<b>Stored Model</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        msSpatialModelInformation(6) &= "<tr>" & vbCr & "<td>Parameter</td>" & vbCr & "<td>Value</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(6) &= "<tr>" & vbCr & "<td>Model</td>" & vbCr & "<td>" & aclsGeospatialParameters.StoredSimpleModel.BasicParameters.ModelResultsName & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(6) &= "</table>" & vbCr & "</p>"

        Exit Sub

ErrorHandler:
        msSpatialModelInformation(6) = ""
    End Sub
    ''' <summary>
    ''' Fills six ByRef strings: an option label and a parameter text for each of the lower, middle
    ''' and upper parts of the distribution.
    ''' </summary>
    Public Sub SetSimulationTailOptions(ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef asLowerTailOption As String, ByRef asMiddleTailOption As String, ByRef asUpperTailOption As String, ByRef asLowerTailParameter As String, ByRef asMiddleTailParameter As String, ByRef asUpperTailParameter As String)

        ' The labels come from TailOptionGivenTailID. The parameters use the same option ID, so a
        ' parameter is shown only for options that take one.
        asLowerTailOption = TailOptionGivenTailID(aclsGeospatialParameters.LowerTailSimulationOption)
        asMiddleTailOption = TailOptionGivenTailID(aclsGeospatialParameters.MiddleSimulationOption)
        asUpperTailOption = TailOptionGivenTailID(aclsGeospatialParameters.UpperTailSimulationOption)
        asLowerTailParameter = TailParameterGivenTailID(aclsGeospatialParameters.LowerTailSimulationOption, aclsGeospatialParameters.LowerTailSimulationParameter)
        asMiddleTailParameter = TailParameterGivenTailID(aclsGeospatialParameters.MiddleSimulationOption, aclsGeospatialParameters.MiddleSimulationParameter)
        asUpperTailParameter = TailParameterGivenTailID(aclsGeospatialParameters.UpperTailSimulationOption, aclsGeospatialParameters.UpperTailSimulationParameter)

    End Sub

    ''' <summary>
    ''' Only options 1 and 3 carry a numeric parameter, which is returned through CStr; for example,
    ''' option 1 with 2.5 gives "2.5". Options 0 and 2, and any other value, give "NA" because of
    ''' the default assigned first.
    ''' </summary>
    Public Function TailParameterGivenTailID(ByRef alTailID As Integer, ByRef adTailParameter As Double) As String

        TailParameterGivenTailID = "NA"
        Select Case (alTailID)

            Case 0
                TailParameterGivenTailID = "NA"


            Case 1
                TailParameterGivenTailID = CStr(adTailParameter)

            Case 2
                TailParameterGivenTailID = "NA"

            Case 3
                TailParameterGivenTailID = CStr(adTailParameter)

        End Select

    End Function

    ''' <summary>
    ''' Maps 0 to 3 onto Linear, Power, Tabulated and Hyperbolic. Any other ID returns the empty
    ''' default.
    ''' </summary>
    Public Function TailOptionGivenTailID(ByRef alTailID As Integer) As String

        TailOptionGivenTailID = ""
        Select Case (alTailID)

            Case 0
                TailOptionGivenTailID = "Linear"


            Case 1
                TailOptionGivenTailID = "Power"

            Case 2
                TailOptionGivenTailID = "Tabulated"

            Case 3
                TailOptionGivenTailID = "Hyperbolic"

        End Select

    End Function

    ''' <summary>
    ''' Writes the Gaussian simulation table into slot 7. The middle option strings are computed but
    ''' not shown; only the lower and upper tails appear, along with the highest and lowest
    ''' permitted simulated values.
    ''' </summary>
    Public Sub AddSpatialModelInformationForGaussianSimulation(ByRef aclsGeospatialParameters As clsGeospatialParameters)

        Dim lsLowerTailOption As String
        Dim lsMiddleTailOption As String
        Dim lsUpperTailOption As String
        Dim lsLowerTailParameter As String
        Dim lsMiddleTailParameter As String
        Dim lsUpperTailParameter As String

        msSpatialModelInformation(7) = ""
        On Error GoTo ErrorHandler

        ' All six output strings are filled before any row is written, so an unusual tail ID
        ' produces empty or "NA" cells rather than an error.
        SetSimulationTailOptions(aclsGeospatialParameters, lsLowerTailOption, lsMiddleTailOption, lsUpperTailOption, lsLowerTailParameter, lsMiddleTailParameter, lsUpperTailParameter)

        msSpatialModelInformation(7) &= "<p>" & vbCr & "<b>Gaussian Simulation Parameters</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        msSpatialModelInformation(7) &= "<tr>" & vbCr & "<td>Parameter</td>" & vbCr & "<td>Value</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(7) &= "<tr>" & vbCr & "<td>Number Of Simulations</td>" & vbCr & "<td>" & aclsGeospatialParameters.NumberOfSuccessfulGeostatisticalSimulations & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(7) &= "<tr>" & vbCr & "<td>Number Of Simulated Nodes To Use</td>" & vbCr & "<td>" & aclsGeospatialParameters.NumberOfSimulatedNodesToUse & "</td>" & vbCr & "</tr>" & vbCr

        ' The permitted bounds go through CStr, so their decimal separator follows the current
        ' culture.
        msSpatialModelInformation(7) &= "<tr>" & vbCr & "<td>Highest Permitted Simulation Value</td>" & vbCr & "<td>" & CStr(aclsGeospatialParameters.HighestPermittedSimulatedValue) & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(7) &= "<tr>" & vbCr & "<td>Lowest Permitted Simulation Value</td>" & vbCr & "<td>" & CStr(aclsGeospatialParameters.LowestPermittedSimulatedValue) & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(7) &= "<tr>" & vbCr & "<td>Lower Tail Option</td>" & vbCr & "<td>" & lsLowerTailOption & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(7) &= "<tr>" & vbCr & "<td>Lower Tail Parameter</td>" & vbCr & "<td>" & lsLowerTailParameter & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(7) &= "<tr>" & vbCr & "<td>Upper Tail Option</td>" & vbCr & "<td>" & lsUpperTailOption & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(7) &= "<tr>" & vbCr & "<td>Upper Tail Parameter</td>" & vbCr & "<td>" & lsUpperTailParameter & "</td>" & vbCr & "</tr>" & vbCr

        msSpatialModelInformation(7) &= "</table>" & vbCr & "</p>"

        Exit Sub

ErrorHandler:
        msSpatialModelInformation(7) = ""
    End Sub

    ''' <summary>
    ''' Appends the ecological dose table to RiskModelParameters without clearing it first and
    ''' without an error handler. Any error reaches the caller, and a later call to
    ''' AddRiskParameters discards this table.
    ''' </summary>
    Public Sub AddDoseModelParameters(ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters)

        ' Species, sex/age and selected pathways are read from the ecological parameters inside
        ' the With block and concatenated without conversion.
        With aclsEcologicalRiskParameters
            RiskModelParameters &= "<p>Ecological Dose Parameters<p><table border =" & Chr(34) & "1" & Chr(34) & ">" & _
            "<tr><td>Parameter</td><td>Value</td></tr>" & _
            "<tr><td>Species</td><td>" & .CommonSpeciesName & "</td></tr>" & _
            "<tr><td>Sex/Age</td><td>" & .SexAge & "</td></tr>" & _
            "<tr><td>Pathways Selected</td><td>" & .PathwayNamesSelected & "</td></tr></table>"
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds DecisionCriteria for one chemical: a main parameter table, followed by a per-layer
    ''' criteria table when depth variable thresholds are in use.
    ''' </summary>
    Public Sub AddRemedialDesignDecisionParameters(ByRef aclsRemedialDesign As clsRemedialDesign, ByRef alChemicalID As Integer, ByRef acolCurrentLayers As colLayer)

        Dim liPosition As Integer
        Dim lsDecisionTypeDescription As String
        Dim lsDecisionCriteriaTypeDescription As String
        Dim lsScale As String

        ' The reset happens before the handler is installed, so a failure anywhere below still
        ' leaves DecisionCriteria empty rather than holding older text.
        DecisionCriteria = ""

        On Error GoTo ErrorHandler

        ' Any decision scale other than Block is labelled Site.
        If aclsRemedialDesign.DecisionFrameworkScale = clsRemedialDesign.g_When_DecisionFrameworkScale_Options.Block Then
            lsScale = "Block"
        Else
            lsScale = "Site"
        End If

        ' With depth variable thresholds, the single criterion is replaced by a pointer to the
        ' per-layer table added below. Otherwise the goal's description and value are shown; a
        ' goal of 5 appears as "5".
        If aclsRemedialDesign.UseDepthVariableThresholds Then
            lsDecisionTypeDescription = "Depth variable criteria"
            lsDecisionCriteriaTypeDescription = "See table below"
        Else
            lsDecisionTypeDescription = aclsRemedialDesign.DecisionGoalDescription
            lsDecisionCriteriaTypeDescription = CStr(aclsRemedialDesign.TheSingleDecisionGoal)
        End If

        DecisionCriteria &= "<p>" & vbCr & "<b>Remedial Design</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        DecisionCriteria &= "<tr>" & vbCr & "<td>Parameter</td>" & vbCr & "<td>Value</td>" & vbCr & "</tr>" & vbCr
        DecisionCriteria &= "<tr>" & vbCr & "<td>Scale</td>" & vbCr & "<td>" & lsScale & "</td>" & vbCr & "</tr>" & vbCr
        ' The Decision Type row is the fixed text "Single Criteria" whichever threshold mode is
        ' active.
        DecisionCriteria &= "<tr>" & vbCr & "<td>Decision Type</td>" & vbCr & "<td>Single Criteria</td>" & vbCr & "</tr>" & vbCr
        DecisionCriteria &= "<tr>" & vbCr & "<td>Decision Description</td>" & vbCr & "<td>" & lsDecisionTypeDescription & "</td>" & vbCr & "</tr>" & vbCr
        DecisionCriteria &= "<tr>" & vbCr & "<td>Decision Criteria</td>" & vbCr & "<td>" & lsDecisionCriteriaTypeDescription & "</td>" & vbCr & "</tr>" & vbCr
        ' The uncertainty description is requested with the chemical ID. An error there empties
        ' the whole DecisionCriteria through the handler.
        DecisionCriteria &= "<tr>" & vbCr & "<td>Uncertainty Type</td>" & vbCr & "<td>" & aclsRemedialDesign.UncertaintyTypeDescription(alChemicalID) & "</td>" & vbCr & "</tr>" & vbCr
        DecisionCriteria &= "<tr>" & vbCr & "<td>Benching Angle</td>" & vbCr & "<td>" & aclsRemedialDesign.BenchingAngle & "</td>" & vbCr & "</tr>" & vbCr

        'Add calculate overburden boolean.
        DecisionCriteria &= "<tr>" & vbCr & "<td>Calculate Overburden</td>" & vbCr & "<td>" & CStr(aclsRemedialDesign.CalculateOverBurden()) & "</td>" & vbCr & "</tr>" & vbCr

        'Add density.
        DecisionCriteria &= "<tr>" & vbCr & "<td>Density Parameter</td>" & vbCr & "<td>" & aclsRemedialDesign.Density & "</td>" & vbCr & "</tr>" & vbCr

        ' The backfill row appears only at Site scale and shows the post-remediation concentration
        ' for this chemical.
        If aclsRemedialDesign.DecisionFrameworkScale = clsRemedialDesign.g_When_DecisionFrameworkScale_Options.Site Then
            DecisionCriteria &= "<tr>" & vbCr & "<td>Backfill Value</td>" & vbCr & "<td>" & CStr(aclsRemedialDesign.PostRemediationConcentration(alChemicalID)) & "</td>" & vbCr & "</tr>" & vbCr
        End If


        DecisionCriteria &= "</table>" & vbCr & "</p>"

        ' The depth table is written after the main table is closed, so the two appear as separate
        ' paragraphs.
        If aclsRemedialDesign.UseDepthVariableThresholds Then
            DecisionCriteria &= "<p>" & vbCr & "<b>Depth Variable Criteria</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
            DecisionCriteria &= "<tr>" & vbCr & "<td>Z Min</td>" & vbCr & "<td>Z Max</td>" & vbCr & "<td>Criteria</td>" & vbCr & "</tr>" & vbCr
            ' Adds one row per layer, from 1 to NumberOfLayers, giving the layer's Z range and
            ' DecisionThreshold.
            For liPosition = 1 To acolCurrentLayers.NumberOfLayers
                DecisionCriteria &= "<tr>" & vbCr & "<td>" & acolCurrentLayers.Layer(liPosition).ZMinimum & "</td>" & vbCr & "<td>" & _
                acolCurrentLayers.Layer(liPosition).ZMaximum & "</td>" & vbCr & "<td>" & acolCurrentLayers.Layer(liPosition).DecisionThreshold & "</td>" & vbCr & "</tr>" & vbCr
            Next
            DecisionCriteria &= "</table>" & vbCr & "</p>"
        End If
        Exit Sub

ErrorHandler:
        DecisionCriteria = ""
    End Sub
    ''' <summary>
    ''' Writes the indicator simulation table into slot 8. Unlike the Gaussian table, it includes
    ''' the middle option and parameter rows but leaves out the permitted value bounds.
    ''' </summary>
    Public Sub AddSpatialModelInformationForIndicatorSimulation(ByRef aclsGeospatialParameters As clsGeospatialParameters)
        Dim lsLowerTailOption As String
        Dim lsMiddleTailOption As String
        Dim lsUpperTailOption As String
        Dim lsLowerTailParameter As String
        Dim lsMiddleTailParameter As String
        Dim lsUpperTailParameter As String

        msSpatialModelInformation(8) = ""
        On Error GoTo ErrorHandler

        SetSimulationTailOptions(aclsGeospatialParameters, lsLowerTailOption, lsMiddleTailOption, lsUpperTailOption, lsLowerTailParameter, lsMiddleTailParameter, lsUpperTailParameter)

        msSpatialModelInformation(8) &= "<p>" & vbCr & "<b>Indicator Simulation Parameters</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        msSpatialModelInformation(8) &= "<tr>" & vbCr & "<td>Parameter</td>" & vbCr & "<td>Value</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(8) &= "<tr>" & vbCr & "<td>Number Of Simulations</td>" & vbCr & "<td>" & aclsGeospatialParameters.NumberOfSuccessfulGeostatisticalSimulations & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(8) &= "<tr>" & vbCr & "<td>Number Of Simulated Nodes To Use</td>" & vbCr & "<td>" & aclsGeospatialParameters.NumberOfSimulatedNodesToUse & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(8) &= "<tr>" & vbCr & "<td>Lower Tail Option</td>" & vbCr & "<td>" & lsLowerTailOption & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(8) &= "<tr>" & vbCr & "<td>Lower Tail Parameter</td>" & vbCr & "<td>" & lsLowerTailParameter & "</td>" & vbCr & "</tr>" & vbCr
        ' The middle part uses the same label and parameter mapping as the tails, through
        ' SetSimulationTailOptions.
        msSpatialModelInformation(8) &= "<tr>" & vbCr & "<td>Middle Option</td>" & vbCr & "<td>" & lsMiddleTailOption & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(8) &= "<tr>" & vbCr & "<td>Middle Parameter</td>" & vbCr & "<td>" & lsMiddleTailParameter & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(8) &= "<tr>" & vbCr & "<td>Upper Tail Option</td>" & vbCr & "<td>" & lsUpperTailOption & "</td>" & vbCr & "</tr>" & vbCr
        msSpatialModelInformation(8) &= "<tr>" & vbCr & "<td>Upper Tail Parameter</td>" & vbCr & "<td>" & lsUpperTailParameter & "</td>" & vbCr & "</tr>" & vbCr

        msSpatialModelInformation(8) &= "</table>" & vbCr & "</p>"

        Exit Sub

ErrorHandler:
        msSpatialModelInformation(8) = ""
    End Sub
#End Region

#Region "Create Variography Parameter Section"


    ''' <summary>
    ''' Appends one variography table for a cutoff to Variography, after emptying it when
    ''' abClearFirst is set. Nothing is added unless the major or the minor direction is
    ''' parameterized.
    ''' </summary>
    Public Sub AddVariographyParameters(ByRef aclsVariographyCutoff As clsVariographyCutoff, ByRef abClearFirst As Boolean)

        Dim lsPrimaryPlusSecondary As String
        Dim lsTitle As String
        Dim lsVariographyLine As clsVariographyDirection
        Dim lclsSADAConstants As New clsSADAConstants

        ' The reset runs before On Error is set, so it happens even when the cutoff later produces
        ' no table.
        If abClearFirst Then Variography = ""

        On Error GoTo ErrorHandler

        With aclsVariographyCutoff
            If .Major.IsParameterized Or .Minor.IsParameterized Then
                ' Identical IDs give a single contaminant name. Different IDs give a cross label
                ' such as "A/B", with both names looked up by ID in ContaminantNames.
                If aclsVariographyCutoff.PrimaryVariableID = aclsVariographyCutoff.SecondaryVariableID Then
                    lsPrimaryPlusSecondary = ContaminantNames(aclsVariographyCutoff.PrimaryVariableID)
                Else
                    lsPrimaryPlusSecondary = ContaminantNames(aclsVariographyCutoff.PrimaryVariableID) & "/" & ContaminantNames(aclsVariographyCutoff.SecondaryVariableID)
                End If


                ' Linear, normal score and zero mean transforms have fixed titles. Any other
                ' transform type falls to Case Else, is titled as an indicator transform, and has
                ' its cutoff value appended.
                Select Case .TransformType
                    Case lclsSADAConstants.g_When_TransformType_Options.Linear
                        lsTitle = lsPrimaryPlusSecondary & " Variography Parameters"
                    Case lclsSADAConstants.g_When_TransformType_Options.Normalize
                        lsTitle = lsPrimaryPlusSecondary & "  Variography Parameters for Normal Score Transformed Data"
                    Case lclsSADAConstants.g_When_TransformType_Options.ZeroMean
                        lsTitle = lsPrimaryPlusSecondary & "  Variography Parameters for Zero Mean/Unit Variance Transformed Data"
                    Case Else
                        lsTitle = lsPrimaryPlusSecondary & "  Variography Parameters for Indicator Transform = " & aclsVariographyCutoff.Cutoff
                End Select

                ' Emits a side-by-side table with one column for the major direction and one for
                ' the minor, covering lag settings, horizontal and vertical angles, tolerances and
                ' bandwidths.
                If .Major.IsParameterized Or .Minor.IsParameterized Then
                    Variography &= vbCr & "<p>" & vbCr & "<b>" & lsTitle & "</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Parameter</td>" & vbCr & "<td>Major</td>" & vbCr & "<td>Minor</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Caption </td>" & vbCr & "<td>" & .Major.Caption & "</td>" & vbCr & "<td>" & .Minor.Caption & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Lag Number</td>" & vbCr & "<td>" & .Major.LagNumber & "</td>" & vbCr & "<td>" & .Minor.LagNumber & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Lag Length</td>" & vbCr & "<td>" & .Major.LagLength & "</td>" & vbCr & "<td>" & .Minor.LagLength & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Lag Tolerance</td>" & vbCr & "<td>" & .Major.LagTolerance & "</td>" & vbCr & "<td>" & .Minor.LagTolerance & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Horizontal Angle</td>" & vbCr & "<td>" & .Major.HorizontalAngle & "</td>" & vbCr & "<td>" & .Minor.HorizontalAngle & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Horizontal Angle Tolerance</td>" & vbCr & "<td>" & .Major.HorizontalAngleTolerance & "</td>" & vbCr & "<td>" & .Minor.HorizontalAngleTolerance & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Horizontal Bandwidth</td>" & vbCr & "<td>" & .Major.HorizontalBandwidth & "</td>" & vbCr & "<td>" & .Minor.HorizontalBandwidth & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Vertical Angle</td>" & vbCr & "<td>" & .Major.ZAngle & "</td>" & vbCr & "<td>" & .Minor.ZAngle & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Vertical Angle Tolerance</td>" & vbCr & "<td>" & .Major.ZAngleTolerance & "</td>" & vbCr & "<td>" & .Minor.ZAngleTolerance & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Vertical Bandwidth</td>" & vbCr & "<td>" & .Major.ZBandwidth & "</td>" & vbCr & "<td>" & .Minor.ZBandwidth & "</td>" & vbCr & "</tr>" & vbCr
                    ' The "Use Only Selected Data" note under the table is taken from the major
                    ' direction only.
                    Variography &= "</table>" & vbCr & "<br>" & vbCr & "Use Only Selected Data = " & .Major.UseOnlySelectedData & vbCr & "</p><br>"
                Else
                    If .Major.IsParameterized Then
                        lsVariographyLine = .Major
                    End If
                    If .CorrelationSecond.IsComplete Then
                        lsVariographyLine = .Minor
                    End If

                    Variography &= vbCr & "<p>" & vbCr & "<b>" & lsTitle & "</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Parameter</td>" & vbCr & "<td>Value</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Caption </td>" & vbCr & "<td>" & lsVariographyLine.Caption & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Lag Number</td>" & vbCr & "<td>" & lsVariographyLine.LagNumber & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Lag Length</td>" & vbCr & "<td>" & lsVariographyLine.LagLength & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Lag Tolerance</td>" & vbCr & "<td>" & lsVariographyLine.LagTolerance & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Horizontal Angle</td>" & vbCr & "<td>" & lsVariographyLine.HorizontalAngle & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Horizontal Angle Tolerance</td>" & vbCr & "<td>" & lsVariographyLine.HorizontalAngleTolerance & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Horizontal Bandwidth</td>" & vbCr & "<td>" & lsVariographyLine.HorizontalBandwidth & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Vertical Angle</td>" & vbCr & "<td>" & lsVariographyLine.ZAngle & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Vertical Angle Tolerance</td>" & vbCr & "<td>" & lsVariographyLine.ZAngleTolerance & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "<tr>" & vbCr & "<td>Vertical Bandwidth</td>" & vbCr & "<td>" & lsVariographyLine.ZBandwidth & "</td>" & vbCr & "</tr>" & vbCr
                    Variography &= "</table>" & vbCr & "<br>" & vbCr & "Use Only Selected Data = " & lsVariographyLine.UseOnlySelectedData & vbCr & "</p><br>"
                End If

            End If


        End With

        Exit Sub

ErrorHandler:
        ' The handler empties all of Variography, including tables appended by earlier calls such
        ' as those made in AddFullIndicatorTransformVariographyParameters.
        Variography = ""
    End Sub

    ''' <summary>
    ''' The variography of every indicator cutoff of the set, one table each, in place of any
    ''' earlier content.
    ''' </summary>
    Public Sub AddFullIndicatorTransformVariographyParameters(ByRef aclsVariographySet As clsVariographySet)
        Dim llCutoff As Integer

        Variography = ""
        ' Clearing once and then passing False keeps every cutoff's table; with three cutoffs the
        ' result is three tables in cutoff order. An error in one cutoff empties the tables before
        ' it, but later cutoffs still append.
        For llCutoff = 1 To aclsVariographySet.IndicatorTransformCount
            AddVariographyParameters(aclsVariographySet.IndicatorTransform(llCutoff), False)
        Next llCutoff
    End Sub
#End Region


#Region "Create Correlation Modeling Parameter Section"

    ''' <summary>
    ''' Appends a correlation model table for a cutoff when the cutoff reports IsComplete. When
    ''' abClearFirst is set, CorrelationModel is emptied first.
    ''' </summary>
    Public Sub AddCorrelationModelingParameters(ByRef aclsVariographyCutoff As clsVariographyCutoff, ByRef abClearFirst As Boolean)

        Dim lsPrimaryPlusSecondary As String
        Dim lsTitle As String
        Dim lclsCorrelationStructure As clsCorrelationStructure
        Dim lclsSADAConstants As New clsSADAConstants

        If abClearFirst Then CorrelationModel = ""

        On Error GoTo ErrorHandler

        With aclsVariographyCutoff
            ' An incomplete cutoff appends nothing and leaves earlier tables intact. The title is
            ' built by the same ID and transform rules as the variography tables.
            If .IsComplete Then
                If aclsVariographyCutoff.PrimaryVariableID = aclsVariographyCutoff.SecondaryVariableID Then
                    lsPrimaryPlusSecondary = ContaminantNames(aclsVariographyCutoff.PrimaryVariableID)
                Else
                    lsPrimaryPlusSecondary = ContaminantNames(aclsVariographyCutoff.PrimaryVariableID) & "/" & ContaminantNames(aclsVariographyCutoff.SecondaryVariableID)
                End If

                Select Case .TransformType
                    Case lclsSADAConstants.g_When_TransformType_Options.Linear
                        lsTitle = lsPrimaryPlusSecondary & " Correlation Model"
                    Case lclsSADAConstants.g_When_TransformType_Options.Normalize
                        lsTitle = lsPrimaryPlusSecondary & " Correlation Model for Normal Score Transformed Data"
                    Case lclsSADAConstants.g_When_TransformType_Options.ZeroMean
                        lsTitle = lsPrimaryPlusSecondary & " Correlation Model for Zero Mean/Unit Variance Transformed Data"
                    Case Else
                        lsTitle = lsPrimaryPlusSecondary & " Correlation Model for Indicator Transform = " & aclsVariographyCutoff.Cutoff
                End Select

                ' When both structures are complete they are shown side by side, with the nugget
                ' below the table. Otherwise a single-column table shows whichever structure is
                ' complete.
                If .CorrelationFirst.IsComplete And .CorrelationSecond.IsComplete Then
                    CorrelationModel &= vbCr & "<p>" & vbCr & "<b>" & lsTitle & "</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Parameter</td>" & vbCr & "<td>First Correlation Model</td>" & vbCr & "<td>Second Correlation Model</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Model</td>" & vbCr & "<td>" & .CorrelationFirst.StructureName & "</td>" & vbCr & "<td>" & .CorrelationSecond.StructureName & "</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Major Range</td>" & vbCr & "<td>" & .CorrelationFirst.MajorRange & "</td>" & vbCr & "<td>" & .CorrelationSecond.MajorRange & "</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Minor Range</td>" & vbCr & "<td>" & .CorrelationFirst.MinorRange & "</td>" & vbCr & "<td>" & .CorrelationSecond.MinorRange & "</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Vertical Range</td>" & vbCr & "<td>" & .CorrelationFirst.ZRange & "</td>" & vbCr & "<td>" & .CorrelationSecond.ZRange & "</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Horizontal Angle</td>" & vbCr & "<td>" & .CorrelationFirst.HorizontalAngle & "</td>" & vbCr & "<td>" & .CorrelationSecond.HorizontalAngle & "</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Vertical Angle</td>" & vbCr & "<td>" & .CorrelationFirst.VerticalAngle & "</td>" & vbCr & "<td>" & .CorrelationSecond.VerticalAngle & "</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Rotational Angle</td>" & vbCr & "<td>" & .CorrelationFirst.RotationAboutMajorAxis & "</td>" & vbCr & "<td>" & .CorrelationSecond.RotationAboutMajorAxis & "</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Contribution</td>" & vbCr & "<td>" & .CorrelationFirst.Contribution & "</td>" & vbCr & "<td>" & .CorrelationSecond.Contribution & "</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "</table>" & vbCr & "<br>" & vbCr & "Nugget = " & .Nugget & vbCr & "</p><br>"
                Else


                    ' If neither structure is complete, lclsCorrelationStructure stays Nothing.
                    ' The first property read then raises an error, and the handler empties
                    ' CorrelationModel.
                    If .CorrelationFirst.IsComplete Then
                        lclsCorrelationStructure = .CorrelationFirst
                    End If
                    If .CorrelationSecond.IsComplete Then
                        lclsCorrelationStructure = .CorrelationSecond
                    End If


                    CorrelationModel &= vbCr & "<p>" & vbCr & "<b>" & lsTitle & "</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Parameter</td>" & vbCr & "<td>Correlation Model</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Model</td>" & vbCr & "<td>" & lclsCorrelationStructure.StructureName & "</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Major Range</td>" & vbCr & "<td>" & lclsCorrelationStructure.MajorRange & "</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Minor Range</td>" & vbCr & "<td>" & lclsCorrelationStructure.MinorRange & "</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Vertical Range</td>" & vbCr & "<td>" & lclsCorrelationStructure.ZRange & "</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Horizontal Angle</td>" & vbCr & "<td>" & lclsCorrelationStructure.HorizontalAngle & "</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Vertical Angle</td>" & vbCr & "<td>" & lclsCorrelationStructure.VerticalAngle & "</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Rotational Angle</td>" & vbCr & "<td>" & lclsCorrelationStructure.RotationAboutMajorAxis & "</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "<tr>" & vbCr & "<td>Contribution</td>" & vbCr & "<td>" & lclsCorrelationStructure.Contribution & "</td>" & vbCr & "</tr>" & vbCr
                    CorrelationModel &= "</table>" & vbCr & "<br>" & vbCr & "Nugget = " & .Nugget & vbCr & "</p><br>"
                End If
            End If

        End With

        Exit Sub

ErrorHandler:
        ' As with variography, this empties every correlation table appended so far, not just the
        ' current one.
        CorrelationModel = ""
    End Sub

    ''' <summary>
    ''' The correlation model of every indicator cutoff of the set, one table each, in place of any
    ''' earlier content.
    ''' </summary>
    Public Sub AddFullIndicatorTransformCorrelationModelingParameters(ByRef aclsVariographySet As clsVariographySet)
        Dim llCutoff As Integer

        CorrelationModel = ""
        ' Follows the same pattern as the variography loop: one reset, then one appended table per
        ' indicator cutoff, with False passed so that nothing is cleared in between.
        For llCutoff = 1 To aclsVariographySet.IndicatorTransformCount
            AddCorrelationModelingParameters(aclsVariographySet.IndicatorTransform(llCutoff), False)
        Next llCutoff
    End Sub
#End Region
#Region "SearchNeighborHoodInformation"
    ''' <summary>
    ''' Rebuilds the search neighborhood table from the three search radii, the orientation angles,
    ''' the minimum and maximum data counts, and the octant setting.
    ''' </summary>
    Public Sub AddPrimarySearchNeighborHoodInformation(ByRef aclsGeospatialParameters As clsGeospatialParameters)

        PrimarySearchNeighborHoodInformation = ""
        On Error GoTo ErrorHandler


        With aclsGeospatialParameters

            ' Plain assignment starts the string afresh, so the table never carries text from an
            ' earlier call.
            PrimarySearchNeighborHoodInformation = "<p>" & vbCr & "<b>Search Neighborhood</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
            PrimarySearchNeighborHoodInformation &= "<tr>" & vbCr & "<td>Parameter</td>" & vbCr & "<td>Value</td>" & vbCr & "</tr>" & vbCr
            PrimarySearchNeighborHoodInformation &= "<tr>" & vbCr & "<td>Major Search Radius</td>" & vbCr & "<td>" & CStr(.SearchRadiusAlongMajorAxis) & _
            "</td>" & vbCr & "</tr>" & vbCr
            PrimarySearchNeighborHoodInformation &= "<tr>" & vbCr & "<td>Minor Search Radius</td>" & vbCr & "<td>" & CStr(.SearchRadiusAlongMinorAxis) & _
            "</td>" & vbCr & "</tr>" & vbCr
            PrimarySearchNeighborHoodInformation &= "<tr>" & vbCr & "<td>Vertical Search Radius</td>" & vbCr & "<td>" & CStr(.VerticalSearchRadius) & _
            "</td>" & vbCr & "</tr>" & vbCr

            PrimarySearchNeighborHoodInformation &= "<tr>" & vbCr & "<td>Major Search Angle</td>" & vbCr & "<td>" & CStr(.MajorAxisHorizontalSearchAngle) & _
            "</td>" & vbCr & "</tr>" & vbCr
            PrimarySearchNeighborHoodInformation &= "<tr>" & vbCr & "<td>Vertical Dip Angle</td>" & vbCr & "<td>" & CStr(.MajorAxisVerticalSearchAngle) & _
            "</td>" & vbCr & "</tr>" & vbCr
            PrimarySearchNeighborHoodInformation &= "<tr>" & vbCr & "<td>Rotation About Major Axis</td>" & vbCr & "<td>" & CStr(.RotationAngleAboutMajorAxis) & _
            "</td>" & vbCr & "</tr>" & vbCr
            PrimarySearchNeighborHoodInformation &= "<tr>" & vbCr & "<td>Minimum Number Of Data</td>" & vbCr & "<td>" & .MinimumData & "</td>" & vbCr & "</tr>" & vbCr
            PrimarySearchNeighborHoodInformation &= "<tr>" & vbCr & "<td>Maximum Number Of Data</td>" & vbCr & "<td>" & .MaximumData & "</td>" & vbCr & "</tr>" & vbCr
            PrimarySearchNeighborHoodInformation &= "<tr>" & vbCr & "<td>Octant option</td>" & vbCr & "<td>" & .Octant & "</td>" & vbCr & "</tr>" & vbCr
            PrimarySearchNeighborHoodInformation &= "</table>" & vbCr & "</p>"
        End With

        Exit Sub

ErrorHandler:
        PrimarySearchNeighborHoodInformation = ""
    End Sub
#End Region
#Region "Add grid information"

    ''' <summary>
    ''' Keeps a Clone of the grid in GridDefinition and rebuilds the Grid table with the start, cell
    ''' size and cell count along easting and northing.
    ''' </summary>
    Public Sub AddGridInformation(ByRef aclsGridDefinition As clsGridDefinition)

        Grid = ""
        On Error GoTo ErrorHandler

        ' The Clone is stored before any text is written. If rendering then fails, Grid is emptied
        ' but GridDefinition keeps the new clone.
        GridDefinition = aclsGridDefinition.Clone

        Grid &= "<p>" & vbCr & "<b>Grid Definition</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        Grid &= "<tr>" & vbCr & "<td>&nbsp</td>" & vbCr & "<td>Start</td>" & vbCr & "<td>Size</td>" & vbCr & "<td>Number</td>" & vbCr & "</tr>" & vbCr
        Grid &= "<tr>" & vbCr & "<td>Easting</td>" & vbCr & "<td>" & aclsGridDefinition.Xbegin & "</td>" & vbCr & "<td>" & aclsGridDefinition.XSize _
        & "</td>" & vbCr & "<td>" & aclsGridDefinition.NumberOfX & "</td>" & vbCr & "</tr>" & vbCr
        Grid &= "<tr>" & vbCr & "<td>Northing</td>" & vbCr & "<td>" & aclsGridDefinition.Ybegin & "</td>" & vbCr & "<td>" & aclsGridDefinition.YSize _
        & "</td>" & vbCr & "<td>" & aclsGridDefinition.NumberOfY & "</td>" & vbCr & "</tr>" & vbCr
        Grid &= "</table>" & vbCr & "</p>"

        Exit Sub

ErrorHandler:
        Grid = ""
    End Sub

#End Region

#Region "AddRoseParameters"
    ''' <summary>
    ''' Appends a rose parameter table to Variography and keeps a Clone in RoseParameters.
    ''' Variography is not reset here, so a later reset by AddVariographyParameters with
    ''' abClearFirst, or by AddFullIndicatorTransformVariographyParameters, removes this table.
    ''' </summary>
    Public Sub AddRoseParametersToVariographyParameters(ByRef aclsRoseParameters As clsRoseParameters)

        On Error GoTo ErrorHandler

        ' Like the grid clone, this is stored before rendering and survives even if the handler
        ' later empties Variography.
        RoseParameters = aclsRoseParameters.Clone

        Variography &= vbCr & "<p>" & vbCr & "<b>Rose Parameters</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        Variography &= "<tr>" & vbCr & "<td>Parameter</td>" & vbCr & "<td>Value</td>" & vbCr & "</tr>" & vbCr
        Variography &= "<tr>" & vbCr & "<td>Horizontal Resolution</td>" & vbCr & "<td>" & aclsRoseParameters.NumberOfHorizontalLines & "</td>" & vbCr & "</tr>" & vbCr
        Variography &= "<tr>" & vbCr & "<td>Minimum Z Dip</td>" & vbCr & "<td>" & aclsRoseParameters.MinimumDip & "</td>" & vbCr & "</tr>" & vbCr
        Variography &= "<tr>" & vbCr & "<td>Maximum Z Dip</td>" & vbCr & "<td>" & aclsRoseParameters.MaximumDip & "</td>" & vbCr & "</tr>" & vbCr
        Variography &= "<tr>" & vbCr & "<td>Vertical Resolution</td>" & vbCr & "<td>" & aclsRoseParameters.NumberOfZIncrements & "</td>" & vbCr & "</tr>" & vbCr
        Variography &= "</table>" & vbCr & "</p>"

        Exit Sub

ErrorHandler:
        Variography = ""
    End Sub
#End Region

#Region "Add Risk Documentation"

    ''' <summary>
    ''' Prepares an empty temporary HTML file, then asks the external human health model to document
    ''' the chosen media, scenario, radionuclide and carcinogen IDs, pathways and toxicological
    ''' indexes.
    ''' </summary>
    Public Sub AcquireExternalDocumentationOfHumanHealthRisk(ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsMediaData As clsMediaData, ByRef alToxicologicalIndexesToDocument() As Integer)

        Dim loRiskModel As New FSERAv5.HumanHealthModel
        Dim lsFilename As String

        ' Every error in this method is ignored, including Kill on a file that does not exist yet
        ' and any failure inside SelfDocument, so the caller receives no sign of failure.
        On Error Resume Next

        lsFilename = FullTemporaryPathForExternalDocumentation()

        ' Deleting the file and then opening it for Output leaves an empty file at the path before
        ' the model is called.
        Kill(lsFilename)


        ' FreeFile supplies an unused file number, and the file is closed right away, so only the
        ' creation of the empty file matters.
        Dim fileNumber As Integer = FreeFile()
        FileOpen(fileNumber, lsFilename, OpenMode.Output)
        FileClose(fileNumber)

        With aclsRiskParameters
            ' The temporary directory appears both as the first output location and as the last
            ' argument, alongside the full file path built above.
            loRiskModel.SelfDocument(True, True, True, True, TemporaryDirectoryForExternalDocumentation, lsFilename, aclsMediaData.MediaId, .ScenarioId, .RadId, .CarcId, .PathwayId, .ComponentPathways, alToxicologicalIndexesToDocument, TemporaryDirectoryForExternalDocumentation)
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds DecisionCriteria as a name/value table of pooled criteria. When
    ''' adContaminantCriteria is Nothing, the field stays empty.
    ''' </summary>
    Public Sub AddPooledDecisionCriteria(ByRef asCriteriaName As String, ByRef alChemicalIdsToUse() As Integer, ByRef asContaminantNames() As String, ByRef adContaminantCriteria() As Double)

        Dim liPosition As Integer
        Dim lclsSADAConstants As New clsSADAConstants

        DecisionCriteria = ""
        On Error GoTo ErrorHandler
        ' Only the criteria array is tested. A Nothing ID or name array raises an error in the
        ' loop, and the handler empties the field.
        If Not (adContaminantCriteria Is Nothing) Then

            DecisionCriteria &= "<p>" & vbCr
            DecisionCriteria &= "<b>Criteria Values</b><br>" & vbCr
            DecisionCriteria &= "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
            DecisionCriteria &= "<tr>" & vbCr & "<td>Name</td>" & vbCr & "<td>Value</td>" & vbCr & "</tr>" & vbCr

            ' Runs from 1 to the upper bound of the ID array, so slot 0 is ignored. Names are
            ' looked up by chemical ID but criteria by position: IDs (_, 4, 7) give rows pairing
            ' name 4 with criterion 1 and name 7 with criterion 2.
            For liPosition = 1 To alChemicalIdsToUse.GetUpperBound(0)
                DecisionCriteria &= "<tr>" & vbCr & "<td>" & asContaminantNames(alChemicalIdsToUse(liPosition)) & _
                "</td>" & vbCr & "<td>" & adContaminantCriteria(liPosition) & "</td>" & vbCr & "</tr>" & vbCr
            Next
            DecisionCriteria &= "</table>" & vbCr & "</p>"
        End If


        lclsSADAConstants = Nothing
        Exit Sub

ErrorHandler:
        DecisionCriteria = ""

    End Sub
    ''' <summary>
    ''' Rebuilds RiskModelParameters from the descriptive texts of the risk parameters;
    ''' AddDoseModelParameters can extend the result afterwards.
    ''' </summary>
    Public Sub AddRiskParameters(ByRef aclsRiskParameters As clsRiskParameters)

        Dim lclsSADAConstants As New clsSADAConstants
        RiskModelParameters = ""
        On Error GoTo ErrorHandler


        RiskModelParameters &= "<p>" & vbCr & "<b>Risk Parameters</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        RiskModelParameters &= "<tr>" & vbCr & "<td>Parameter</td>" & vbCr & "<td>Value</td>" & vbCr & "</tr>" & vbCr
        RiskModelParameters &= "<tr>" & vbCr & "<td>Type</td>" & vbCr & "<td>" & aclsRiskParameters.RadDescription & "</td>" & vbCr & "</tr>" & vbCr
        RiskModelParameters &= "<tr>" & vbCr & "<td>Carcinogenic</td>" & vbCr & "<td>" & aclsRiskParameters.CarcinogenDescription & "</td>" & vbCr & "</tr>" & vbCr
        RiskModelParameters &= "<tr>" & vbCr & "<td>Age</td>" & vbCr & "<td>" & aclsRiskParameters.AgeDescription & "</td>" & vbCr & "</tr>" & vbCr
        RiskModelParameters &= "<tr>" & vbCr & "<td>Scenario</td>" & vbCr & "<td>" & aclsRiskParameters.ScenarioDescription & "</td>" & vbCr & "</tr>" & vbCr
        RiskModelParameters &= "<tr>" & vbCr & "<td>Pathway</td>" & vbCr & "<td>" & aclsRiskParameters.PathwayDescription & "</td>" & vbCr & "</tr>" & vbCr
        RiskModelParameters &= "</table>" & vbCr & "</p>"

        lclsSADAConstants = Nothing

        Exit Sub

ErrorHandler:
        RiskModelParameters = ""
    End Sub
#End Region

#Region "Add Screening And Probability Information"

    ''' <summary>
    ''' Writes the per-layer depth variable criteria into DecisionCriteria, or the decision goal
    ''' description when depth variable thresholds are not used.
    ''' </summary>
    Public Sub AddScreeningAndProbabilityInformation(ByRef acolCurrentLayers As colLayer, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef abClearFirst As Boolean)

        Dim liPosition As Integer

        If abClearFirst Then
            DecisionCriteria = ""
        End If


        On Error GoTo ErrorHandler
        With aclsRemedialDesign
            ' In the depth variable branch, the new table is appended after whatever abClearFirst
            ' left in place.
            If .UseDepthVariableThresholds Then
                DecisionCriteria &= "<p>" & vbCr & "<b>Depth Variable Criteria</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
                DecisionCriteria &= "<tr>" & vbCr & "<td>Z Min</td>" & vbCr & "<td>Z Max</td>" & vbCr & "<td>Criteria</td>" & vbCr & "</tr>" & vbCr
                For liPosition = 1 To acolCurrentLayers.NumberOfLayers
                    DecisionCriteria &= "<tr>" & vbCr & "<td>" & acolCurrentLayers.Layer(liPosition).ZMinimum & "</td>" & vbCr & "<td>" & _
                    acolCurrentLayers.Layer(liPosition).ZMaximum & "</td>" & vbCr & "<td>" & acolCurrentLayers.Layer(liPosition).DecisionThreshold & "</td>" & vbCr & "</tr>" & vbCr
                Next
                DecisionCriteria &= "</table>" & vbCr & "</p>"
            Else
                ' Uses = rather than &=, so any existing DecisionCriteria text is replaced, even
                ' text kept by passing False for abClearFirst.
                DecisionCriteria = "<p>" & vbCr & "Decision Description: " & aclsRemedialDesign.DecisionGoalDescription
            End If

        End With

        Exit Sub

ErrorHandler:
        DecisionCriteria = ""
    End Sub

#End Region

#Region "Add GIS Information to documentation"
    ''' <summary>
    ''' Rebuilds GISLayers with one row per GIS item: its file name without path, its escaped full
    ''' path, and a type label.
    ''' </summary>
    Public Sub AddGISInformation(ByRef acolGISInternals As colGISInternals)
        Dim liPosition As Integer
        Dim liLayerType As Integer
        Dim lclsSADAConstants As New clsSADAConstants
        Dim lsFileName As String

        GISLayers = ""
        On Error GoTo ErrorHandler

        ' With no items the field stays empty and no table is written.
        If acolGISInternals.Count = 0 Then Exit Sub

        GISLayers &= "<p>" & vbCr & "<b>GIS Layers</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        GISLayers &= "<tr>" & vbCr & "<td>Name</td>" & vbCr & "<td>File</td>" & vbCr & "<td>Type</td>" & vbCr & "</tr>" & vbCr

        For liPosition = 1 To acolGISInternals.Count
            ' Items are fetched by ID as a string, "1" through the count, which works only when
            ' the collection's IDs run in that sequence.
            lsFileName = acolGISInternals.ReturnItemGivenID(CStr(liPosition)).FileName

            ' &#92; is the HTML character reference for a backslash, so the path still displays
            ' unchanged.
            lsFileName = lsFileName.Replace("\", "&#92;")
            ' The Name column shows FileNameWithoutPath, and the File column shows the full path
            ' with its backslashes escaped.
            GISLayers &= "<tr>" & vbCr & "<td>" & acolGISInternals.ReturnItemGivenID(CStr(liPosition)).FileNameWithoutPath & _
             "</td>" & vbCr & "<td>" & lsFileName & "</td>" & vbCr

            liLayerType = acolGISInternals.ReturnItemGivenID(CStr(liPosition)).GISLayerType
            ' Each Case compares the layer type with a constant exposed on the item itself. A type
            ' that matches none adds no type cell, so that row ends one cell short.
            Select Case liLayerType
                Case acolGISInternals.ReturnItemGivenID(CStr(liPosition)).OrthoQuad
                    GISLayers &= "<td>Photo Overlay</td>" & vbCr
                Case acolGISInternals.ReturnItemGivenID(CStr(liPosition)).ShapeFile
                    GISLayers &= "<td>Shape File</td>" & vbCr
                Case acolGISInternals.ReturnItemGivenID(CStr(liPosition)).DataeXchangeFormat
                    GISLayers &= "<td>DXF</td>" & vbCr
                Case acolGISInternals.ReturnItemGivenID(CStr(liPosition)).SADAResult
                    GISLayers &= "<td>SADA Result</td>" & vbCr
            End Select

            GISLayers &= "</tr>" & vbCr
        Next

        GISLayers = GISLayers & "</table>" & vbCr & "</p>"

        Exit Sub

ErrorHandler:
        GISLayers = ""
    End Sub

#End Region

#Region "AddPolygonInformation"
    ''' <summary>
    ''' Rebuilds Polygons as a single table of every distinct polygon level across the layers,
    ''' sorted by name, with one row per edge of each polygon.
    ''' </summary>
    Public Sub AddPolygonInformation(ByRef acolLayers As colLayer, ByRef adbSADAFile As DAO.Database)

        Dim lclsLayer As clsLayer
        Dim lclsPolygonLevel As clsPolygonLevel
        Dim lclsPolygonStructure As clsPolygonStructure
        Dim lbFirst As Boolean

        Dim liLineNumber As Integer
        Dim liPolygonNumber As Integer
        Dim lbFoundInList As Boolean
        Dim liPosition As Integer
        Dim lasPolygonNames() As String
        Dim lsSortedPolygonNames() As String
        Dim lclsSADAConstants As New clsSADAConstants

        ' The reset happens before the handler is installed, so an error at any point leaves
        ' Polygons empty.
        Polygons = ""
        On Error GoTo ErrorHandler

        'Add all the polygon names to a list.
        'Polygon level can be empty on one or more layers but not on all.
        For Each lclsLayer In acolLayers

            'Only bother with this layer if it has polygons.
            lbFoundInList = True


            ' lbFoundInList stays True for a name not yet listed and turns False on a match, and
            ' only True adds the name. Layers with levels A, none, B, A therefore yield the list
            ' A, B.
            If Not (lclsLayer.PolygonLevel Is Nothing) Then

                'Need to know if the polygon is already in the list.
                For liPosition = 1 To liPolygonNumber
                    If lclsLayer.PolygonLevel.Name = lasPolygonNames(liPosition) Then
                        lbFoundInList = False
                        Exit For
                    End If
                Next

                'If not found in the list then add it.
                If lbFoundInList Then
                    ' ReDim Preserve grows the array by one each time and keeps existing names.
                    ' Indices start at 1, so slot 0 stays unused.
                    liPolygonNumber += 1
                    ReDim Preserve lasPolygonNames(liPolygonNumber)
                    lasPolygonNames(liPolygonNumber) = lclsLayer.PolygonLevel.Name
                End If

            End If

        Next

        'If polygons are present then add them to the data structure.
        If liPolygonNumber > 0 Then

            'Alphabetize the polygon names.
            SimpleAlphabetizeRoutine(adbSADAFile, lasPolygonNames, lsSortedPolygonNames)

            'Add the top part of the table.
            Polygons &= "<p>" & vbCr & "<b>Polygons</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
            ' The table has ten columns: design name, polygon name, type, shape, active flag, edge
            ' number, and each edge's start and end coordinates.
            Polygons &= "<tr>" & vbCr & "<td>Design Name</td>" & vbCr & "<td>Polygon Name</td>" & vbCr & "<td>Type</td>" & vbCr
            Polygons &= "<td>Shape</td>" & vbCr & "<td>Active</td>" & vbCr & "<td>Edge ID</td>" & vbCr & "<td>X Start</td>" & vbCr & "<td>Y Start</td>" & vbCr
            Polygons &= "<td>X End</td>" & vbCr & "<td>Y End</td>" & vbCr & "</tr>" & vbCr

            'Load the grid up.
            For liPosition = 1 To liPolygonNumber

                'Find the polygon level.
                For Each lclsLayer In acolLayers
                    ' Scans every layer for a level with the current sorted name. When several
                    ' layers share that name, the last match supplies the polygons.
                    If Not (lclsLayer.PolygonLevel Is Nothing) AndAlso lclsLayer.PolygonLevel.Name = lsSortedPolygonNames(liPosition) Then
                        lclsPolygonLevel = lclsLayer.PolygonLevel
                    End If
                Next


                With lclsPolygonLevel

                    ' Reset for each polygon level so that the design name is printed only on the
                    ' level's first row, with blank cells beneath it.
                    lbFirst = False

                    'For each polygon loop through the lines.
                    For Each lclsPolygonStructure In lclsPolygonLevel.CollectionOfPolygonsAtThisLevel

                        ' Writes one row per edge; a polygon with 4 lines yields rows numbered 1
                        ' to 4.
                        For liLineNumber = 1 To lclsPolygonStructure.NumberOfLines
                            'Write the line.
                            Polygons &= "<tr>" & vbCr
                            If Not (lbFirst) Then
                                Polygons &= "<td>" & lclsPolygonLevel.Name & "</td>" & vbCr
                                lbFirst = True
                            Else
                                Polygons &= "<td>&nbsp</td>" & vbCr
                            End If

                            ' Only the first edge carries the polygon name, inclusive/exclusive
                            ' type, shape and active flag. Later edges get four blank cells in
                            ' those columns to keep the ten-column layout.
                            If (liLineNumber = 1) Then
                                Polygons &= "<td>" & lclsPolygonStructure.Name & "</td>" & vbCr

                                If lclsPolygonStructure.Exclusionary Then
                                    Polygons &= "<td>Exclusive</td>" & vbCr
                                Else
                                    Polygons &= "<td>Inclusive</td>" & vbCr
                                End If

                                ' A style that matches none of the three cases adds no shape cell.
                                Select Case lclsPolygonStructure.Style
                                    Case lclsSADAConstants.g_When_PolygonStyle_Options.Polygon
                                        Polygons &= "<td>Polygon</td>" & vbCr
                                    Case lclsSADAConstants.g_When_PolygonStyle_Options.Ellipse
                                        Polygons &= "<td>Ellipse</td>" & vbCr
                                    Case lclsSADAConstants.g_When_PolygonStyle_Options.Rectangle
                                        Polygons &= "<td>Rectangle</td>" & vbCr
                                End Select

                                ' Exclude set to True is reported as not active ("NO"),
                                ' independently of the Exclusionary flag used for the type column.
                                If (lclsPolygonStructure.Exclude) Then
                                    Polygons &= "<td>NO</td>" & vbCr
                                Else
                                    Polygons &= "<td>YES</td>" & vbCr
                                End If


                            Else
                                Polygons &= "<td>&nbsp</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "<td>&nbsp</td>" & vbCr & "<td>&nbsp</td>" & vbCr
                            End If

                            'Now add in the line definitions.
                            Polygons &= "<td>" & liLineNumber & "</td>" & vbCr
                            ' Coordinates come from per-line indexed properties, start point first
                            ' and end point second.
                            Polygons &= "<td>" & lclsPolygonStructure.FirstX(liLineNumber) & "</td>" & vbCr
                            Polygons &= "<td>" & lclsPolygonStructure.FirstY(liLineNumber) & "</td>" & vbCr
                            Polygons &= "<td>" & lclsPolygonStructure.SecondX(liLineNumber) & "</td>" & vbCr
                            Polygons &= "<td>" & lclsPolygonStructure.SecondY(liLineNumber) & "</td>" & vbCr

                            Polygons &= "</tr>" & vbCr

                        Next liLineNumber
                    Next


                End With
            Next liPosition

            'Finish the table.
            Polygons &= "</table>" & vbCr & "</p>"

        End If

        Exit Sub

ErrorHandler:
        ' Empties the whole polygon table, so a failure on one polygon drops every polygon from
        ' the report.
        Polygons = ""
    End Sub

#End Region

#Region "Create Site Sections of the summary"

    ''' <summary>
    ''' Rebuilds SiteBoundaries as a table of easting and northing minimum and maximum values from
    ''' the spatial extent.
    ''' </summary>
    Public Sub AddSiteBoundaries(ByRef aclsSiteBoundaries As clsDataSpatialExtent)
        SiteBoundaries = ""
        On Error GoTo ErrorHandler


        With aclsSiteBoundaries
            SiteBoundaries &= "<p>" & vbCr & "<b>Site Extent</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
            SiteBoundaries &= "<tr>" & vbCr & "<td>&nbsp;</td>" & vbCr & "<td>Minimum</td>" & vbCr & "<td>Maximum</td>" & vbCr & "</tr>" & vbCr
            SiteBoundaries &= "<tr>" & vbCr & "<td>Easting</td>" & vbCr & "<td>" & CStr(.EastingMinimum) & "</td>" & vbCr & "<td>" & CStr(.EastingMaximum) & "</td>" & vbCr & "</tr>" & vbCr
            SiteBoundaries &= "<tr>" & vbCr & "<td>Northing</td>" & vbCr & "<td>" & CStr(.NorthingMinimum) & "</td>" & vbCr & "<td>" & CStr(.NorthingMaximum) & "</td>" & vbCr & "</tr>" & vbCr
            SiteBoundaries &= "</table>" & vbCr & "</p>"
        End With
        Exit Sub

ErrorHandler:
        SiteBoundaries = ""
    End Sub

#End Region


    ''' <summary>
    ''' Rebuilds VerticalLayers with one row per layer: the Z range, the Interpolate flag shown as
    ''' Active, the polygon level name or None, and the decision threshold.
    ''' </summary>
    Public Sub AddVerticalLayers(ByRef acolLayers As colLayer)

        Dim liPosition As Integer

        VerticalLayers = ""
        On Error GoTo ErrorHandler

        VerticalLayers &= "<p>" & vbCr & "<b>Vertical Layering Scheme</b><br>" & vbCr & "<table border=" & Chr(34) & "1" & Chr(34) & ">" & vbCr
        VerticalLayers &= "<tr>" & vbCr & "<td>From</td>" & vbCr & "<td>To</td>" & vbCr & "<td>Active</td>" & vbCr & "<td>Polygons</td>" & vbCr & "<td>Remedial Criteria</td>" & vbCr & "</tr>" & vbCr

        For liPosition = 1 To acolLayers.NumberOfLayers
            ' CStr of the Boolean Interpolate flag renders as "True" or "False".
            VerticalLayers &= "<tr><td>" & acolLayers.Layer(liPosition).ZMinimum & "</td><td>" & acolLayers.Layer(liPosition).ZMaximum & "</td><td>" & _
            CStr(acolLayers.Layer(liPosition).Interpolate) & "</td>"

            ' Layers without a polygon level show "None" instead of failing on a Nothing
            ' reference.
            If (Not (acolLayers.Layer(liPosition).PolygonLevel Is Nothing)) Then
                VerticalLayers &= "<td>" & acolLayers.Layer(liPosition).PolygonLevel.Name & "</td>"
            Else
                VerticalLayers &= "<td>" & "None" & "</td>"
            End If

            VerticalLayers &= "<td>" & acolLayers.Layer(liPosition).DecisionThreshold & "</td></tr>" & vbCr
        Next

        VerticalLayers &= "</table></p>"


        Exit Sub
ErrorHandler:
        VerticalLayers = ""
    End Sub

    ''' <summary>
    ''' Stores a Clone of the layers, then rebuilds the site extent, vertical layer and polygon
    ''' sections from them. Each of the three resets its own field, so their order does not matter.
    ''' </summary>
    Public Sub AddSiteInformationToTheResultDocumentation(ByRef acolLayers As colLayer, ByRef adbSADAFile As DAO.Database)

        ' There is no handler in this method, so an error in Clone or in reading SiteBoundary
        ' reaches the caller before any section is rebuilt.
        Layers = acolLayers.Clone
        AddSiteBoundaries(acolLayers.SiteBoundary)
        AddVerticalLayers(acolLayers)
        AddPolygonInformation(acolLayers, adbSADAFile)

    End Sub

    ''' <summary>
    ''' Appends a cross validation table to SummaryOutcome. The Mean Error row shows the Mean
    ''' property, and with no handler here any failure reaches the caller.
    ''' </summary>
    Public Sub AddCrossValidationToSummary(ByRef aclsCrossValidationInformation As clsCrossValidationInformation)

        Dim lsCrossValidationInformation As String

        lsCrossValidationInformation = "Cross Validation Summary" & "<p>" & vbCr & "<table border = " & Chr(34) & "1" & Chr(34) & ">" & vbCr & "<tr><td>Absolute Mean Error</td><td>" _
        & CStr(aclsCrossValidationInformation.AbsoluteMeanError) & "</td></tr>" & _
        "<tr><td>Mean Error</td><td>" & CStr(aclsCrossValidationInformation.Mean) & "</td></tr>" & _
        "<tr><td>Mean Squared Error</td><td>" & CStr(aclsCrossValidationInformation.MeanSquaredError) & "</td></tr>" & _
        "<tr><td>Number Of Unestimated Points</td><td>" & CStr(aclsCrossValidationInformation.UnestimatedPoints) & _
        "</td></tr></table>"

        ' The fragment is appended, not assigned, so it follows any summary text already present.
        SummaryOutcome &= "<p>" & lsCrossValidationInformation

    End Sub

    ''' <summary>
    ''' Stores a table of the LISA type and search radius in msLISAModel, which
    ''' ModelSpecificParameters returns only when PictureID converts to 37.
    ''' </summary>
    Public Sub AddLISAParametersToSpatialModel(ByRef aclsGeospatialParameters As clsGeospatialParameters)

        Dim lsLISAModel As String

        lsLISAModel = "LISA Model<p>" & vbCr & "<table border =" & Chr(34) & "1" & Chr(34) & ">" & vbCr & _
        "<tr><td>LISA TYPE</td><td>"

        'Geary's C, Moran's I and Ripleys K are the allowed types.
        Select Case aclsGeospatialParameters.LISAModelChoice
            ' Choice 1 is Moran's I, 2 is Ripley's K and 3 is Geary's C. Any other value leaves
            ' the type cell empty.
            Case 2
                lsLISAModel &= "Ripley's K"
            Case 1
                lsLISAModel &= "Moran's I"
            Case 3
                lsLISAModel &= "Geary's C"
        End Select

        lsLISAModel &= "</td></tr>" & vbCr & "<tr><td>Radius</td><td>" & CStr(aclsGeospatialParameters.LISASearchRadius) & "</td></tr></table>"

        ' The whole table is built in a local variable and assigned only at the end, replacing any
        ' earlier LISA text.
        msLISAModel = lsLISAModel

    End Sub

    ''' <summary>
    ''' Resets the report sections so the object can document another result. MapResult, PictureID,
    ''' ContaminantNames and the directory settings keep their values.
    ''' </summary>
    Public Sub Clear()

        msLISAModel = ""
        DataName = ""                       'Name of the association between source, contaminant and layer
        PictureTitle = ""                   'Name of the picture with units.
        SiteBoundaries = ""                 'The coordinatess of the site boundaries.
        VerticalLayers = ""                 'Information about vertical layers.
        Polygons = ""                       'Definition of the polygons
        Variography = ""
        CorrelationModel = ""
        PrimarySearchNeighborHoodInformation = ""
        Grid = ""
        DecisionCriteria = ""
        SampleDesign = ""
        ' RoseParameters, GridDefinition and Layers return to Nothing, so code that reads them
        ' after Clear must check for Nothing.
        RoseParameters = Nothing
        GISLayers = ""
        SummaryOutcome = ""
        RiskModelParameters = ""
        SecondarySearchNeighborHoodInformation = ""
        ' A new array of 13 slots (0 to 12) discards all model option text.
        ' ModelSpecificParameters reads up to slot 12, so this size must not shrink.
        ReDim msSpatialModelInformation(12)
        SampleDesignID = 0

        GridDefinition = Nothing
        Layers = Nothing

    End Sub

    ''' <summary>
    ''' Allocates the model slot array, then records the temporary documentation directory, a fixed
    ''' temporary file name and the risk image directory.
    ''' </summary>
    Public Sub New(ByRef asApplicationDirectory As String, ByRef asDirectoryLocationOfRiskImages As String)
        Dim lclsGeospatialConstants As New clsGeospatialConstants

        ' Without this allocation, every method that writes a model slot, and
        ' ModelSpecificParameters, would fail on a Nothing array.
        ReDim msSpatialModelInformation(12)
        TemporaryDirectoryForExternalDocumentation = asApplicationDirectory
        ' The file name is fixed, so every instance given the same application directory uses the
        ' same temporary file.
        TemporaryFileNameForExternalDocumentation = "sada_1123temp.html"
        DirectoryWhereRiskModelImagesAreStored = asDirectoryLocationOfRiskImages
    End Sub

    ''' <summary>
    ''' Records the design ID, hands SampleDesign to the documentation builder for that design, and
    ''' then replaces SummaryOutcome with the table of new sample locations.
    ''' </summary>
    Public Sub AddSamplingDesignParameters(ByRef aclsSamplingDesignParameters As clsSampleDesignParameters)

        'Add the sampling design ID.
        SampleDesignID = aclsSamplingDesignParameters.NewSampleDesignID

        'Need a collection of sampling design names and IDs.
        Dim lclsSamplingDesigns As clsSampleDesigns = mclsSADAConstants.SamplingDesigns

        'Create the description for the selected sample design.
        Select Case aclsSamplingDesignParameters.NewSampleDesignID

            ' IDs 1, 6, 21, 22 and 23, and any ID not listed, leave SampleDesign as it was,
            ' including text from an earlier design.
            Case 1
                'Nothing to do here.
            Case 5
                mclsSampleDesignDocumentation.AddAdaptiveFillDesign(aclsSamplingDesignParameters, SampleDesign)

            Case 25
                mclsSampleDesignDocumentation.AddTwoDimensionalHotSpotSearch_YouKnowProbability_YouKnowHotspot(aclsSamplingDesignParameters, SampleDesign)

            ' Five IDs share the rank design builder, which also receives the ID itself.
            Case 3, 14, 15, 27, 28
                mclsSampleDesignDocumentation.AddBasicRankDesign(aclsSamplingDesignParameters, SampleDesign, aclsSamplingDesignParameters.NewSampleDesignID)

            Case 12
                mclsSampleDesignDocumentation.AddTwoDimensionalHotSpotSearch_YouKnowGrid_YouKnowHotspot(aclsSamplingDesignParameters, SampleDesign)

            ' ID 18 uses the same hotspot builder as ID 25.
            Case 18
                mclsSampleDesignDocumentation.AddTwoDimensionalHotSpotSearch_YouKnowProbability_YouKnowHotspot(aclsSamplingDesignParameters, SampleDesign)

            Case 11
                mclsSampleDesignDocumentation.AddTwoDimensionalHotSpotSearch_YouKnowGrid_YouKnowProbability(aclsSamplingDesignParameters, SampleDesign)

            Case 6
                'Nothing to do here.
            Case 19
                mclsSampleDesignDocumentation.AddSimpleGridDesign(aclsSamplingDesignParameters, SampleDesign)

            Case 8
                mclsSampleDesignDocumentation.AddUnAlignedSimpleGridDesign(aclsSamplingDesignParameters, SampleDesign)

            Case 29
                mclsSampleDesignDocumentation.AddStandardGridDesign(aclsSamplingDesignParameters, SampleDesign)
            Case 30
                mclsSampleDesignDocumentation.AddUnalignedStandardGridDesign(aclsSamplingDesignParameters, SampleDesign)
            Case 7
                mclsSampleDesignDocumentation.AddSimpleRandomDesign(aclsSamplingDesignParameters, SampleDesign)

            Case 13
                mclsSampleDesignDocumentation.AddThreeDEllipGridDesign(aclsSamplingDesignParameters, SampleDesign)

            Case 9
                mclsSampleDesignDocumentation.AddThesholdRadial(aclsSamplingDesignParameters, SampleDesign)
            Case 26
                mclsSampleDesignDocumentation.AddMARSSIMDesign(aclsSamplingDesignParameters, SampleDesign)
            Case 22
                'Nothing to do here.
            Case 23
                'Nothing to do here.
            Case 21
                'Nothing to do here.
        End Select

        'Now whatever option was chosen, add in the table of new sample locations.
        SummaryOutcome = mclsSampleDesignDocumentation.CreateTableOfNewSampleLocations(aclsSamplingDesignParameters)
        lclsSamplingDesigns = Nothing
    End Sub
End Class
