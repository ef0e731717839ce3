' Builds vertical profiles, which are columns of values ordered by depth, from sample arrays or
' from a grid of estimated blocks. It also alphabetizes name lists through a temporary DAO table,
' builds default legends, reads custom decision criteria, and counts rows in comma-delimited
' files. Each profile routine first picks a location: a label match, the first sample in the
' current layer within a tolerance square of a click, or the grid block under a click. It then
' collects the matching entries into 1-based arrays and hands them to SortArraysByFirstArray, with
' depths passed first. All of the alphabetizing routines use a table named AlphabeticalNames, so
' each one deletes that table before building it and again after reading it. Custom criteria flow
' from DetermineValidCustomFields to a chooser form and then to ReadCustomCriteriaForPooledData.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports System.IO

Module modGeneral

    ''' <summary>
    ''' Collects every sample whose label, read from the metadata field asMetaFieldName, equals
    ''' asMetaFieldValue. The samples come from the parallel arrays adX, adY, adZ, adV and
    ''' abIncludeID, indexed 1 to alNumberOfData. They are copied into the core arrays at 1 to n,
    ''' which are then reordered with depths as the leading array. The routine reports n in
    ''' alNumberInThisCore and reports in abFoundAProfile whether any sample matched.
    ''' </summary>
    Sub ReturnVerticalProfileGivenMetaDataID(ByRef aclsDataQueryTools As clsDataQueryTools, _
                                     ByRef alChemicalID As Integer, _
                                     ByRef asMetaFieldName As String, _
                                     ByRef asMetaFieldValue As String, _
                                     ByRef alNumberOfData As Integer, _
                                     ByRef adX() As Double, _
                                     ByRef adY() As Double, _
                                     ByRef adZ() As Double, _
                                     ByRef adV() As Double, _
                                     ByRef abIncludeID() As Boolean, _
                                     ByRef adCoreHoleX() As Double, _
                                     ByRef adCoreHoleY() As Double, _
                                     ByRef adVerticalDepths() As Double, _
                                     ByRef adVerticalValues() As Double, _
                                     ByRef abCoreValueIncluded() As Boolean, _
                                     ByRef abFoundAProfile As Boolean, _
                                     ByRef aclsSADAConstants As clsSADAConstants, _
                                     ByRef alNumberInThisCore As Integer)

        Dim lData As Integer, lInArray As Integer, lOutArray As Integer
        Dim lAlphaSortField As Integer
        Dim lOmitID() As Integer
        Dim lInID() As Integer
        Dim lNumberInCurrentCore As Integer
        Dim dSortFieldOut() As Double
        Dim adVerticalOut() As Double
        Dim adCoreHoleXOut() As Double
        Dim adCoreHoleYOut() As Double
        Dim abOmitOut() As Boolean
        Dim abNotOmitOut As Boolean
        Dim abOmitDataID() As Boolean
        Dim sCoreHoleNames() As String
        Dim asOriginalNames() As String
        Dim lID As Integer
        Dim sOldNamesField As String

        ' Any failure jumps to PROC_ERR. That includes a label array shorter than alNumberOfData.
        ' PROC_ERR puts the label field back and reports that no profile was found.
        On Error GoTo PROC_ERR
        alNumberInThisCore = 0
        abFoundAProfile = False

        '------------------------------------------------------
        ' use the meta data field that is passed into this
        '   routine and return the names in an array rather
        '   than a collection
        '------------------------------------------------------
        sOldNamesField = aclsDataQueryTools.QueryParameters.LabelField
        ' The shared query parameters are switched to the metadata field only for the label query.
        ' The old field name was saved just before, so it can be restored both after the query and
        ' on the error path.
        aclsDataQueryTools.QueryParameters.LabelField = asMetaFieldName
        Call modDatabaseOperations.QueryTheDataForLabelsOnly(aclsDataQueryTools, _
            alChemicalID, _
            asOriginalNames, _
            aclsSADAConstants, _
            "", _
            False, _
            False)
        ' Restored right after the query, so later label queries made through the same
        ' aclsDataQueryTools still use the caller's label field.
        aclsDataQueryTools.QueryParameters.LabelField = sOldNamesField

        ' The four value arrays restart with only slot 0, which stays unused. Matches then fill
        ' them from index 1, and nothing from an earlier profile remains in them.
        ReDim adCoreHoleX(0)
        ReDim adCoreHoleY(0)
        ReDim adVerticalDepths(0)
        ReDim adVerticalValues(0)
        ' asOriginalNames is read at the same index as the sample arrays, so the label query must
        ' return names in the same 1-based order as adX through abIncludeID. For example, labels
        ' MW-1, MW-2, MW-1 with the value MW-1 give a core of two entries, taken from samples 1
        ' and 3.
        For lData = 1 To alNumberOfData
            If asOriginalNames(lData) = asMetaFieldValue Then
                lNumberInCurrentCore = lNumberInCurrentCore + 1
                ' Each array grows by one slot per match, so every upper bound always equals the
                ' number of matches found so far.
                ReDim Preserve adVerticalDepths(lNumberInCurrentCore)
                ReDim Preserve adVerticalValues(lNumberInCurrentCore)
                ReDim Preserve adCoreHoleX(lNumberInCurrentCore)
                ReDim Preserve adCoreHoleY(lNumberInCurrentCore)
                ReDim Preserve abCoreValueIncluded(lNumberInCurrentCore)
                adCoreHoleX(lNumberInCurrentCore) = adX(lData)
                adCoreHoleY(lNumberInCurrentCore) = adY(lData)
                adVerticalDepths(lNumberInCurrentCore) = adZ(lData)
                adVerticalValues(lNumberInCurrentCore) = adV(lData)
                abCoreValueIncluded(lNumberInCurrentCore) = abIncludeID(lData)
                abFoundAProfile = True
            End If
        Next lData
        ' Reported even when nothing matched, in which case it is zero.
        alNumberInThisCore = lNumberInCurrentCore

        ' Sorting runs only when there is at least one entry. Depths go in as the first array, and
        ' the outputs come back in the same order as the inputs were passed.
        If abFoundAProfile = True Then
            Call modGeneralModeling.SortArraysByFirstArray(adVerticalDepths, _
                                                          adVerticalValues, _
                                                          adCoreHoleX, _
                                                          adCoreHoleY, _
                                                          abCoreValueIncluded, _
                                                          True, _
                                                          dSortFieldOut, _
                                                          adVerticalOut, _
                                                          adCoreHoleXOut, _
                                                          adCoreHoleYOut, _
                                                          abOmitOut, _
                                                          lOmitID, _
                                                          abNotOmitOut)
            ' The caller's arrays are replaced by the reordered outputs. The omit list and the
            ' flag returned by the sort are not used here.
            adVerticalDepths = dSortFieldOut
            adVerticalValues = adVerticalOut
            adCoreHoleX = adCoreHoleXOut
            adCoreHoleY = adCoreHoleYOut
            abCoreValueIncluded = abOmitOut
        End If

PROC_EXIT:
        Exit Sub

' Puts back the saved label field, because the error may have struck between the switch and the
' restore.
PROC_ERR:
        aclsDataQueryTools.QueryParameters.LabelField = sOldNamesField
        abFoundAProfile = False
        GoTo PROC_EXIT

    End Sub

    ''' <summary>
    ''' Locates a sample in the current layer near the click, then gathers every sample at exactly
    ''' that easting and northing, at any depth, into a core, and reorders it by depth. Because the
    ''' map coordinates are Single, the call binds to the Single overload of the search. Unlike the
    ''' Double overload, this one keeps no assignment flags and returns no count.
    ''' </summary>
    Sub ReturnVerticalProfileGivenXYCoordinate(ByRef alNumberOfData As Integer, _
                    ByRef acolLayerDesigns As colLayerDesigns, _
                    ByRef adX() As Double, _
                    ByRef adY() As Double, _
                    ByRef adZ() As Double, _
                    ByRef adV() As Double, _
                    ByRef abIncludeID() As Boolean, _
                    ByRef adMapX As Single, _
                    ByRef adMapY As Single, _
                    ByRef adToleranceForDiscovery As Double, _
                    ByRef adCoreHoleX() As Double, _
                    ByRef adCoreHoleY() As Double, _
                    ByRef adVerticalDepths() As Double, _
                    ByRef adVerticalValues() As Double, _
                    ByRef abCoreValueIncluded() As Boolean, _
                    ByRef abFoundAProfile As Boolean)

        Dim lData As Integer
        Dim adClosestEasting As Double
        Dim adClosestNorthing As Double
        Dim lInArray As Integer, lOutArray As Integer
        Dim lCoreHoleNumber As Integer, lAssignedCoreHoleNumber As Integer, lNumberInCurrentCore As Integer
        Dim adSortFieldOut() As Double
        Dim adVerticalOut() As Double
        Dim adCoreHoleXOut() As Double
        Dim adCoreHoleYOut() As Double
        Dim lOmitID() As Integer
        Dim abOmitOut() As Boolean
        Dim abNotOmitOut As Boolean
        Dim sOldNamesField As String
        ' Supplies the missing-value sentinel used in the test below. The search routine fills its
        ' outputs from its own new instance of the same class.
        Dim lclsSADAConstants As New clsSADAConstants

        abFoundAProfile = False

        '------------------------------------------------------------------------------------------------------
        ' find coordinate based on current layer rather than what was read in from the data file.
        '   this is because we are now finding locations based on highlighted cells rather than
        '   true locations in the data.
        '------------------------------------------------------------------------------------------------------
        Call DetermineWhichDataPointWithinCurrentLayerIsClosestToClickEvent(alNumberOfData, _
                                                                            acolLayerDesigns, _
                                                                            adX, _
                                                                            adY, _
                                                                            adZ, _
                                                                            adMapX, _
                                                                            adMapY, _
                                                                            adToleranceForDiscovery, _
                                                                            adClosestEasting, _
                                                                            adClosestNorthing)

        ' we want to find the profile very tight to the grid nodes, not just
        '   a radius because our coordinates are not exact. so we return the exact easting
        '   and northing values and then look for them (tight match) in the data.
        If adClosestEasting <> lclsSADAConstants.MissingCalculatedValue Then
            ' This block is reached only when the search found a sample, because the search leaves
            ' both coordinates at the sentinel when no sample in the layer is close enough.
            lCoreHoleNumber = 0
            For lData = 1 To alNumberOfData
                ' Exact Double equality works here because the target coordinates were copied from
                ' adX and adY. For example, samples at (100,200,5), (100,200,10) and (100,201,5)
                ' with target (100,200) give a core of two entries, at depths 5 and 10.
                If adX(lData) = adClosestEasting Then
                    If adY(lData) = adClosestNorthing Then
                        lCoreHoleNumber = lCoreHoleNumber + 1
                        ReDim Preserve adVerticalDepths(lCoreHoleNumber)
                        ReDim Preserve adVerticalValues(lCoreHoleNumber)
                        ReDim Preserve adCoreHoleX(lCoreHoleNumber)
                        ReDim Preserve adCoreHoleY(lCoreHoleNumber)
                        ReDim Preserve abCoreValueIncluded(lCoreHoleNumber)
                        adCoreHoleX(lCoreHoleNumber) = adX(lData)
                        adCoreHoleY(lCoreHoleNumber) = adY(lData)
                        adVerticalDepths(lCoreHoleNumber) = adZ(lData)
                        adVerticalValues(lCoreHoleNumber) = adV(lData)
                        abCoreValueIncluded(lCoreHoleNumber) = abIncludeID(lData)
                        abFoundAProfile = True
                    End If
                End If
            Next lData

            ' When nothing matched, the output arrays are left exactly as the caller passed them,
            ' and abFoundAProfile stays False.
            If abFoundAProfile = True Then
                Call SortArraysByFirstArray(adVerticalDepths, _
                                            adVerticalValues, _
                                            adCoreHoleX, _
                                            adCoreHoleY, _
                                            abCoreValueIncluded, _
                                            True, _
                                            adSortFieldOut, _
                                            adVerticalOut, _
                                            adCoreHoleXOut, _
                                            adCoreHoleYOut, _
                                            abOmitOut, _
                                            lOmitID, _
                                            abNotOmitOut)
                ' The sorted copies replace the core arrays, so the caller receives them ordered
                ' as the sort returns them.
                adVerticalDepths = adSortFieldOut
                adVerticalValues = adVerticalOut
                adCoreHoleX = adCoreHoleXOut
                adCoreHoleY = adCoreHoleYOut
                abCoreValueIncluded = abOmitOut
            End If
        End If

' The routine has no error handler, so this label is reached only by falling through.
PROC_EXIT:
        Exit Sub

    End Sub

    ''' <summary>
    ''' Same search as the Single overload, with two differences. Samples already flagged in
    ''' abAlreadyAssignedToABorehole are skipped, and each sample taken into this core is flagged.
    ''' When a caller runs this for many clicks with the same flag array, each sample therefore
    ''' joins at most one core. The caller's output arrays are reused rather than reset, and the
    ''' count found comes back in alNumberInThisCore.
    ''' </summary>
    Sub ReturnVerticalProfileGivenXYCoordinate(ByRef alNumberOfData As Integer, _
                        ByRef acolLayerDesigns As colLayerDesigns, _
                        ByRef adX() As Double, _
                        ByRef adY() As Double, _
                        ByRef adZ() As Double, _
                        ByRef adV() As Double, _
                        ByRef abIncludeID() As Boolean, _
                        ByRef abAlreadyAssignedToABorehole() As Boolean, _
                        ByRef adMapX As Double, _
                        ByRef adMapY As Double, _
                        ByRef adToleranceForDiscovery As Double, _
                        ByRef adCoreHoleX() As Double, _
                        ByRef adCoreHoleY() As Double, _
                        ByRef adVerticalDepths() As Double, _
                        ByRef adVerticalValues() As Double, _
                        ByRef abCoreValueIncluded() As Boolean, _
                        ByRef abFoundAProfile As Boolean, _
                        ByRef alNumberInThisCore As Integer)

        Dim lData As Integer
        Dim adClosestEasting As Double
        Dim adClosestNorthing As Double
        Dim lInArray As Integer, lOutArray As Integer
        Dim lCoreHoleNumber As Integer, lNumberInCurrentCore As Integer, lAssignedCoreHoleNumber As Integer
        Dim lPreviousNumberOfCoreHoles As Integer
        Dim adSortFieldOut() As Double
        Dim adVerticalOut() As Double
        Dim adCoreHoleXOut() As Double
        Dim adCoreHoleYOut() As Double
        Dim lOmitID() As Integer
        Dim abOmitOut() As Boolean
        Dim abNotOmitOut As Boolean
        Dim lclsSADAConstants As New clsSADAConstants

        abFoundAProfile = False

        '------------------------------------------------------------------------------------------------------
        ' find coordinate based on current layer rather than what was read in from the data file.
        '   this is because we are now finding locations based on highlighted cells rather than
        '   true locations in the data.
        '------------------------------------------------------------------------------------------------------
        Call DetermineWhichDataPointWithinCurrentLayerIsClosestToClickEvent(alNumberOfData, _
                                                                            acolLayerDesigns, _
                                                                            adX, _
                                                                            adY, _
                                                                            adZ, _
                                                                            adMapX, _
                                                                            adMapY, _
                                                                            adToleranceForDiscovery, _
                                                                            adClosestEasting, _
                                                                            adClosestNorthing)

        ' Records how large the reused arrays already are. The other four arrays are written at
        ' the same indices, so they must be at least as long as adVerticalDepths. Passing Nothing
        ' starts from zero.
        If adVerticalDepths Is Nothing Then
            lPreviousNumberOfCoreHoles = 0
        Else
            lPreviousNumberOfCoreHoles = adVerticalDepths.GetUpperBound(0)
        End If

        ' we want to find the profile very tight to the grid nodes, not just
        '   a radius because our coordinates are not exact. so we return the exact easting
        '   and northing values and then look for them (tight match) in the data.
        If adClosestEasting <> lclsSADAConstants.MissingCalculatedValue Then
            For lData = 1 To alNumberOfData
                ' A sample claimed by an earlier call is not matched again, even when it sits at
                ' the same coordinates.
                If abAlreadyAssignedToABorehole(lData) = False Then
                    If adX(lData) = adClosestEasting Then
                        If adY(lData) = adClosestNorthing Then
                            lCoreHoleNumber = lCoreHoleNumber + 1
                            ' The caller's arrays are reused. They are enlarged when the count
                            ' passes their current upper bound and trimmed to the count before sorting.
                            If lCoreHoleNumber > lPreviousNumberOfCoreHoles Then
                                ReDim Preserve adVerticalDepths(lCoreHoleNumber)
                                ReDim Preserve adVerticalValues(lCoreHoleNumber)
                                ReDim Preserve adCoreHoleX(lCoreHoleNumber)
                                ReDim Preserve adCoreHoleY(lCoreHoleNumber)
                                ReDim Preserve abCoreValueIncluded(lCoreHoleNumber)
                            End If

                            adCoreHoleX(lCoreHoleNumber) = adX(lData)
                            adCoreHoleY(lCoreHoleNumber) = adY(lData)
                            adVerticalDepths(lCoreHoleNumber) = adZ(lData)
                            adVerticalValues(lCoreHoleNumber) = adV(lData)
                            abCoreValueIncluded(lCoreHoleNumber) = abIncludeID(lData)
                            ' Marks the sample in the caller's flag array, which carries over to
                            ' later calls.
                            abAlreadyAssignedToABorehole(lData) = True
                            abFoundAProfile = True
                        End If
                    End If
                End If
            Next lData

            ' Trimmed to exactly the count, so that slots left over from a previous, longer core
            ' are not sorted in. For example, a previous upper bound of 10 with 3 matches now
            ' trims every array to an upper bound of 3.
            If abFoundAProfile = True Then
                ReDim Preserve adVerticalDepths(lCoreHoleNumber)
                ReDim Preserve adVerticalValues(lCoreHoleNumber)
                ReDim Preserve adCoreHoleX(lCoreHoleNumber)
                ReDim Preserve adCoreHoleY(lCoreHoleNumber)
                ReDim Preserve abCoreValueIncluded(lCoreHoleNumber)
                Call SortArraysByFirstArray(adVerticalDepths, _
                                            adVerticalValues, _
                                            adCoreHoleX, _
                                            adCoreHoleY, _
                                            abCoreValueIncluded, _
                                            True, _
                                            adSortFieldOut, _
                                            adVerticalOut, _
                                            adCoreHoleXOut, _
                                            adCoreHoleYOut, _
                                            abOmitOut, _
                                            lOmitID, _
                                            abNotOmitOut)
                adVerticalDepths = adSortFieldOut
                adVerticalValues = adVerticalOut
                adCoreHoleX = adCoreHoleXOut
                adCoreHoleY = adCoreHoleYOut
                abCoreValueIncluded = abOmitOut
            End If
        End If
PROC_EXIT:
        ' Written at the exit label, so the count is returned on every path. It is 0 when the
        ' search found no sample or when every matching sample was already assigned.
        alNumberInThisCore = lCoreHoleNumber
        Exit Sub

    End Sub

    ''' <summary>
    ''' Converts the click into a block position, which gives the block's row and column, then
    ''' visits that same row and column in every layer. Each block is kept when it is included and
    ''' has a calculated estimate. The kept entries use the layer's interpolation point as depth and
    ''' are then reordered by depth.
    ''' </summary>
    Sub ReturnVerticalProfileGivenXYCoordinate(ByRef aclsGridDefinition As clsGridDefinition, _
                                            ByRef acolLayers As colLayer, _
                                            ByRef adEstimatedValues() As Double, _
                                            ByRef abIncludeBlock() As Boolean, _
                                            ByRef aclsSADAConstants As clsSADAConstants, _
                                            ByRef adMapX As Single, _
                                            ByRef adMapY As Single, _
                                            ByRef adCoreHoleX() As Double, _
                                            ByRef adCoreHoleY() As Double, _
                                            ByRef adVerticalDepths() As Double, _
                                            ByRef adVerticalValues() As Double, _
                                            ByRef abCoreValueIncluded() As Boolean, _
                                            ByRef abFoundAProfile As Boolean)
        '------------------------------------------------------------------------------------------------------
        ' DESCRIPTION:
        ' Find the column of blocks closest to the user's click event.
        '------------------------------------------------------------------------------------------------------
        ' uses the routine that sorts all appropriate vertical arrays
        '------------------------------------------------------------------------------------------------------
        Dim lBlock As Integer
        Dim lInArray As Integer, lOutArray As Integer
        Dim lCoreHoleNumber As Integer, lAssignedCoreHoleNumber As Integer
        Dim lLayer As Integer
        Dim adSortFieldOut() As Double
        Dim adVerticalOut() As Double
        Dim adCoreHoleXOut() As Double
        Dim adCoreHoleYOut() As Double
        Dim lOmitID() As Integer
        Dim abOmitOut() As Boolean
        Dim abNotOmitOut As Boolean
        Dim lBlockID As Integer
        Dim lFirstRowOfBlocks As Integer
        Dim lFirstColumnOfBlocks As Integer

        abFoundAProfile = False

        ' Returns the block number in the single-array numbering, together with the row and column
        ' of the block under the click.
        Call aclsGridDefinition.BlockLocationInSingleArrayGivenXAndYAndLayers(adMapX, _
                                                                              adMapY, _
                                                                              acolLayers, _
                                                                              lBlockID, _
                                                                              lFirstRowOfBlocks, _
                                                                              lFirstColumnOfBlocks)

        ' Only a positive block number leads to the layer walk. Any other value leaves
        ' abFoundAProfile False and the output arrays untouched.
        If lBlockID > 0 Then
            For lLayer = 1 To acolLayers.NumberOfLayers
                ' The block index for this layer comes from the layer, row and column.
                ' abIncludeBlock and adEstimatedValues are both indexed by it.
                lBlock = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(lLayer, lFirstRowOfBlocks, lFirstColumnOfBlocks)
                If abIncludeBlock(lBlock) = True Then
                    ' Blocks that hold the missing-calculation sentinel are left out, so a core
                    ' can have fewer entries than there are layers.
                    If adEstimatedValues(lBlock) <> aclsSADAConstants.MissingCalculatedValue Then
                        lCoreHoleNumber = lCoreHoleNumber + 1
                        ReDim Preserve adVerticalDepths(lCoreHoleNumber)
                        ReDim Preserve adVerticalValues(lCoreHoleNumber)
                        ReDim Preserve adCoreHoleX(lCoreHoleNumber)
                        ReDim Preserve adCoreHoleY(lCoreHoleNumber)
                        ReDim Preserve abCoreValueIncluded(lCoreHoleNumber)
                        ' Every entry gets the same node coordinates, taken with the clicked
                        ' column for X and the clicked row for Y.
                        adCoreHoleX(lCoreHoleNumber) = aclsGridDefinition.NodeXValueGivenColumnID(lFirstColumnOfBlocks)
                        adCoreHoleY(lCoreHoleNumber) = aclsGridDefinition.NodeYValueGivenColumnID(lFirstRowOfBlocks)
                        ' The layer's VerticalInterpolationPoint serves as the depth, so the later
                        ' sort orders the entries by that value per layer.
                        adVerticalDepths(lCoreHoleNumber) = acolLayers.Item(lLayer).VerticalInterpolationPoint
                        adVerticalValues(lCoreHoleNumber) = adEstimatedValues(lBlock)
                        ' This line is reached only when the block is included, so every stored
                        ' flag is True.
                        abCoreValueIncluded(lCoreHoleNumber) = abIncludeBlock(lBlock)
                        abFoundAProfile = True
                    End If
                End If
            Next lLayer
        End If

        ' With no block found or no usable layer, the caller's arrays are returned unchanged.
        If abFoundAProfile = True Then
            Call SortArraysByFirstArray(adVerticalDepths, _
                                        adVerticalValues, _
                                        adCoreHoleX, _
                                        adCoreHoleY, _
                                        abCoreValueIncluded, _
                                        True, _
                                        adSortFieldOut, _
                                        adVerticalOut, _
                                        adCoreHoleXOut, _
                                        adCoreHoleYOut, _
                                        abOmitOut, _
                                        lOmitID, _
                                        abNotOmitOut)
            adVerticalDepths = adSortFieldOut
            adVerticalValues = adVerticalOut
            adCoreHoleX = adCoreHoleXOut
            adCoreHoleY = adCoreHoleYOut
            abCoreValueIncluded = abOmitOut
        End If

PROC_EXIT:
        Exit Sub

    End Sub

    ''' <summary>
    ''' Picks a sample for a click. It walks the samples in index order and keeps only those whose
    ''' depth lies in the current layer. It returns the coordinates of the first one whose tolerance
    ''' square contains the click, so the result is the first qualifying sample, not necessarily the
    ''' nearest. When no sample qualifies, both outputs stay at the missing-calculation sentinel.
    ''' </summary>
    Sub DetermineWhichDataPointWithinCurrentLayerIsClosestToClickEvent(ByRef alNumberOfData As Integer, _
                        ByRef acolLayerDesigns As colLayerDesigns, _
                        ByRef adX() As Double, _
                        ByRef adY() As Double, _
                        ByRef adZ() As Double, _
                        ByRef adMapX As Double, _
                        ByRef adMapY As Double, _
                        ByRef adToleranceForDiscovery As Double, _
                        ByRef adClosestEasting As Double, _
                        ByRef adClosestNorthing As Double)

        Dim lCurrentSample As Integer
        Dim lInArray As Integer, lOutArray As Integer
        Dim lFirstSample As Integer, lSecondSample As Integer
        Dim ldMinEasting As Double, ldMaxEasting As Double
        Dim ldMinNorthing As Double, ldMaxNorthing As Double
        Dim llNumberWithinRadius As Integer
        Dim sOriginalNames() As String
        Dim lOldNamesField As String
        Dim adSortFieldOut() As Double
        Dim adVerticalOut() As Double
        Dim alCorrespondingTableIndexArray() As Integer
        Dim adCoreHoleXOut() As Double
        Dim adCoreHoleYOut() As Double
        Dim lTempOldDimensionSize As Integer, lTempNewDimensionSize As Integer
        Dim lOmitID() As Integer
        Dim abOmitOut() As Boolean
        Dim abNotOmitOut() As Boolean
        Dim abIsWithinTheCurrentLayer As Boolean
        Dim ldCurrentLayerMaximum As Double
        Dim ldCurrentLayerMinimum As Double
        Dim ldCurrentLayerThickness As Double
        Dim abOk As Boolean
        Dim lclsSADAConstants As New clsSADAConstants

        ' These sentinel values are what callers test to detect that nothing was found.
        adClosestEasting = lclsSADAConstants.MissingCalculatedValue
        adClosestNorthing = lclsSADAConstants.MissingCalculatedValue

        'To estimate the current elevation of the gridnode, use the layer's ZMaximum, ZMinimum and ZThickness
        ldCurrentLayerMaximum = acolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.ZMaximum
        ldCurrentLayerMinimum = acolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.ZMinimum
        ldCurrentLayerThickness = acolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.ZThickness

        For lCurrentSample = 1 To alNumberOfData
            abIsWithinTheCurrentLayer = False
            ' A layer with zero thickness holds only samples whose depth equals its minimum
            ' exactly. Any other layer uses a half-open range. For example, with minimum 0 and
            ' maximum 5, depths 0 and 4.99 belong to it but 5 does not.
            If ldCurrentLayerThickness = 0 Then
                If adZ(lCurrentSample) = ldCurrentLayerMinimum Then abIsWithinTheCurrentLayer = True
            Else
                If adZ(lCurrentSample) >= ldCurrentLayerMinimum Then
                    If adZ(lCurrentSample) < ldCurrentLayerMaximum Then abIsWithinTheCurrentLayer = True
                End If
            End If

            If abIsWithinTheCurrentLayer = True Then
                ' The test box is a square reaching adToleranceForDiscovery on each side of the
                ' sample, with inclusive edges. For example, with tolerance 2 and a sample at
                ' (10,10), a click at (11.5,8) is accepted, while a click at (12.1,10) is not.
                ldMinEasting = adX(lCurrentSample) - adToleranceForDiscovery
                ldMaxEasting = adX(lCurrentSample) + adToleranceForDiscovery
                ldMinNorthing = adY(lCurrentSample) - adToleranceForDiscovery
                ldMaxNorthing = adY(lCurrentSample) + adToleranceForDiscovery
                If adMapX >= ldMinEasting Then
                    If adMapX <= ldMaxEasting Then
                        If adMapY >= ldMinNorthing Then
                            If adMapY <= ldMaxNorthing Then
                                adClosestEasting = adX(lCurrentSample)
                                adClosestNorthing = adY(lCurrentSample)
                                ' Stops at the first hit, so when tolerance squares overlap, the
                                ' sample with the lower index wins.
                                Exit For
                            End If
                        End If
                    End If
                End If
            End If
        Next lCurrentSample

    End Sub

    ''' <summary>
    ''' The same search for Single click coordinates. Each Single is widened to Double in the
    ''' comparisons, so the layer test and the square test behave exactly as in the other overload.
    ''' </summary>
    Sub DetermineWhichDataPointWithinCurrentLayerIsClosestToClickEvent(ByRef alNumberOfData As Integer, _
                        ByRef acolLayerDesigns As colLayerDesigns, _
                        ByRef adX() As Double, _
                        ByRef adY() As Double, _
                        ByRef adZ() As Double, _
                        ByRef adMapX As Single, _
                        ByRef adMapY As Single, _
                        ByRef adToleranceForDiscovery As Double, _
                        ByRef adClosestEasting As Double, _
                        ByRef adClosestNorthing As Double)

        Dim lCurrentSample As Integer
        Dim lFirstSample As Integer, lSecondSample As Integer
        Dim ldMinEasting As Double, ldMaxEasting As Double
        Dim ldMinNorthing As Double, ldMaxNorthing As Double
        Dim llNumberWithinRadius As Integer
        Dim lTempOldDimensionSize As Integer, lTempNewDimensionSize As Integer
        Dim abIsWithinTheCurrentLayer As Boolean
        Dim ldCurrentLayerMaximum As Double
        Dim ldCurrentLayerMinimum As Double
        Dim ldCurrentLayerThickness As Double
        Dim abOk As Boolean
        Dim lclsSADAConstants As New clsSADAConstants

        adClosestEasting = lclsSADAConstants.MissingCalculatedValue
        adClosestNorthing = lclsSADAConstants.MissingCalculatedValue

        'To estimate the current elevation of the gridnode, use the layer's ZMaximum, ZMinimum and ZThickness
        ldCurrentLayerMaximum = acolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.ZMaximum
        ldCurrentLayerMinimum = acolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.ZMinimum
        ldCurrentLayerThickness = acolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.ZThickness

        ' Uses the same layer rule as the Double overload: exact equality for a zero-thickness
        ' layer, and the minimum included and the maximum excluded otherwise.
        For lCurrentSample = 1 To alNumberOfData
            abIsWithinTheCurrentLayer = False
            If ldCurrentLayerThickness = 0 Then
                If adZ(lCurrentSample) = ldCurrentLayerMinimum Then abIsWithinTheCurrentLayer = True
            Else
                If adZ(lCurrentSample) >= ldCurrentLayerMinimum Then
                    If adZ(lCurrentSample) < ldCurrentLayerMaximum Then abIsWithinTheCurrentLayer = True
                End If
            End If
            If abIsWithinTheCurrentLayer = True Then
                ldMinEasting = adX(lCurrentSample) - adToleranceForDiscovery
                ldMaxEasting = adX(lCurrentSample) + adToleranceForDiscovery
                ldMinNorthing = adY(lCurrentSample) - adToleranceForDiscovery
                ldMaxNorthing = adY(lCurrentSample) + adToleranceForDiscovery
                If adMapX >= ldMinEasting Then
                    If adMapX <= ldMaxEasting Then
                        If adMapY >= ldMinNorthing Then
                            If adMapY <= ldMaxNorthing Then
                                adClosestEasting = adX(lCurrentSample)
                                adClosestNorthing = adY(lCurrentSample)
                                Exit For
                            End If
                        End If
                    End If
                End If
            End If
        Next lCurrentSample

    End Sub

    ''' <summary>
    ''' Writes the included contaminants of one media, as name and ID pairs, into a temporary table.
    ''' It reads them back ordered by name and returns two parallel 1-based arrays: the sorted names
    ''' and the contaminant IDs that go with them. The table is dropped at the end.
    ''' </summary>
    Sub AlphabetizeContaminantNamesForGivenMedia(ByRef abContaminantShouldBeIncluded() As Boolean, _
                                                            ByRef adbSADAFile As DAO.Database, _
                                                            ByRef alNumberOfMediaContaminants As Integer, _
                                                            ByRef alMediaTypeContaminantArray(,) As Integer, _
                                                            ByRef alMediaId As Integer, _
                                                            ByRef asContaminantNames() As String, _
                                                            ByRef asAlphabetizedNames() As String, _
                                                            ByRef alTableIndexersCorrespondingToAlphabetizedNames() As Integer)

        Dim lDataCounter As Integer
        Dim lSortedDataCounter As Integer
        Dim lNumberOfElements As Integer
        Dim tdfNewTable As DAO.TableDef
        Dim fldNewField As DAO.Field
        Dim strSqlStatementForAlphabetizingNames As String
        Dim rstAlphabetizedTable As DAO.Recordset

        ' Every failure in this routine is passed over silently, including the first delete when
        ' the table does not exist yet.
        On Error Resume Next

        ' Removes any copy left behind by an earlier or failed run, so that the create that
        ' follows can succeed. The refresh makes the collection match the database.
        adbSADAFile.TableDefs.Delete("AlphabeticalNames")
        adbSADAFile.TableDefs.Refresh()
        ' Define a new table named AlphabeticalNames with two fields, 
        ' Name and Id.

        tdfNewTable = adbSADAFile.CreateTableDef("AlphabeticalNames")
        ' The table has only two fields, so each sorted name keeps its contaminant ID beside it.
        fldNewField = tdfNewTable.CreateField("Name", DAO.DataTypeEnum.dbText)
        tdfNewTable.Fields.Append(fldNewField)
        fldNewField = tdfNewTable.CreateField("ID", DAO.DataTypeEnum.dbLong)
        tdfNewTable.Fields.Append(fldNewField)
        adbSADAFile.TableDefs.Append(tdfNewTable)
        adbSADAFile.TableDefs.Refresh()

        lNumberOfElements = 0
        tdfNewTable = Nothing
        rstAlphabetizedTable = adbSADAFile.OpenRecordset("AlphabeticalNames")

        ' add the names that need to be alphabetized
        For lDataCounter = 1 To alNumberOfMediaContaminants
            ' Row alMediaId of the media table gives the contaminant ID at position lDataCounter.
            ' The inclusion flag and the name are both looked up by that ID, not by position.
            If abContaminantShouldBeIncluded(alMediaTypeContaminantArray(alMediaId, lDataCounter)) = True Then
                lNumberOfElements = lNumberOfElements + 1
                rstAlphabetizedTable.AddNew()
                rstAlphabetizedTable.Fields("Name").Value = asContaminantNames(alMediaTypeContaminantArray(alMediaId, lDataCounter))
                rstAlphabetizedTable.Fields("ID").Value = alMediaTypeContaminantArray(alMediaId, lDataCounter)
                rstAlphabetizedTable.Update()
            End If
        Next lDataCounter

        rstAlphabetizedTable.Close()
        rstAlphabetizedTable = Nothing

        ' Sized to the number of rows written. Slot 0 is not used, and sorted rows fill from 1.
        ReDim asAlphabetizedNames(lNumberOfElements)
        ReDim alTableIndexersCorrespondingToAlphabetizedNames(lNumberOfElements)

        ' The ordering comes from the database's own text sorting on Name, not from .NET string
        ' comparison.
        strSqlStatementForAlphabetizingNames = "Select * from [AlphabeticalNames] Order by Name"
        rstAlphabetizedTable = adbSADAFile.OpenRecordset(strSqlStatementForAlphabetizingNames)

        ' With an empty table, the error raised by MoveFirst is skipped, EOF is already true, and
        ' the arrays keep only their empty slot 0.
        rstAlphabetizedTable.MoveFirst()
        lSortedDataCounter = 0
        Do Until rstAlphabetizedTable.EOF
            lSortedDataCounter = lSortedDataCounter + 1
            asAlphabetizedNames(lSortedDataCounter) = rstAlphabetizedTable.Fields("Name").Value
            alTableIndexersCorrespondingToAlphabetizedNames(lSortedDataCounter) = rstAlphabetizedTable.Fields("ID").Value
            rstAlphabetizedTable.MoveNext()
        Loop
        rstAlphabetizedTable.Close()
        rstAlphabetizedTable = Nothing

        ' Dropped so the next alphabetizing call, which uses the same table name, starts from an
        ' empty schema.
        adbSADAFile.TableDefs.Delete("AlphabeticalNames")
        adbSADAFile.TableDefs.Refresh()

    End Sub

    ''' <summary>
    ''' Sorts a plain 1-based name list through the same temporary table and returns only the names.
    ''' Each name's original position goes into ID but is not read back.
    ''' </summary>
    Sub SimpleAlphabetizeRoutine(ByRef adbSADAFile As DAO.Database, _
                                  ByRef asNamesToAlphabetize() As String, _
                                 ByRef asAlphabetizedNames() As String)

        Dim lDataCounter As Integer
        Dim lSortedDataCounter As Integer
        Dim lNumberOfElements As Integer
        Dim tdfNewTable As DAO.TableDef
        Dim fldNewField As DAO.Field
        Dim strSqlStatementForAlphabetizingNames As String
        Dim rstAlphabetizedTable As DAO.Recordset

        ' With errors skipped, the Err.Number check that follows is the only place a failure is
        ' acted on.
        On Error Resume Next

        ' An array set to Nothing makes UBound fail, so the routine exits and leaves
        ' asAlphabetizedNames as it was. For names(0 to 3), three names at positions 1 to 3 are
        ' sorted and slot 0 is ignored.
        lNumberOfElements = UBound(asNamesToAlphabetize)
        If Err.Number > 0 Then
            lNumberOfElements = 0
            Exit Sub
        End If

        ' An array with only slot 0 has nothing to sort, so the output array is not touched.
        If lNumberOfElements > 0 Then
            adbSADAFile.TableDefs.Delete("AlphabeticalNames")
            adbSADAFile.TableDefs.Refresh()

            tdfNewTable = adbSADAFile.CreateTableDef("AlphabeticalNames")
            fldNewField = tdfNewTable.CreateField("Name", DAO.DataTypeEnum.dbText)
            tdfNewTable.Fields.Append(fldNewField)
            fldNewField = tdfNewTable.CreateField("ID", DAO.DataTypeEnum.dbLong)
            tdfNewTable.Fields.Append(fldNewField)
            adbSADAFile.TableDefs.Append(tdfNewTable)
            adbSADAFile.TableDefs.Refresh()

            tdfNewTable = Nothing
            rstAlphabetizedTable = adbSADAFile.OpenRecordset("AlphabeticalNames")

            ' add the names that need to be alphabetized
            For lDataCounter = 1 To lNumberOfElements
                rstAlphabetizedTable.AddNew()
                rstAlphabetizedTable.Fields("Name").Value = asNamesToAlphabetize(lDataCounter)
                rstAlphabetizedTable.Fields("ID").Value = lDataCounter
                rstAlphabetizedTable.Update()
            Next lDataCounter

            rstAlphabetizedTable.Close()
            rstAlphabetizedTable = Nothing

            ' Sized to the input's upper bound, so every name read back has a slot.
            ReDim asAlphabetizedNames(lNumberOfElements)
            strSqlStatementForAlphabetizingNames = "Select * from [AlphabeticalNames] Order by Name"
            rstAlphabetizedTable = adbSADAFile.OpenRecordset(strSqlStatementForAlphabetizingNames)

            rstAlphabetizedTable.MoveFirst()
            lSortedDataCounter = 0
            Do Until rstAlphabetizedTable.EOF
                lSortedDataCounter = lSortedDataCounter + 1
                asAlphabetizedNames(lSortedDataCounter) = rstAlphabetizedTable.Fields("Name").Value
                rstAlphabetizedTable.MoveNext()
            Loop
            rstAlphabetizedTable.Close()
            rstAlphabetizedTable = Nothing
            adbSADAFile.TableDefs.Delete("AlphabeticalNames")
            adbSADAFile.TableDefs.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Sorts caller-supplied names together with their indexers. It returns the names in order,
    ''' each still paired with the indexer it came in with. Both input arrays are read from 1, and
    ''' alTableIndexers must be at least as long as asContaminantNames.
    ''' </summary>
    Sub AlphabetizeAListOfNamesContaminantNamesSimpleForm(ByRef adbSADAFile As DAO.Database, _
                                                 ByRef asContaminantNames() As String, _
                                                 ByRef alTableIndexers() As Integer, _
                                                 ByRef asAlphabetizedNames() As String, _
                                                 ByRef alTableIndexersCorrespondingToAlphabetizedNames() As Integer)

        Dim lDataCounter As Integer
        Dim lSortedDataCounter As Integer
        Dim lNumberOfElements As Integer
        Dim lNonZeroElements As Integer
        Dim tdfNewTable As DAO.TableDef
        Dim fldNewField As DAO.Field
        Dim strSqlStatementForAlphabetizingNames As String
        Dim rstAlphabetizedTable As DAO.Recordset

        ' Errors are skipped throughout. If UBound fails because the names array is Nothing,
        ' lNumberOfElements stays 0 and no work is done.
        On Error Resume Next

        '-----------------------------------------------------------------------------------------
        ' how many elements?  ubound of an array is 0 if there is one element
        '-----------------------------------------------------------------------------------------
        lNumberOfElements = UBound(asContaminantNames)
        ' Nothing is done unless at least one name sits at index 1 or above. In that case both
        ' output arrays keep their previous contents.
        If lNumberOfElements > 0 Then

            adbSADAFile.TableDefs.Delete("AlphabeticalNames")
            adbSADAFile.TableDefs.Refresh()

            tdfNewTable = adbSADAFile.CreateTableDef("AlphabeticalNames")
            fldNewField = tdfNewTable.CreateField("Name", DAO.DataTypeEnum.dbText)
            tdfNewTable.Fields.Append(fldNewField)
            fldNewField = tdfNewTable.CreateField("ID", DAO.DataTypeEnum.dbLong)
            tdfNewTable.Fields.Append(fldNewField)
            adbSADAFile.TableDefs.Append(tdfNewTable)
            adbSADAFile.TableDefs.Refresh()

            tdfNewTable = Nothing
            rstAlphabetizedTable = adbSADAFile.OpenRecordset("AlphabeticalNames")

            ' add the names that need to be alphabetized
            For lDataCounter = 1 To lNumberOfElements
                ' Every pass counts, so this count always ends equal to lNumberOfElements.
                lNonZeroElements = lNonZeroElements + 1
                rstAlphabetizedTable.AddNew()
                rstAlphabetizedTable.Fields("Name").Value = asContaminantNames(lDataCounter)
                ' The indexer stored is the caller's value at the same position, so it follows its
                ' name through the sort.
                rstAlphabetizedTable.Fields("ID").Value = alTableIndexers(lDataCounter)
                rstAlphabetizedTable.Update()
            Next lDataCounter

            rstAlphabetizedTable.Close()
            rstAlphabetizedTable = Nothing
            lNumberOfElements = lNonZeroElements
            ' Both outputs are sized to the number of rows written and are filled from index 1 in
            ' name order.
            ReDim asAlphabetizedNames(lNumberOfElements)
            ReDim alTableIndexersCorrespondingToAlphabetizedNames(lNumberOfElements)

            strSqlStatementForAlphabetizingNames = "Select * from [AlphabeticalNames] Order by Name"
            rstAlphabetizedTable = adbSADAFile.OpenRecordset(strSqlStatementForAlphabetizingNames)

            rstAlphabetizedTable.MoveFirst()
            lSortedDataCounter = 0
            Do Until rstAlphabetizedTable.EOF
                lSortedDataCounter = lSortedDataCounter + 1
                asAlphabetizedNames(lSortedDataCounter) = rstAlphabetizedTable.Fields("Name").Value
                alTableIndexersCorrespondingToAlphabetizedNames(lSortedDataCounter) = rstAlphabetizedTable.Fields("ID").Value
                rstAlphabetizedTable.MoveNext()
            Loop
            rstAlphabetizedTable.Close()
            rstAlphabetizedTable = Nothing
            adbSADAFile.TableDefs.Delete("AlphabeticalNames")
            adbSADAFile.TableDefs.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Fills layers 1 to 61, for chemicals alStartingChemicalID to alEndingChemicalID, with the key
    ''' of a single default continuous legend, so every cell holds the same key. The first dimension
    ''' of alLegendKeys must reach at least 61. The legend object itself is dropped, and only its
    ''' key is stored.
    ''' </summary>
    Sub BuildDefaultCollectionOfLegendKeys(ByRef alLegendKeys(,) As String, _
                    ByRef aclsSADAConstants As clsSADAConstants, _
                    ByRef alStartingChemicalID As Integer, _
                    ByRef alEndingChemicalID As Integer)
        Dim lCurrentLayer As Integer, lChemical As Integer
        Dim lLayer As Integer
        Dim legLegend As clsLegend

        legLegend = New clsLegend

        ' Only one legend is built, and only its Key is kept for the array.
        legLegend.MakeADefaultContinuous()
        For lLayer = 1 To 61
            For lChemical = alStartingChemicalID To alEndingChemicalID
                alLegendKeys(lLayer, lChemical) = legLegend.Key
            Next lChemical
        Next lLayer

        legLegend = Nothing
    End Sub

    ''' <summary>
    ''' Replaces whatever collection the caller held with a new one containing eight default
    ''' legends: continuous, grayscale, categorical, risk, geobayesian, elevation, purely
    ''' categorical and contiguous area. Each is added under its own Key.
    ''' </summary>
    Sub BuildDefaultLegendCollection(ByRef acolLegends As colLegends)
        Dim leg As clsLegend

        ' A new collection is assigned to the ByRef parameter, so the caller's old collection is
        ' no longer referenced here, and any custom legends in it are not carried over.
        acolLegends = New colLegends

        leg = New clsLegend
        leg.MakeADefaultContinuous()
        acolLegends.Add(leg, leg.Key)
        leg = New clsLegend
        leg.MakeADefaultGrayscale()
        acolLegends.Add(leg, leg.Key)
        leg = New clsLegend
        leg.MakeADefaultCategorical()
        acolLegends.Add(leg, leg.Key)
        leg = New clsLegend
        leg.BuildADefaultRiskScale()
        acolLegends.Add(leg, leg.Key)
        leg = New clsLegend
        leg.BuildADefaultGeobayesianScale()
        acolLegends.Add(leg, leg.Key)
        leg = New clsLegend
        leg.BuildADefaultElevationScale()
        acolLegends.Add(leg, leg.Key)
        leg = New clsLegend
        leg.MakeADefaultPurelyCategorical()
        acolLegends.Add(leg, leg.Key)
        leg = New clsLegend
        leg.MakeADefaultContiguousAreaLegend()
        acolLegends.Add(leg, leg.Key)

    End Sub

    ''' <summary>
    ''' Reads one custom criterion for an analysis. It captures the CAS field index, the names field
    ''' index and the name of the selected analysis, passes them to GetCustomCriteria, and
    ''' afterwards writes the three captured values back to the selected analysis.
    ''' </summary>
    Sub AccessCustomCriteriaGoal(ByRef adaoSADAFile As DAO.Database, _
                                    ByRef alAnalysisIndex As Integer, _
                                    ByRef aclsAnalysisTypes As clsAnalysisTypes, _
                                    ByRef alSelectedField As Integer, _
                                    ByRef adCustomCriteria As Double, _
                                    ByRef asFieldNameReturnedOnly As String, _
                                    ByRef abOk As Boolean)
        Dim soneNewCustomValue As New FSERAv5.SingleCustomValue
        Dim lOldCasNumberField As Integer
        Dim lOldNamesField As Integer
        Dim sOldAnalysis As String

        ' The result stays at -1.0E+20 unless GetCustomCriteria assigns it.
        adCustomCriteria = -1.0E+20
        With soneNewCustomValue
            lOldCasNumberField = aclsAnalysisTypes.CasNumberFieldIndex(aclsAnalysisTypes.SelectedAnalysis)
            lOldNamesField = aclsAnalysisTypes.NamesFieldIndex(aclsAnalysisTypes.SelectedAnalysis)
            sOldAnalysis = aclsAnalysisTypes.Name(aclsAnalysisTypes.SelectedAnalysis)
            Call .GetCustomCriteria(adaoSADAFile, _
                                  alAnalysisIndex, _
                                  sOldAnalysis, _
                                  lOldNamesField, _
                                  lOldCasNumberField, _
                                  alSelectedField, _
                                  adCustomCriteria, _
                                  asFieldNameReturnedOnly, _
                                  abOk)
            ' These write-backs put the captured values into the selected analysis's properties
            ' after the call.
            aclsAnalysisTypes.CasNumberFieldIndex(aclsAnalysisTypes.SelectedAnalysis) = lOldCasNumberField
            aclsAnalysisTypes.NamesFieldIndex(aclsAnalysisTypes.SelectedAnalysis) = lOldNamesField
            aclsAnalysisTypes.Name(aclsAnalysisTypes.SelectedAnalysis) = sOldAnalysis
        End With
    End Sub

    ''' <summary>
    ''' Prepares decision criteria for pooled data. For a custom analysis, the user picks one valid
    ''' field, whose value is then read for each chemical in use. For the ecological analysis, the
    ''' goal is looked up using the name of the first chemical only. For an analysis that is neither
    ''' custom nor ecological, abOk keeps the value the caller passed in.
    ''' </summary>
    Sub RetrieveDecisionCriteriaForPooledData(ByRef adaoSADAFile As DAO.Database, _
                ByRef alChemicalIDsToUse() As Integer, _
                ByRef aclsAnalysisTypes As clsAnalysisTypes, _
                ByRef asSelectedFieldName As String, _
                ByRef alAssignedCustomIndexForAllData() As Integer, _
                ByRef adCustomValues() As Double, _
                ByRef aclsSADAConstants As clsSADAConstants, _
                ByRef abOk As Boolean, _
                ByRef aclsMediaData As clsMediaData, _
                ByRef asContaminantNames() As String, _
                ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters)

        Dim lChemicalID As Integer
        Dim lData As Integer
        Dim sCustomFieldNames() As String
        Dim lOldCasNumberField As Integer, lOldNamesField As Integer
        Dim sOldAnalysis As String
        Dim frmChoose As frmChooseAnythingFromAList
        Dim sMessage As String
        Dim sDecisionName As String
        Dim dDecisionValue As Double
        Dim bUseDecisionCriteria As Boolean

        ' The chemical list must hold at least one ID at index 1. Nothing, or an array with only
        ' slot 0, fails at once.
        If (alChemicalIDsToUse Is Nothing) = True Then
            abOk = False
            Exit Sub
        ElseIf alChemicalIDsToUse.GetUpperBound(0) = 0 Then
            abOk = False
            Exit Sub
        End If

        If aclsAnalysisTypes.CurrentAnalysisIsCustom() = True Then
            ' The selected analysis's names field and CAS field indices are passed so that those
            ' columns are kept out of the choices shown to the user.
            Call DetermineValidCustomFields(adaoSADAFile, _
                                            aclsAnalysisTypes.Name(aclsAnalysisTypes.SelectedAnalysis), _
                                            aclsAnalysisTypes.NamesFieldIndex(aclsAnalysisTypes.SelectedAnalysis), _
                                            aclsAnalysisTypes.CasNumberFieldIndex(aclsAnalysisTypes.SelectedAnalysis), _
                                            sCustomFieldNames, _
                                            abOk)
            If abOk = True Then
                frmChoose = New frmChooseAnythingFromAList
                ' The chosen field name comes back in asSelectedFieldName, and that one column is
                ' read for every chemical in use.
                Call frmChoose.ShowTheForm("Select a custom criteria", sCustomFieldNames, asSelectedFieldName, abOk)
                If abOk = True Then
                    ' Produces adCustomValues at 1 to n, parallel to alChemicalIDsToUse, through
                    ' the per-chemical custom indices in alAssignedCustomIndexForAllData.
                    Call ReadCustomCriteriaForPooledData(adaoSADAFile, _
                                              asSelectedFieldName, _
                                              alAssignedCustomIndexForAllData, _
                                              alChemicalIDsToUse, _
                                              abOk, _
                                              aclsAnalysisTypes.Name(aclsAnalysisTypes.SelectedAnalysis), _
                                              adCustomValues, _
                                              aclsSADAConstants)
                End If
            End If
        End If

        ' This test is separate from the custom branch above, so only the selected analysis type
        ' decides which branch runs.
        If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.Ecological Then
            Call RetrieveEcologicalDecisionGoal(adaoSADAFile, _
                                                aclsMediaData, _
                                                asContaminantNames(alChemicalIDsToUse(1)), _
                                                aclsEcologicalRiskParameters, _
                                                sDecisionName, _
                                                dDecisionValue, _
                                                bUseDecisionCriteria, _
                                                aclsSADAConstants)
            ' Only the success flag is kept. The decision name and value come back into locals
            ' that are not used after this check.
            If bUseDecisionCriteria = False Then
                MsgBox("Ecological value not available or canceled.")
                abOk = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each chemical in alChemicalIDsToUse, seeks the analysis-table row whose TableIndexer
    ''' equals that chemical's assigned custom index. It stores the selected field's numeric value
    ''' in adCustomValues at the same position. Positions without a usable value keep
    ''' MissingParameterValue.
    ''' </summary>
    Sub ReadCustomCriteriaForPooledData(ByRef adaoSADAFile As DAO.Database, _
            ByRef asSelectedFieldName As String, _
            ByRef alAssignedCustomIndex() As Integer, _
            ByRef alChemicalIDsToUse() As Integer, _
            ByRef abOK As Boolean, _
            ByRef asAnalysisType As String, _
            ByRef adCustomValues() As Double, _
            ByRef aclsSADAConstant As clsSADAConstants)
        '------------------------------------------------------------------------------------------------------
        ' DESCRIPTION:
        ' Read the custom criteria values of the selected field for the chemicals in use
        '------------------------------------------------------------------------------------------------------
        ' fields that contain missing/non-numeric data are skipped
        '------------------------------------------------------------------------------------------------------

        Dim llRowIndex As Long
        Dim rstDataset As DAO.Recordset
        Dim lFieldIndex As Integer
        Dim sCurrentData As String

        ' Starts as False, so only a run that reaches the end reports success.
        abOK = False

        On Error GoTo DB_ERR

        rstDataset = adaoSADAFile.OpenRecordset(asAnalysisType)
        ' A DAO Seek works only on a table-type recordset with an active index, so the index is
        ' set before any seek.
        rstDataset.Index = "TableIndexer"

        ' With a Nothing list, no values are produced, yet the routine still closes the table and
        ' reports success.
        If (alChemicalIDsToUse Is Nothing) = False Then
            ReDim adCustomValues(alChemicalIDsToUse.GetUpperBound(0))
            For llRowIndex = 1 To alChemicalIDsToUse.GetUpperBound(0)
                ' Preset to the missing value so that a null, empty or non-numeric field leaves
                ' that sentinel in the slot.
                adCustomValues(llRowIndex) = aclsSADAConstant.MissingParameterValue
                ' Looks up the row in two steps: from chemical ID to assigned custom index, and
                ' from that index to TableIndexer.
                rstDataset.Seek("=", alAssignedCustomIndex(alChemicalIDsToUse(llRowIndex)))
                ' Three checks in turn: not null, not empty, and numeric. For example, "12.5" is
                ' stored as 12.5, while "n/a" leaves the missing value.
                If IsDBNull(rstDataset.Fields(asSelectedFieldName).Value) = False Then
                    If rstDataset.Fields(asSelectedFieldName).Value <> "" Then
                        If IsNumeric(rstDataset.Fields(asSelectedFieldName).Value) Then
                            adCustomValues(llRowIndex) = rstDataset.Fields(asSelectedFieldName).Value
                        End If
                    End If
                End If
            Next llRowIndex
        End If

        rstDataset.Close()

        abOK = True

        Exit Sub

DB_ERR:
        ' Closes the table only if it was opened. Values already written to adCustomValues before
        ' the failure stay in place.
        If rstDataset IsNot Nothing Then rstDataset.Close()
        MsgBox("An error (" & Err.Description & ") has occured.  Returning a zero for decision value.", vbOKOnly)
        abOK = False

    End Sub

    ''' <summary>
    ''' Lists the analysis table's field names that a user may pick as custom criteria. The names
    ''' field, the CAS field and the TableIndexer field are left out. The result is a 1-based array,
    ''' which is Nothing when no field qualifies.
    ''' </summary>
    Sub DetermineValidCustomFields(ByRef adaoSADAFile As DAO.Database, _
                                    ByRef asAnalysisType As String, _
                                    ByRef alNamesFieldIndex As Long, _
                                    ByRef alCasNumbersFieldIndex As Long, _
                                    ByRef asValidFieldNames() As String, _
                                    ByRef abOK As Boolean)
        '------------------------------------------------------------------------------------------------------
        ' DESCRIPTION:
        ' Returns the valid user-fillable custom fields currently in the current file
        ' after some validation checking --- these fields will be used in further
        ' user-dialogs with the analyst
        '------------------------------------------------------------------------------------------------------

        Dim llColumnIndex As Long
        Dim llValidFields As Long
        Dim llHighestColumnNumber As Long
        Dim rstDataset As DAO.Recordset

        ' Set to True only after the field scan finishes, so any error leaves it False.
        abOK = False

        '------------------------------------------------------------------------------------------------------
        On Error GoTo DB_ERR
        '------------------------------------------------------------------------------------------------------

        rstDataset = adaoSADAFile.OpenRecordset(asAnalysisType)
        rstDataset.Index = "TableIndexer"

        '------------------------------------------------------------------------------------------------------
        'READ THE FIELD NAMES FROM THE DATABASE
        '------------------------------------------------------------------------------------------------------
        asValidFieldNames = Nothing
        llValidFields = 0

        ' Fields are numbered from 0 here, while the names and CAS indices passed in count from 1.
        ' That is why the test below subtracts 1 from each.
        llHighestColumnNumber = rstDataset.Fields.Count - 1

        For llColumnIndex = 0 To llHighestColumnNumber
            ' For example, with names index 1 and CAS index 2, columns 0 and 1 are skipped, as is
            ' the column named TableIndexer, and every other column is listed.
            If llColumnIndex <> alNamesFieldIndex - 1 And llColumnIndex <> alCasNumbersFieldIndex - 1 And rstDataset.Fields(llColumnIndex).Name <> "TableIndexer" Then
                llValidFields = llValidFields + 1
                ' Grows by one slot per accepted field, so the upper bound equals the number of
                ' valid fields, and slot 0 stays empty.
                ReDim Preserve asValidFieldNames(llValidFields)
                asValidFieldNames(llValidFields) = rstDataset.Fields(llColumnIndex).Name
            End If
        Next llColumnIndex

        rstDataset.Close()

        abOK = True

        Exit Sub

' Closes the table if it was opened, shows the error text and reports failure.
DB_ERR:
        If rstDataset IsNot Nothing Then rstDataset.Close()
        MsgBox("An error (" & Err.Description & ") has occured.  Returning a zero for decision value.", vbOKOnly)
        abOK = False

    End Sub

    ''' <summary>
    ''' Counts the lines of a comma-delimited file. The first line is read whole. After that, each
    ''' pass reads alNumberOfColumns comma-delimited values and counts as one more line. Because
    ''' Input reads values across line breaks, the count is right only when every later row has
    ''' exactly alNumberOfColumns values. For example, a first line followed by 3 rows of 4 values,
    ''' with alNumberOfColumns = 4, gives 4.
    ''' </summary>
    Sub CalculateNumberOfRowsInCommaDelimitedFile(ByRef asDataFile As String, _
                                ByRef alNumberOfColumns As Integer, _
                                ByRef alNumberOfLines As Integer, _
                                ByRef abOk As Boolean, _
                                Optional ByRef alblCreationLabel As Label = Nothing, _
                                Optional ByRef aCreationProgressBar As AxComctlLib.AxProgressBar = Nothing)

        Dim lColumn As Integer
        Dim sSingleValue As String

        abOk = False
        On Error GoTo PROC_ERR

        ' Progress is shown only when both the label and the bar are supplied.
        If Not (aCreationProgressBar Is Nothing Or alblCreationLabel Is Nothing) Then
            aCreationProgressBar.Min = 0
            ' The bar's range is the file length in bytes, so the read position from Seek maps
            ' straight onto it.
            aCreationProgressBar.Max = FileLen(asDataFile)
            alblCreationLabel.Text = "Scanning file 0%"
            alblCreationLabel.Refresh()
        End If

        ' Uses the fixed file number 1, so no other code may hold file number 1 open while this
        ' runs.
        FileOpen(1, asDataFile, OpenMode.Input)
        alNumberOfLines = 1
        sSingleValue = LineInput(1)

        Do While Not EOF(1)
            alNumberOfLines = alNumberOfLines + 1
            ' Reads one row's worth of values per pass of the outer loop.
            For lColumn = 1 To alNumberOfColumns
                abOk = True
                Input(1, sSingleValue)
                If abOk = False Then
                    FileClose(1)
                    Exit Sub
                End If
                If Not (aCreationProgressBar Is Nothing Or alblCreationLabel Is Nothing) Then
                    ' The display is refreshed only when the read position is a multiple of 500
                    ' and within the bar's range, which limits redraws. For example, position 1500
                    ' in a 30000-byte file shows "Scanning file 5%".
                    If Seek(1) <= aCreationProgressBar.Max And Seek(1) Mod 500 = 0 Then
                        aCreationProgressBar.Value = Seek(1)
                        alblCreationLabel.Text = "Scanning file " & Format(Seek(1) / aCreationProgressBar.Max * 100, "###") & "%"
                        alblCreationLabel.Refresh()
                    End If
                End If
            Next lColumn
        Loop
        ' After the scan, the bar is forced to full, whatever the last position shown.
        If Not (aCreationProgressBar Is Nothing Or alblCreationLabel Is Nothing) Then
            aCreationProgressBar.Value = aCreationProgressBar.Max
            alblCreationLabel.Text = "Scanning data 100%"
            alblCreationLabel.Refresh()
        End If
        FileClose(1)
        Exit Sub

' The file is closed on both paths, and an error clears abOk. A file with
' only one line never enters the loop and leaves abOk False.
PROC_ERR:
        abOk = False
        FileClose(1)

    End Sub
    ''' <summary>
    ''' Disabling the form also blocks input to all of its controls until EnableAForm is called.
    ''' </summary>
    Sub DisableAForm(ByRef afrmFormToBeDisabled As Form)

        afrmFormToBeDisabled.Enabled = False

    End Sub

    Sub EnableAForm(ByRef afrmFormToBeEnabled As Form)

        afrmFormToBeEnabled.Enabled = True

    End Sub

    ''' <summary>
    ''' Copies row alMediaId of the media table into a new 1-based array of length
    ''' alNumberOfContaminantsInThisMedia plus 1. For example, media 2 with 3 contaminants yields
    ''' the IDs found at (2,1), (2,2) and (2,3).
    ''' </summary>
    Sub ReturnSingleArrayOfContaminantIdsForAParticularMedia(ByRef alMediaTypeContaminantArray(,) As Integer, _
                                ByRef alNumberOfContaminantsInThisMedia As Integer, _
                                ByRef alMediaId As Integer, _
                                ByRef alContaminantIDArrayForSpecificMedia() As Integer)

        Dim lContaminantLoop As Integer

        alContaminantIDArrayForSpecificMedia = Nothing
        ' A fresh array is allocated, so nothing from the caller's previous array is kept.
        ReDim alContaminantIDArrayForSpecificMedia(alNumberOfContaminantsInThisMedia)

        For lContaminantLoop = 1 To alNumberOfContaminantsInThisMedia
            alContaminantIDArrayForSpecificMedia(lContaminantLoop) = alMediaTypeContaminantArray(alMediaId, lContaminantLoop)
        Next lContaminantLoop
    End Sub

    ''' <summary>
    ''' Scans every media flag and overwrites the result at each True one without stopping. The
    ''' result is therefore the highest available media index, or 0 when none is available. For
    ''' example, flags F, T, T at 1 to 3 give 3.
    ''' </summary>
    Sub ReturnTheFirstAvailableMediaIndex(ByRef abMediaIsAvailable() As Boolean, _
                                ByRef alMediaId As Integer)

        Dim lMediaId As Integer

        alMediaId = 0
        ' Starts at 1, so slot 0 of the flag array is never considered.
        For lMediaId = 1 To UBound(abMediaIsAvailable)
            If abMediaIsAvailable(lMediaId) = True Then
                alMediaId = lMediaId
            End If
        Next lMediaId

    End Sub

    ''' <summary>
    ''' Rebuilds the name, CAS, match-flag and match-index arrays at the current upper bound of
    ''' asContaminantNames. Slots 1 to upper bound minus 13 are read from the index table by
    ''' TableIndexer, and the last thirteen slots are labeled "Pooled Data". For example, an upper
    ''' bound of 50 reads slots 1 to 37 and marks slots 38 to 50 as pooled.
    ''' </summary>
    Sub SetNamesAndCasNumbersForSelectedAnalysis(ByRef adaoSADAFile As DAO.Database, _
                        ByRef asSelectedAnalysisIndexTable As String, _
                        ByRef asContaminantNames() As String, _
                        ByRef asCasNumbers() As String, _
                        ByRef abContaminantIsMatchedUp() As Boolean, _
                        ByRef alContaminantMatchIndices() As Integer, _
                        ByRef abOk As Boolean)

        Dim lContaminant As Integer
        Dim rstSADADataFile As DAO.Recordset
        Dim amtMediaTypes As New clsMediaTypes
        Dim lLastRealContaminant As Integer

        abOk = False
        ' Only the size of the incoming names array is kept. The ReDim calls that follow, without
        ' Preserve, clear every entry.
        lLastRealContaminant = UBound(asContaminantNames)
        ReDim asContaminantNames(lLastRealContaminant)
        ReDim asCasNumbers(lLastRealContaminant)
        ReDim abContaminantIsMatchedUp(lLastRealContaminant)
        ReDim alContaminantMatchIndices(lLastRealContaminant)

        ' A table-type recordset is opened so that Seek can be used on the TableIndexer index.
        rstSADADataFile = adaoSADAFile.OpenRecordset(asSelectedAnalysisIndexTable)
        rstSADADataFile.Index = "TableIndexer"
        ' The final thirteen slots are kept for pooled entries and are not read from the table.
        lLastRealContaminant = lLastRealContaminant - 13
        For lContaminant = 1 To lLastRealContaminant
            ' Each slot's position is used as the TableIndexer key. A null field leaves that slot
            ' at its cleared default.
            rstSADADataFile.Seek("=", lContaminant)
            If IsDBNull(rstSADADataFile.Fields("Assigned Contaminant Names").Value) = False Then
                asContaminantNames(lContaminant) = rstSADADataFile.Fields("Assigned Contaminant Names").Value
            End If
            If IsDBNull(rstSADADataFile.Fields("Assigned CasNumbers").Value) = False Then
                asCasNumbers(lContaminant) = rstSADADataFile.Fields("Assigned CasNumbers").Value
            End If
            If IsDBNull(rstSADADataFile.Fields("Officially Assigned").Value) = False Then
                ' The stored field value is converted to Boolean for the match flag.
                abContaminantIsMatchedUp(lContaminant) = rstSADADataFile.Fields("Officially Assigned").Value
            End If
            If IsDBNull(rstSADADataFile.Fields("Index").Value) = False Then
                alContaminantMatchIndices(lContaminant) = rstSADADataFile.Fields("Index").Value
            End If
        Next lContaminant

        ' Pooled slots get a fixed name and an empty CAS number. Their match flags and indices
        ' stay at their cleared defaults.
        For lContaminant = 1 To 13
            asContaminantNames(lLastRealContaminant + lContaminant) = "Pooled Data"
            asCasNumbers(lLastRealContaminant + lContaminant) = ""
        Next lContaminant

        rstSADADataFile.Close()
        ' This line is reached only when both loops finish. There is no error handler, so a
        ' failure earlier passes to the caller with abOk still False.
        abOk = True

    End Sub


End Module
