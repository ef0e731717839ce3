' Builds hot-spot sample designs for the current layer and turns each design point into simulated
' new sample locations; it also merges several contaminants' data into single arrays for
' univariate statistics. The three hot-spot routines share one path: they check the layer and
' compute the extent's width, height and area. They then call CreateSampleDesign with mode 1, 2 or
' 3, flatten the returned points, run SimulateASampleOffAGrid per point and append its output to
' the caller's X, Y and Z arrays. CalculateMultipleStatisticsNew picks the current media's
' included contaminants, has BuildDataArraysForMultipleContaminantsForValtaTec concatenate their
' samples behind 1-based start offsets, and hands the result to the statistics display. Arrays are
' filled from index 1, and failures are reported through aclsErrorReport.ErrorID = -1 or abOk =
' False.
Option Strict Off
Option Explicit On

Partial Module modGeneralModeling

    ''' <summary>
    ''' Requests a mode 1 design and reports only how many samples it produced. On success
    ''' alNumberofSuccessfulNewSamples holds the total number of simulated locations appended to
    ''' adNewX, adNewY and adNewZ. Every early exit sets ErrorID to -1.
    ''' </summary>
    Public Sub CalculateHotSpotSearchMinimizeNumberOfSamplesByHotSpotDef(ByRef aclsDataExtent As clsDataSpatialExtent, _
        ByRef aclsElipGrid As clsElipGrid, _
        ByRef acolLayers As colLayer, _
        ByRef alNumberofSuccessfulNewSamples As Integer, _
        ByRef adNewX() As Double, _
        ByRef adNewY() As Double, _
        ByRef adNewZ() As Double, _
        ByRef aclsErrorReport As clsErrorReport)

        Dim lCount As Integer
        Dim lLoop1 As Integer
        ' A fresh constants object is created on each call and handed to every
        ' SimulateASampleOffAGrid call in the loop.
        Dim aclsSADAConstants As clsSADAConstants

        aclsSADAConstants = New clsSADAConstants

        Dim bOk As Boolean = False

        Dim pclsThisLayer As clsLayer
        ' All work uses the collection's current layer; the other layers only decide whether the
        ' layer-range message is shown.
        pclsThisLayer = acolLayers.CurrentLayer
        ' Stays False, so every simulated sample is requested without log transformation.
        Dim bLogTransform As Boolean = False

        ' A layer whose Interpolate flag is off cannot be designed. Because the reset of the
        ' output arrays has not run yet, the caller's arrays are left as passed.
        If Not pclsThisLayer.Interpolate Then
            MsgBox("Current layer not turned on.")
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If

        ' With several layers the user is told which Z range (ZMinimum to zMaximum) the design
        ' applies to; with a single layer no message appears.
        If acolLayers.NumberOfLayers > 1 Then
            MsgBox("Building hot spot design for layer [" _
              & pclsThisLayer.ZMinimum & "," _
              & pclsThisLayer.zMaximum & "].")
        End If

        ' Receives the design points from CreateSampleDesign, which are then split into adTempX,
        ' adTempY and adTempZ.
        Dim aTempClassPtr As clsPoint()
        ' Per-point output of SimulateASampleOffAGrid, read from index 1 up to the iCount it
        ' returns and replaced on every loop pass.
        Dim adVirtualEastings() As Double
        Dim adVirtualNorthings() As Double
        Dim adVirtualVerticals() As Double

        Dim adTempX() As Double, adTempY() As Double, adTempZ() As Double

        Dim dTotalAreaInSurvey As Double
        Dim pTotalDistanceEasting As Double, pTotalDistanceNorthing As Double
        ' Running count of samples already appended, starting at 0, so the first point's samples
        ' land at index 1. Example: points yielding 2 and then 3 samples fill indexes 1-2 and then
        ' 3-5, for a final total of 5.
        Dim pInitialVirtualSampleNumber As Integer
        Dim sMessages As String

        ' Cleared so that the first ReDim Preserve in the loop creates new arrays instead of
        ' appending to whatever the caller passed in.
        adNewX = Nothing
        adNewY = Nothing
        adNewZ = Nothing

        ' The survey is taken as the bounding rectangle of the data extent. For example, eastings
        ' 100 to 400 and northings 50 to 250 give a width of 300, a height of 200 and an area of
        ' 60000.
        pTotalDistanceEasting = aclsDataExtent.EastingMaximum - aclsDataExtent.EastingMinimum
        pTotalDistanceNorthing = aclsDataExtent.NorthingMaximum - aclsDataExtent.NorthingMinimum
        dTotalAreaInSurvey = (pTotalDistanceEasting * pTotalDistanceNorthing)

        ' The third argument selects the design mode: 1 here, 2 in the unknown-hot-spot routine
        ' and 3 in the probability routine. The extent minima serve as the origin, and bOk with
        ' sMessages reports whether a design was produced.
        Call CreateSampleDesign(aclsElipGrid, _
          pclsThisLayer.PolygonLevel, _
          1, _
          dTotalAreaInSurvey, _
          pTotalDistanceEasting, _
          pTotalDistanceNorthing, _
          aclsDataExtent.EastingMinimum, _
          aclsDataExtent.NorthingMinimum, _
          -999, _
          aTempClassPtr, _
          sMessages, _
          bOk)

        ' On failure the design's messages are shown, ErrorID becomes -1 and the output arrays
        ' stay Nothing.
        If Not bOk Then
            MsgBox(sMessages)
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If

        Dim dInterpolationDepth As Double

        ' Read from the current layer and passed to the conversion below as its depth argument.
        dInterpolationDepth = pclsThisLayer.VerticalInterpolationPoint

        ' Splits the design points into parallel X, Y and Z arrays. The loop below reads them from
        ' index 1, so index 0 is never simulated.
        Call ConvertJJsPointClassToArrays(aTempClassPtr, _
          dInterpolationDepth, _
          adTempX, _
          adTempY, _
          adTempZ)

      ' Each SimulateASampleOffAGrid call sets iCount to the number of samples it produced. The
      ' UBound check that follows runs under On Error Resume Next: if no design points came back,
      ' the array is Nothing, UBound raises, ErrorID becomes -1 and the routine ends.
      ' alNumberofSuccessfulNewSamples first serves as the loop limit, which VB evaluates once,
      ' and is later overwritten with the appended total. A point yielding zero samples adds
      ' nothing and leaves the array size unchanged.
      Dim iCount As Integer

100:      On Error Resume Next

101:      alNumberofSuccessfulNewSamples = UBound(adTempX)

102:      If Err.Number > 0 Then
103:        aclsErrorReport.ErrorID = -1
104:        Exit Sub
105:      End If

106:      On Error GoTo 0

      ' STEP 11

110:      For lCount = 1 To alNumberofSuccessfulNewSamples

111:        SimulateASampleOffAGrid(acolLayers, _
                adTempX(lCount), _
                adTempY(lCount), _
                adTempZ(lCount), _
                bLogTransform, _
                iCount, _
                adNewX, _
                adNewY, _
                adNewZ, _
                adVirtualEastings, _
                adVirtualNorthings, _
                adVirtualVerticals, _
                aclsErrorReport, _
                aclsSADAConstants, _
                Nothing)

112:        ReDim Preserve adNewX(pInitialVirtualSampleNumber + iCount)
113:        ReDim Preserve adNewY(pInitialVirtualSampleNumber + iCount)
114:        ReDim Preserve adNewZ(pInitialVirtualSampleNumber + iCount)

115:        For lLoop1 = 1 To iCount
116:          adNewX(pInitialVirtualSampleNumber + lLoop1) = adVirtualEastings(lLoop1)
117:          adNewY(pInitialVirtualSampleNumber + lLoop1) = adVirtualNorthings(lLoop1)
118:          adNewZ(pInitialVirtualSampleNumber + lLoop1) = adVirtualVerticals(lLoop1)
119:        Next

120:        pInitialVirtualSampleNumber = pInitialVirtualSampleNumber + iCount

121:      Next

122:      alNumberofSuccessfulNewSamples = pInitialVirtualSampleNumber

123:      MsgBox(CStr(alNumberofSuccessfulNewSamples) _
        & " new samples included in the sample design.")

    End Sub


    ''' <summary>
    ''' Follows the same path as the mode 1 routine but requests design mode 2. Its closing message
    ''' reports the HotSpotArea and Probability values that aclsElipGrid holds after the design is
    ''' built.
    ''' </summary>
    Public Sub CalculateHotSpotSearchWithUnknownHotSpot(ByRef aclsDataExtent As clsDataSpatialExtent, _
        ByRef aclsElipGrid As clsElipGrid, _
        ByRef acolLayers As colLayer, _
        ByRef alNumberofSuccessfulNewSamples As Integer, _
        ByRef adNewX() As Double, _
        ByRef adNewY() As Double, _
        ByRef adNewZ() As Double, _
        ByRef aclsErrorReport As clsErrorReport)

        Dim lCount As Integer
        Dim lLoop1 As Integer
        Dim aclsSADAConstants As clsSADAConstants

        aclsSADAConstants = New clsSADAConstants

        Dim bOk As Boolean = False

        Dim pclsThisLayer As clsLayer
        pclsThisLayer = acolLayers.CurrentLayer
        Dim bLogTransform As Boolean = False

        If Not pclsThisLayer.Interpolate Then
            MsgBox("Current layer not turned on.")
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If

        If acolLayers.NumberOfLayers > 1 Then
            MsgBox("Building hot spot design for layer [" _
              & pclsThisLayer.ZMinimum & "," _
              & pclsThisLayer.zMaximum & "].")
        End If

        Dim aTempClassPtr As clsPoint()
        Dim adVirtualEastings() As Double
        Dim adVirtualNorthings() As Double
        Dim adVirtualVerticals() As Double

        Dim adTempX() As Double, adTempY() As Double, adTempZ() As Double

        Dim dTotalAreaInSurvey As Double
        Dim pTotalDistanceEasting As Double, pTotalDistanceNorthing As Double
        Dim pInitialVirtualSampleNumber As Integer
        Dim sMessages As String

        ' Cleared for the same reason as in the mode 1 routine: the appending loop must start from
        ' empty arrays.
        adNewX = Nothing
        adNewY = Nothing
        adNewZ = Nothing

        pTotalDistanceEasting = aclsDataExtent.EastingMaximum - aclsDataExtent.EastingMinimum
        pTotalDistanceNorthing = aclsDataExtent.NorthingMaximum - aclsDataExtent.NorthingMinimum
        dTotalAreaInSurvey = (pTotalDistanceEasting * pTotalDistanceNorthing)

        ' Mode 2 is the only argument that differs from the other two hot-spot design requests.
        Call CreateSampleDesign(aclsElipGrid, _
          pclsThisLayer.PolygonLevel, _
          2, _
          dTotalAreaInSurvey, _
          pTotalDistanceEasting, _
          pTotalDistanceNorthing, _
          aclsDataExtent.EastingMinimum, _
          aclsDataExtent.NorthingMinimum, _
          -999, _
          aTempClassPtr, _
          sMessages, _
          bOk)

        ' No message box shows sMessages here; the caller sees only ErrorID -1 and output arrays
        ' that are still Nothing.
        If Not bOk Then
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If

        Dim dInterpolationDepth As Double

        dInterpolationDepth = pclsThisLayer.VerticalInterpolationPoint

        Call ConvertJJsPointClassToArrays(aTempClassPtr, _
          dInterpolationDepth, _
          adTempX, _
          adTempY, _
          adTempZ)

        ' The loop that follows matches the mode 1 routine: it simulates each point, grows the
        ' output arrays by iCount and keeps a running total.
        Dim iCount As Integer

100:      On Error Resume Next

101:      alNumberofSuccessfulNewSamples = UBound(adTempX)

102:      If Err.Number > 0 Then
103:        aclsErrorReport.ErrorID = -1
104:        Exit Sub
105:      End If

106:      On Error GoTo 0

      ' STEP 11

110:      For lCount = 1 To alNumberofSuccessfulNewSamples

111:        SimulateASampleOffAGrid(acolLayers, _
                adTempX(lCount), _
                adTempY(lCount), _
                adTempZ(lCount), _
                bLogTransform, _
                iCount, _
                adNewX, _
                adNewY, _
                adNewZ, _
                adVirtualEastings, _
                adVirtualNorthings, _
                adVirtualVerticals, _
                aclsErrorReport, _
                aclsSADAConstants, _
                Nothing)

112:        ReDim Preserve adNewX(pInitialVirtualSampleNumber + iCount)
113:        ReDim Preserve adNewY(pInitialVirtualSampleNumber + iCount)
114:        ReDim Preserve adNewZ(pInitialVirtualSampleNumber + iCount)

115:        For lLoop1 = 1 To iCount
116:          adNewX(pInitialVirtualSampleNumber + lLoop1) = adVirtualEastings(lLoop1)
117:          adNewY(pInitialVirtualSampleNumber + lLoop1) = adVirtualNorthings(lLoop1)
118:          adNewZ(pInitialVirtualSampleNumber + lLoop1) = adVirtualVerticals(lLoop1)
119:        Next

120:        pInitialVirtualSampleNumber = pInitialVirtualSampleNumber + iCount

121:      Next

122:      alNumberofSuccessfulNewSamples = pInitialVirtualSampleNumber

123:      MsgBox("The " & CStr(alNumberofSuccessfulNewSamples) & _
             " new samples included in the sample design would detect a hotspot of the minimum size " _
             & aclsElipGrid.HotSpotArea _
             & " with probability of " _
             & aclsElipGrid.Probability & ".")

    End Sub


    ''' <summary>
    ''' Follows the same path with design mode 3 and ends by reporting the sample count together
    ''' with aclsElipGrid's HotSpotArea and Probability.
    ''' </summary>
    Public Sub CalculateHotSpotSearchCalculateProbabilityDesign(ByRef aclsDataExtent As clsDataSpatialExtent, _
        ByRef aclsElipGrid As clsElipGrid, _
        ByRef acolLayers As colLayer, _
        ByRef alNumberofSuccessfulNewSamples As Integer, _
        ByRef adNewX() As Double, _
        ByRef adNewY() As Double, _
        ByRef adNewZ() As Double, _
        ByRef aclsErrorReport As clsErrorReport)

        Dim lCount As Integer
        Dim lLoop1 As Integer
        Dim aclsSADAConstants As clsSADAConstants

        aclsSADAConstants = New clsSADAConstants

        Dim bOk As Boolean

        Dim pclsThisLayer As clsLayer
        pclsThisLayer = acolLayers.CurrentLayer
        ' Set to False separately here, but it is likewise False for every simulation call.
        Dim bLogTransform As Boolean
        bLogTransform = False

        If Not pclsThisLayer.Interpolate Then
          MsgBox("Current layer not turned on.")
          aclsErrorReport.ErrorID = -1
          Exit Sub
        End If

        If acolLayers.NumberOfLayers > 1 Then
          MsgBox("Building hot spot design for layer [" _
              & pclsThisLayer.ZMinimum & "," _
              & pclsThisLayer.zMaximum & "].")
        End If

        Dim aTempClassPtr As clsPoint()
        Dim adVirtualEastings() As Double
        Dim adVirtualNorthings() As Double
        Dim adVirtualVerticals() As Double

        Dim adTempX() As Double, adTempY() As Double, adTempZ() As Double
        Dim dTotalAreaInSurvey As Double
        Dim pTotalDistanceEasting As Double, pTotalDistanceNorthing As Double
        Dim pInitialVirtualSampleNumber As Integer
        Dim sMessages As String

        adNewX = Nothing
        adNewY = Nothing
        adNewZ = Nothing

        pTotalDistanceEasting = aclsDataExtent.EastingMaximum - aclsDataExtent.EastingMinimum
        pTotalDistanceNorthing = aclsDataExtent.NorthingMaximum - aclsDataExtent.NorthingMinimum
        dTotalAreaInSurvey = (pTotalDistanceEasting * pTotalDistanceNorthing)

        ' Mode 3 request; all other arguments match the other two routines, including the -999 in
        ' the ninth position.
        Call CreateSampleDesign(aclsElipGrid, _
      pclsThisLayer.PolygonLevel, _
      3, _
      dTotalAreaInSurvey, _
      pTotalDistanceEasting, _
      pTotalDistanceNorthing, _
      aclsDataExtent.EastingMinimum, _
      aclsDataExtent.NorthingMinimum, _
      -999, _
      aTempClassPtr, _
      sMessages, _
      bOk)

      If Not bOk Then
        MsgBox(sMessages)
        aclsErrorReport.ErrorID = -1
        Exit Sub
      End If

      Dim dInterpolationDepth As Double

      dInterpolationDepth = pclsThisLayer.VerticalInterpolationPoint

      Call ConvertJJsPointClassToArrays(aTempClassPtr, _
        dInterpolationDepth, _
        adTempX, _
        adTempY, _
        adTempZ)

      Dim iCount As Integer

100:      On Error Resume Next

101:      alNumberofSuccessfulNewSamples = UBound(adTempX)

102:      If Err.Number > 0 Then
103:        aclsErrorReport.ErrorID = -1
104:        Exit Sub
105:      End If

106:      On Error GoTo 0

      ' STEP 11

110:      For lCount = 1 To alNumberofSuccessfulNewSamples

111:        SimulateASampleOffAGrid(acolLayers, _
                adTempX(lCount), _
                adTempY(lCount), _
                adTempZ(lCount), _
                bLogTransform, _
                iCount, _
                adNewX, _
                adNewY, _
                adNewZ, _
                adVirtualEastings, _
                adVirtualNorthings, _
                adVirtualVerticals, _
                aclsErrorReport, _
                aclsSADAConstants, _
                Nothing)

112:        ReDim Preserve adNewX(pInitialVirtualSampleNumber + iCount)
113:        ReDim Preserve adNewY(pInitialVirtualSampleNumber + iCount)
114:        ReDim Preserve adNewZ(pInitialVirtualSampleNumber + iCount)

115:        For lLoop1 = 1 To iCount
116:          adNewX(pInitialVirtualSampleNumber + lLoop1) = adVirtualEastings(lLoop1)
117:          adNewY(pInitialVirtualSampleNumber + lLoop1) = adVirtualNorthings(lLoop1)
118:          adNewZ(pInitialVirtualSampleNumber + lLoop1) = adVirtualVerticals(lLoop1)
119:        Next

120:        pInitialVirtualSampleNumber = pInitialVirtualSampleNumber + iCount

121:      Next

122:      alNumberofSuccessfulNewSamples = pInitialVirtualSampleNumber

          ' Reached only after the loop completes. At this point alNumberofSuccessfulNewSamples
          ' holds the appended sample total, not the number of design points.
          MsgBox("The " & CStr(alNumberofSuccessfulNewSamples) & _
             " new samples included in the sample design would find a hotspot of size " _
             & aclsElipGrid.HotSpotArea _
             & " with probability " _
             & aclsElipGrid.Probability & ".")

    End Sub

    ''' <summary>
    ''' Collects the IDs of the current media's included contaminants, builds merged data arrays for
    ''' them and opens the univariate statistics display. A failed build or an empty result ends the
    ''' routine early.
    ''' </summary>
    Public Sub CalculateMultipleStatisticsNew(ByRef aclsDataQueryTools As clsDataQueryTools, _
                                              ByRef alNumberOfData As Integer, _
                                              ByRef abIncludeID() As Boolean, _
                                              ByRef alNumberOfContaminantsInThisMedia As Integer, _
                                              ByRef alMediaTypeContaminantArray(,) As Integer, _
                                              ByRef asContaminantNames() As String, _
                                              ByRef adX() As Double, _
                                              ByRef adY() As Double, _
                                              ByRef adZ() As Double, _
                                              ByRef adV() As Double, _
                                              ByRef abContaminantIsIncluded() As Boolean, _
                                              ByRef abLogTransformed() As Boolean, _
                                              ByRef acolHTMLReports As colHTMLReports, _
                                              ByRef abOk As Boolean)


        Dim lContaminantLoop As Integer
        Dim lReverseContaminantNumber As Integer
        ' A 1-based list of contaminant IDs to analyse, grown one element at a time; it stays
        ' Nothing when no contaminant is included.
        Dim alIncludedContamList() As Integer

        Dim iNumberOfContaminantsIncluded As Integer = 0

        ' Maps each position within the current media to a contaminant ID through
        ' alMediaTypeContaminantArray(MediaId, position) and keeps the ID only if
        ' abContaminantIsIncluded is True for it. Example: positions 1-3 mapping to IDs 7, 2 and
        ' 9, with only 7 and 9 included, give a list of 7 at index 1 and 9 at index 2.
        For lContaminantLoop = 1 To alNumberOfContaminantsInThisMedia
            lReverseContaminantNumber = alMediaTypeContaminantArray(aclsDataQueryTools.MediaData.MediaId, lContaminantLoop)
            If abContaminantIsIncluded(lReverseContaminantNumber) Then
                iNumberOfContaminantsIncluded = iNumberOfContaminantsIncluded + 1
                ReDim Preserve alIncludedContamList(iNumberOfContaminantsIncluded)
                alIncludedContamList(iNumberOfContaminantsIncluded) = lReverseContaminantNumber
            End If
        Next lContaminantLoop

        ' Outputs of the build: a name and a 1-based start offset per contaminant, plus one
        ' concatenated run of values, detect flags and coordinates.
        Dim alContaminantStartLocations() As Integer
        Dim asContaminantNamesUsed() As String
        Dim adCompleteDataSet() As Double
        Dim alCompleteDetectSet() As Integer
        Dim adCompleteXSet() As Double
        Dim adCompleteYSet() As Double
        Dim adCompleteZSet() As Double

        BuildDataArraysForMultipleContaminantsForValtaTec(aclsDataQueryTools, _
                    alNumberOfData, _
                    abIncludeID, _
                    asContaminantNames, _
                    adX, _
                    adY, _
                    adZ, _
                    adV, _
                    alIncludedContamList, _
                    abContaminantIsIncluded, _
            asContaminantNamesUsed, _
            alContaminantStartLocations, _
                    adCompleteDataSet, _
                    alCompleteDetectSet, _
                    adCompleteXSet, _
                    adCompleteYSet, _
                    adCompleteZSet, _
                    abOk)

        ' A build returning abOk False, including one canceled from its progress form, ends here
        ' with no further message.
        If Not abOk Then Exit Sub

        Dim lNumberOfContaminantsToAnalyze As Integer
        ' If no contaminant contributed samples, the merged data array is Nothing and UBound
        ' raises; the error is caught here so a message can be shown instead.
        On Error Resume Next
        lNumberOfContaminantsToAnalyze = UBound(adCompleteDataSet)
        If Err.Number > 0 Then
            MsgBox("Error calculating statistics. No data available.")
            Exit Sub
        End If
        On Error GoTo 0
        Dim oStatistics As FSERAv5.Statistics
        oStatistics = New FSERAv5.StatisticsClass

        ' Receives the parallel merged arrays along with the current report directory and working
        ' report name.
        oStatistics.ShowUnivariateStatistics(asContaminantNamesUsed, alContaminantStartLocations, _
            adCompleteXSet, adCompleteYSet, adCompleteZSet, adCompleteDataSet, alCompleteDetectSet, _
                  acolHTMLReports.CurrentReportDirectory, acolHTMLReports.CurrentWorkingReportName)

        ' The statistics object reference is released once the display call returns.
        oStatistics = Nothing

    End Sub

    ''' <summary>
    ''' Concatenates per-contaminant sample data into single arrays. It first copies the coordinates
    ''' of the records flagged in abIncludeID (1 to alNumberOfData) into 1-based temporary arrays.
    ''' Then, for each ID in alChemicalIDsToUse, it fetches that contaminant's data with
    ''' ProcessTheNextData, reduces it with LoadLocalDataArray and appends the resulting samples.
    ''' abOk is False at entry and becomes True only after the contaminant loop finishes. An empty
    ''' ID list shows a message and exits, and canceling the progress form also exits early.
    ''' </summary>
    Public Sub BuildDataArraysForMultipleContaminantsForValtaTec(ByRef aclsDataQueryTools As clsDataQueryTools, _
                                              ByRef alNumberOfData As Integer, _
                                              ByRef abIncludeID() As Boolean, _
                                              ByRef asContaminantNames() As String, _
                                              ByRef adX() As Double, _
                                              ByRef adY() As Double, _
                                              ByRef adZ() As Double, _
                                              ByRef adV() As Double, _
                                              ByRef alChemicalIDsToUse() As Integer, _
                                              ByRef abContaminantIsIncluded() As Boolean, _
              ByRef asContaminantNamesUsed() As String, _
              ByRef alContaminantStartLocations() As Integer, _
                                              ByRef adCompleteDataSet() As Double, _
                                              ByRef alCompleteDetectSet() As Integer, _
                                              ByRef adCompleteXSet() As Double, _
                                              ByRef adCompleteYSet() As Double, _
                                              ByRef adCompleteZSet() As Double, _
                                              ByRef abOk As Boolean)

        Dim bOk As Boolean
        ' Filled per contaminant by ProcessTheNextData and passed straight on to
        ' LoadLocalDataArray.
        Dim bResponseArray() As Boolean
        Dim bDetectArray() As Boolean
        Dim lLoop1 As Integer
        Dim lLoop2 As Integer
        Dim lContaminantIDNumber As Integer
        ' Number of entries ProcessTheNextData found for the current contaminant, which
        ' LoadLocalDataArray takes as its input count.
        Dim lNumberOfTimesFoundInDatabase As Integer
        Dim adUniqueX() As Double
        Dim adUniqueY() As Double
        Dim adUniqueZ() As Double
        Dim adUniqueData() As Double
        ' Fixed-size buffer with indexes 0 to 24, passed to ProcessTheNextData on every call.
        Dim pInComingValues(24) As Double
        ' LoadLocalDataArray's result for one contaminant, read from index 1 up to
        ' lNumberOfReplicateSamples.
        Dim adOutGoingData() As Double
        ' These flags are Boolean but are stored in the Integer alCompleteDetectSet. With Option
        ' Strict Off, the conversion turns True into -1 and False into 0.
        Dim abOutGoingDetect() As Boolean
        Dim adOutGoingX() As Double
        Dim adOutGoingY() As Double
        Dim adOutGoingZ() As Double

        Dim aclsSADAConstants As clsSADAConstants
        ' Only a contaminant that yields at least one sample gets a name and a start location,
        ' which keeps asContaminantNamesUsed aligned with alContaminantStartLocations. Starts are
        ' 1-based offsets into the merged arrays: 4 samples followed by 3 give starts of 1 and 5,
        ' a last index of 7, and lDetectionStart values of 0, 4 and then 7. DoEvents lets the
        ' progress form register a cancel between contaminants. If no record is included, the loop
        ' is skipped and abOk is still set True with the merged arrays left Nothing.
        aclsSADAConstants = New clsSADAConstants

100:    Dim frmMyProgress As frmSingleProgress
101:    frmMyProgress = New frmSingleProgress

102:    abOk = False

103:    On Error Resume Next

104:    Dim lNumberOfContaminantsToAnalyze As Integer
105:    lNumberOfContaminantsToAnalyze = UBound(alChemicalIDsToUse)

106:    If Err.Number > 0 Then
107:      MsgBox("No contaminants available.")
108:      Exit Sub
109:    End If

110:    On Error GoTo 0

112:    Dim alVirtualLocationIDs() As Integer
113:    Dim lDetectionStart As Integer
114:    Dim lNumberOfContaminants As Integer
115:    Dim lTotalNumberOfIDEntered As Integer = 0

116:    For lLoop1 = 1 To alNumberOfData
117:      If abIncludeID(lLoop1) Then
118:        lTotalNumberOfIDEntered = lTotalNumberOfIDEntered + 1
        End If
119:    Next

120:    Dim lTotalNumberOfCurrentMediaContaminants As Integer

121:    lTotalNumberOfCurrentMediaContaminants = 0

122:    Dim adTempx(lTotalNumberOfIDEntered) As Double, adTempy(lTotalNumberOfIDEntered) As Double, adTempz(lTotalNumberOfIDEntered) As Double

123:    Dim lNumberOfReplicateSamples As Integer

124:    lTotalNumberOfIDEntered = 0

125:    For lLoop1 = 1 To alNumberOfData

126:      If abIncludeID(lLoop1) Then
127:        lTotalNumberOfIDEntered = lTotalNumberOfIDEntered + 1
128:        adTempx(lTotalNumberOfIDEntered) = adX(lLoop1)
129:        adTempy(lTotalNumberOfIDEntered) = adY(lLoop1)
130:        adTempz(lTotalNumberOfIDEntered) = adZ(lLoop1)
        End If
131:    Next

132:    With frmMyProgress
133:      .ShowTheForm("Processing contaminants...", 0, lNumberOfContaminantsToAnalyze, "", False)

134:      If lTotalNumberOfIDEntered > 0 Then

135:        For lLoop2 = 1 To lNumberOfContaminantsToAnalyze
136:          .UpdateTheForm("Processing contaminant " & lLoop2 & " out of " & lNumberOfContaminantsToAnalyze, lLoop2, "")
137:          System.Windows.Forms.Application.DoEvents()

138:          If .ProcessWasCanceled Then
139:            abOk = False
140:            .UnloadTheForm()
141:            Exit Sub
            End If

142:          lContaminantIDNumber = alChemicalIDsToUse(lLoop2)

143:          If abContaminantIsIncluded(lContaminantIDNumber) Then

      ' STEP 5
          ' STEP 6
145:              Call modDatabaseOperations.ProcessTheNextData(aclsDataQueryTools, _
                  lContaminantIDNumber, _
                  lNumberOfTimesFoundInDatabase, _
                  alVirtualLocationIDs, _
                  adUniqueX, _
                  adUniqueY, _
                  adUniqueZ, _
                  adUniqueData, _
                  bResponseArray, _
                  bDetectArray, _
                  True, _
                  lNumberOfContaminants, _
                  pInComingValues, _
                  adTempx, _
                  adTempy, _
                  adTempz, _
                  asContaminantNames(lContaminantIDNumber) & _
                  "(" & lLoop2 & " of " & lNumberOfContaminantsToAnalyze & ")", _
                  True, _
                  bOk)

146:            If bOk Then
147:              .UnloadTheForm()
148:              Exit Sub
149:            End If

      'STEP 7
150:            Call LoadLocalDataArray(lNumberOfTimesFoundInDatabase, _
                 adUniqueX, _
                 adUniqueY, _
                 adUniqueZ, _
                 adUniqueData, _
                 bResponseArray, _
                 bDetectArray, _
                 adOutGoingX, _
                 adOutGoingY, _
                 adOutGoingZ, _
                 adOutGoingData, _
                 lNumberOfReplicateSamples, _
                 abOutGoingDetect, _
                 lNumberOfContaminants)

151:            If lNumberOfReplicateSamples > 0 Then
152:              lTotalNumberOfCurrentMediaContaminants = lTotalNumberOfCurrentMediaContaminants + 1
153:              ReDim Preserve asContaminantNamesUsed(lTotalNumberOfCurrentMediaContaminants)
154:              ReDim Preserve alContaminantStartLocations(lTotalNumberOfCurrentMediaContaminants)

155:              asContaminantNamesUsed(lTotalNumberOfCurrentMediaContaminants) = asContaminantNames(lContaminantIDNumber)
              ' clsStatistics class expects this as starting with 1.
156:              alContaminantStartLocations(lTotalNumberOfCurrentMediaContaminants) = lDetectionStart + 1

              ' STEP 8

157:              ReDim Preserve adCompleteDataSet(lDetectionStart + lNumberOfReplicateSamples)
158:              ReDim Preserve alCompleteDetectSet(lDetectionStart + lNumberOfReplicateSamples)
159:              ReDim Preserve adCompleteXSet(lDetectionStart + lNumberOfReplicateSamples)
160:              ReDim Preserve adCompleteYSet(lDetectionStart + lNumberOfReplicateSamples)
161:              ReDim Preserve adCompleteZSet(lDetectionStart + lNumberOfReplicateSamples)

162:              For lLoop1 = 1 To lNumberOfReplicateSamples
163:                adCompleteDataSet(lLoop1 + lDetectionStart) = adOutGoingData(lLoop1)
164:                alCompleteDetectSet(lLoop1 + lDetectionStart) = abOutGoingDetect(lLoop1)
165:                adCompleteXSet(lLoop1 + lDetectionStart) = adOutGoingX(lLoop1)
166:                adCompleteYSet(lLoop1 + lDetectionStart) = adOutGoingY(lLoop1)
167:                adCompleteZSet(lLoop1 + lDetectionStart) = adOutGoingZ(lLoop1)
168:              Next

              ' STEP 9
169:              lDetectionStart = lDetectionStart + lNumberOfReplicateSamples
            End If
        End If
170:    Next
      End If
      End With

171:    frmMyProgress.UnloadTheForm()

172:    abOk = True

173:    aclsSADAConstants = Nothing

    End Sub

End Module
