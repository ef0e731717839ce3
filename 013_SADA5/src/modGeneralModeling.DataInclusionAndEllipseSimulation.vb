' Decides which sample points and grid blocks lie inside the site and the active layer polygons,
' and uses those inclusion flags to build CDFs at indicator cutoffs, to copy kept data into
' compact local arrays, and to run variography. It also estimates, by Monte Carlo, how often
' randomly placed and rotated ellipsoids capture sample points. DetermineDataInclusion and
' DetermineBlockInclusion both call DetermineSinglePointInclusion, at each data point or at each
' block centre. The flags they produce are then read by DevelopDataBasedCDF, LoadLocalDataArray
' and the selected-data path of CheckIndicatorCutoffs. All arrays are 1-based, so element 0 is
' left unused. Values equal to -1.0E+20 are skipped wherever data are gathered.
Option Strict Off
Option Explicit On
Partial Module modGeneralModeling


    ''' <summary>
    ''' Checks whether the variography set's indicator cutoffs give a strictly increasing CDF over
    ''' the active data, and tells the user the outcome in a message box. abOk is set to False on
    ''' the no-data paths and otherwise by GlobalCDFIsStrictlyIncreasing. When the error report
    ''' carries an error, abOk keeps the value the caller passed in.
    ''' </summary>
    Public Sub CheckIndicatorCutoffs(ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef adV() As Double, ByRef abIncludeID() As Boolean, ByRef abThreeDimensional As Boolean, ByRef abUseOnlySelectedData As Boolean, ByRef aclsVariographySet As clsVariographySet, ByRef abOk As Boolean)

        Dim llNumberOfActivePoints As Integer
        Dim lactivedata() As Double
        Dim ldx() As Double
        Dim ldy() As Double
        Dim ldz() As Double
        Dim lNumberOfVariables As Integer
        Dim larrayofcutoffvalues() As Double
        Dim larrayofcdf() As Double
        Dim lFirstRepeatingIndex As Integer
        Dim lLastRepeatingIndex As Integer

        Dim lclserrorreport As clsErrorReport

        lclserrorreport = New clsErrorReport
        ' Resume Next stays in force for the whole routine. An unallocated adV makes UBound raise,
        ' and that error is caught through Err.Number and treated as zero points.
        On Error Resume Next

        ' Because the arrays are 1-based, UBound gives the number of points.
        lNumberOfVariables = UBound(adV)
        If Err.Number > 0 Then
            lNumberOfVariables = 0
        End If
        If lNumberOfVariables > 0 Then
            ' The active values and their count come back in lactivedata and
            ' llNumberOfActivePoints, and the CDF below is built only from those.
            Call ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(adV, adX, adY, adZ, abIncludeID, lactivedata, ldx, ldy, ldz, abUseOnlySelectedData, llNumberOfActivePoints, lclserrorreport)
            If lclserrorreport.ErrorID > 0 Then
                'error has occured
                Call MsgBox("An error occured (" & Err.Description & ").")
            ElseIf llNumberOfActivePoints > 0 Then
                Call aclsVariographySet.ReturnArrayOfCutoffValues(larrayofcutoffvalues)
                ' Passing True asks GlobalCDF to normalize the CDF over IndicatorTransformCount
                ' cutoffs before it is tested for repeats.
                Call GlobalCDF(aclsVariographySet.IndicatorTransformCount, larrayofcutoffvalues, lactivedata, larrayofcdf, True)

                ' Besides setting abOk, this returns the first and last cutoff indices where the
                ' CDF stops rising, and the failure message below quotes them.
                Call GlobalCDFIsStrictlyIncreasing(aclsVariographySet.IndicatorTransformCount, larrayofcdf, lFirstRepeatingIndex, lLastRepeatingIndex, abOk)
                If Not abOk Then
                    Call MsgBox("The set of indicator cutoffs you have chosen do not produce a strictly increasing CDF for the current data set. This will cause problems for indicator kriging. In order to produce a strictly increasing CDF, the number of data points falling below each indicator value must increase as indicator values increase. Between cutoff " & CStr(lFirstRepeatingIndex) & " and " & CStr(lLastRepeatingIndex) & " the number of data points remain the same.")
                Else
                    Call MsgBox("The current cutoffs are ok (no repeated percentiles).")
                End If
            Else
                ' Reached when adV has entries but none of them survive the active-point filter.
                ' The message assumes the selected-data option is the cause.
                Call MsgBox("You currently have the option Use only selected data checked on the geo tab and there are no selected data points to check the CDF.")
                abOk = False
            End If

        Else
            Call MsgBox("There are no data points to check the CDF.")
            abOk = False
        End If

    End Sub


    ''' <summary>
    ''' Builds a CDF at the given cutoffs from every point that passes the filter, meaning it is
    ''' included or selection is off, and whose value is not -1.0E+20. It makes two passes, first
    ''' counting and then filling, so laVData is sized exactly. Example: adV = (5, -1.0E+20, 7) with
    ''' selection off gives a count of 2, laVData(1) = 5 and laVData(2) = 7.
    ''' </summary>
    Public Sub DevelopDataBasedCDF(ByRef adV() As Double, ByRef abIncludeID() As Boolean, ByRef abThreeDimensional As Boolean, ByRef abUseOnlySelectedData As Boolean, ByRef adIndicatorCutoffs() As Double, ByRef adDataBasedCDF() As Double, ByRef abNormalizeTheCDF As Boolean, ByRef abOk As Boolean)

        Dim lIndex As Integer
        Dim lnumberofactivedata As Integer
        Dim laVData() As Double
        Dim lNumberOfVariables As Integer
        Dim lNumberOfIndicatorCutoffs As Integer
        Dim lclserrorreport As clsErrorReport

        lclserrorreport = New clsErrorReport
        On Error Resume Next

        ' Preset to True, so only the two no-data branches can turn it False.
        abOk = True

        lNumberOfVariables = UBound(adV)
        If Err.Number > 0 Then
            lNumberOfVariables = 0
        End If
        If lNumberOfVariables > 0 Then

            'find the number of active data
            For lIndex = 1 To lNumberOfVariables
                ' With selection off, Not abUseOnlySelectedData makes every index pass. VB's Or
                ' evaluates both sides, so abIncludeID is still read at each index.
                If abIncludeID(lIndex) Or Not abUseOnlySelectedData Then
                    If adV(lIndex) <> -1.0E+20 Then
                        lnumberofactivedata = lnumberofactivedata + 1
                    End If
                End If
            Next lIndex
            If lnumberofactivedata > 0 Then
                ' The cutoffs are also 1-based, so UBound is the cutoff count that GlobalCDF
                ' receives.
                lNumberOfIndicatorCutoffs = UBound(adIndicatorCutoffs)
                ReDim laVData(lnumberofactivedata)
                ' The counter is reset so it can serve as the fill position. The second pass
                ' applies the same filter, so it ends at the same count.
                lnumberofactivedata = 0
                For lIndex = 1 To lNumberOfVariables
                    If abIncludeID(lIndex) Or Not abUseOnlySelectedData Then
                        If adV(lIndex) <> -1.0E+20 Then
                            lnumberofactivedata = lnumberofactivedata + 1
                            laVData(lnumberofactivedata) = adV(lIndex)
                        End If
                    End If
                Next lIndex
                ' The caller's normalize flag is passed straight through, unlike
                ' CheckIndicatorCutoffs, which always normalizes.
                Call GlobalCDF(lNumberOfIndicatorCutoffs, adIndicatorCutoffs, laVData, adDataBasedCDF, abNormalizeTheCDF)
            Else
                Call MsgBox("You currently have the option Use only selected data checked and there are no selected data points to check the CDF.")
                abOk = False
            End If
        Else
            Call MsgBox("There are no data points to check the CDF.")
            abOk = False
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds abIncludeID with one flag per point. For background media every point is included;
    ''' otherwise each point goes through DetermineSinglePointInclusion. The routine appends its
    ''' name to the report's ErrorLocation and restores it on normal exit. Any runtime error is
    ''' recorded in the report's ErrorID and ErrorDescription.
    ''' </summary>
    Public Sub DetermineDataInclusion(ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef abIncludeID() As Boolean, ByRef acolLayers As colLayer, ByRef alMediaId As Integer, ByRef aclsErrorReport As clsErrorReport, Optional ByRef abShowSingleProgress As Boolean = False)

        Dim lNumberOfPoints As Integer
        Dim lindex As Integer
        Dim lsingleprogress As frmSingleProgress
        Dim lclsMediaType As clsMediaTypes
        Dim bShowTheAdvancedProgress As Boolean


        Dim dyVal As Double
        Dim dxVal As Double
        Dim dZVal As Double
        Dim lclssadaconstants As clsSADAConstants

        lclsMediaType = New clsMediaTypes
        lclssadaconstants = New clsSADAConstants
        ' This Resume Next covers only the UBound probe. The GoTo L0 handler below replaces it.
        On Error Resume Next

        lNumberOfPoints = UBound(adX)
        If Err.Number > 0 Then
            lNumberOfPoints = 0
        End If

        ' The progress form appears only when the caller asks for it and there are more than 1000
        ' points. For example, 1500 points shows it and 800 points does not.
        bShowTheAdvancedProgress = (abShowSingleProgress And (lNumberOfPoints > 1000))
        If bShowTheAdvancedProgress Then
            lsingleprogress = New frmSingleProgress
            Call lsingleprogress.ShowTheForm("Configuring data....", 0, 100, "", True)
        End If

        On Error GoTo L0
        Dim lsprocedurename As String
        lsprocedurename = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsprocedurename & "\DetermineDataInclusion"

        ' ReDim throws away any earlier flags, so every entry is rewritten below.
        ReDim abIncludeID(lNumberOfPoints)
        If alMediaId = clsMediaTypes.BackGroundMedia Then
            For lindex = 1 To lNumberOfPoints
                abIncludeID(lindex) = True
            Next lindex
        Else
            For lindex = 1 To lNumberOfPoints
                ' The form is refreshed every 500th point. Point 500 of 2000 shows CInt(0.25 *
                ' 100) = 25 percent.
                If lindex Mod 500 = 0 Then
                    If bShowTheAdvancedProgress Then
                        Call lsingleprogress.UpdateTheForm("Configuring data....", CInt(lindex / lNumberOfPoints * 100), "")
                        lsingleprogress.Refresh()
                    End If
                End If

                dyVal = adY(lindex)
                dxVal = adX(lindex)
                dZVal = adZ(lindex)
                ' The flag is preset to False, and the single-point test then overwrites it.
                abIncludeID(lindex) = False
                ' Array elements are passed ByRef as variables, so the test's result lands
                ' directly in abIncludeID(lindex).
                DetermineSinglePointInclusion(dxVal, dyVal, dZVal, abIncludeID(lindex), acolLayers, alMediaId, aclsErrorReport, lclssadaconstants.GraphicalConstants)

            Next lindex

        End If
        If bShowTheAdvancedProgress Then
            Call lsingleprogress.UpdateTheForm("Configuring data....done.", 100, "")
            lsingleprogress.Refresh()
            Call lsingleprogress.UnloadTheForm()
        End If

        aclsErrorReport.ErrorLocation = lsprocedurename
        Exit Sub

L0:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number

    End Sub

    ''' <summary>
    ''' Decides inclusion for one point. Background media is always included. Any other point must
    ''' first be inside the site boundary in x and y, and then each layer whose vertical range holds
    ''' z can decide. Only a positive polygon hit ends the loop, so a later layer that also holds z
    ''' can overwrite an earlier layer's result.
    ''' </summary>
    Public Sub DetermineSinglePointInclusion(ByRef adX As Double, ByRef adY As Double, ByRef adZ As Double, ByRef abIncludeID As Boolean, ByRef acolLayers As colLayer, ByRef alMediaId As Integer, ByRef aclsErrorReport As clsErrorReport, ByRef aclsGraphicalConstants As clsGraphicalConstants)

        Dim lindex As Integer
        Dim lclsMediaType As clsMediaTypes
        Dim clsplevel As clsPolygonLevel
        Dim dyVal As Double
        Dim dxVal As Double
        Dim dZVal As Double

        lclsMediaType = New clsMediaTypes
        On Error Resume Next


        On Error GoTo L0
        Dim lsprocedurename As String
        lsprocedurename = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsprocedurename & "\DetermineDataInclusion"
        If alMediaId = clsMediaTypes.BackGroundMedia Then
            abIncludeID = True
        Else
            dyVal = adY
            dxVal = adX
            dZVal = adZ
            ' The point stays excluded when it lies outside the boundary or when no layer holds
            ' its z.
            abIncludeID = False
            If acolLayers.InsideSiteBoundary(dxVal, dyVal) Then
                ' Layers are keyed by the string of their 1-based position, which is why
                ' CStr(lindex) is used.
                For lindex = 1 To acolLayers.Count
                    If acolLayers.Item(CStr(lindex)).PointIsInTheLayer(dZVal) Then
                        If acolLayers.Item(CStr(lindex)).Interpolate Then
                            clsplevel = acolLayers.Item(CStr(lindex)).PolygonLevel
                            If Not clsplevel Is Nothing Then
                                If clsplevel.NumberOfLineSegmentsOnThisLevel > 0 Then
                                    ' The polygon test is called with y first and then x.
                                    If IsAnIncludedPointBasedOnCurrentPolygonStructures(dyVal, dxVal, clsplevel) Then
                                        abIncludeID = True
                                        ' Leaving the loop here fixes the result as True, so no
                                        ' later layer can clear it.
                                        Exit For
                                    End If
                                Else
                                    ' A polygon level with no line segments does not restrict the
                                    ' point, because the boundary test has already passed.
                                    abIncludeID = True
                                End If
                            Else
                                abIncludeID = True
                            End If
                        Else
                            ' A layer that holds z but is not interpolated sets False, even if an
                            ' earlier layer set True.
                            abIncludeID = False
                        End If
                    End If
                Next lindex

            End If
        End If
        aclsErrorReport.ErrorLocation = lsprocedurename
        Exit Sub

L0:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number

    End Sub

    ''' <summary>
    ''' Fills one flag per block of an NumberOfX by NumberOfY grid, repeated for each layer, in a
    ''' flat array. The index is (layer - 1) * nx * ny + (y - 1) * nx + x. Each block is tested at
    ''' its centre, Xbegin + (i - 1) * XSize + XSize / 2, so Xbegin 0, XSize 10 and i = 3 give 25.
    ''' The layer's VerticalInterpolationPoint is used as the block's z.
    ''' </summary>
    Public Sub DetermineBlockInclusion(ByRef aclsGridDefinition As clsGridDefinition, ByRef abIncludeBlock() As Boolean, ByRef acolLayers As colLayer, ByRef aclsErrorReport As clsErrorReport, Optional ByRef abShowSingleProgress As Boolean = False)

        Dim lnumberofy As Integer
        Dim lxindex As Integer
        Dim lyindex As Integer
        Dim lzIndex As Integer
        Dim lnumberofx As Integer
        Dim lnumberofz As Integer
        Dim lTheNumberInTheCurrentLayer As Integer
        Dim ldx As Double
        Dim ldy As Double
        Dim ldz As Double
        Dim ldx0 As Double
        Dim ldy0 As Double
        Dim ldxpoint As Double
        Dim ldypoint As Double
        Dim lclsplevel As clsPolygonLevel
        Dim lclsgraphicalconstants As clsGraphicalConstants
        Dim lCallAdvancedProgress As Boolean
        Dim lsingleprogress As frmSingleProgress


        lclsgraphicalconstants = New clsGraphicalConstants

        lnumberofx = aclsGridDefinition.NumberOfX
        lnumberofy = aclsGridDefinition.NumberOfY
        lnumberofz = acolLayers.Count

        ldx0 = aclsGridDefinition.Xbegin
        ldy0 = aclsGridDefinition.Ybegin

        ldx = aclsGridDefinition.XSize
        ldy = aclsGridDefinition.YSize

        ' The progress form appears only when requested and there are more than 25000 blocks; for
        ' example, 100 x 100 x 3 = 30000 shows it.
        lCallAdvancedProgress = (abShowSingleProgress And (lnumberofx * lnumberofy * lnumberofz > 25000))
        If lCallAdvancedProgress Then
            lsingleprogress = New frmSingleProgress
            Call lsingleprogress.ShowTheForm("Configuring blocks....", 0, 100, "", True)
        End If

        ' The array is sized to the total block count, and slot 0 is unused because block indices
        ' start at 1.
        ReDim abIncludeBlock(lnumberofx * lnumberofy * lnumberofz)

        Dim lcounter As Integer
        Dim lnumber As Integer
        lcounter = 0
        For lzIndex = 1 To acolLayers.Count
            ' DoEvents runs once per layer, which keeps the UI responsive during long grids.
            System.Windows.Forms.Application.DoEvents()
            ' This is the offset of the layer's first block. With nx = 4 and ny = 5, layer 3
            ' starts at 40, so cell x = 2, y = 1 lands at index 42.
            lTheNumberInTheCurrentLayer = ((lzIndex - 1) * lnumberofx * lnumberofy)
            ldz = acolLayers.Item(CStr(lzIndex)).VerticalInterpolationPoint
            If acolLayers.Item(CStr(lzIndex)).Interpolate Then
                lclsplevel = acolLayers.Item(CStr(lzIndex)).PolygonLevel
                If Not lclsplevel Is Nothing Then
                    If lclsplevel.NumberOfLineSegmentsOnThisLevel > 0 Then
                        ' lnumber counts row by row within a layer, with x varying fastest, and it
                        ' restarts at zero for each layer.
                        lnumber = 0
                        For lyindex = 1 To lnumberofy
                            ldypoint = ldy0 + ((lyindex - 1) * ldy) + (ldy / 2)
                            For lxindex = 1 To lnumberofx
                                lnumber = lnumber + 1
                                ldxpoint = ldx0 + ((lxindex - 1) * ldx) + (ldx / 2)
                                lcounter = lcounter + 1

                                ' lcounter runs across all layers, so the percentage covers the
                                ' whole grid rather than one layer.
                                If lcounter Mod 5000 = 0 Then
                                    If lCallAdvancedProgress Then
                                        Call lsingleprogress.UpdateTheForm("Configuring blocks....", CInt(lcounter / (lnumberofx * lnumberofy * lnumberofz) * 100), "")
                                        lsingleprogress.Refresh()
                                    End If
                                End If

                                ' Layers with polygon segments use the full single-point test, at
                                ' the block centre and the layer's interpolation height. The
                                ' result is written into the block's flag through ByRef.
                                Call DetermineSinglePointInclusion(ldxpoint, ldypoint, ldz, abIncludeBlock(lTheNumberInTheCurrentLayer + lnumber), acolLayers, 0, aclsErrorReport, lclsgraphicalconstants)
                            Next lxindex
                        Next lyindex
                    Else
                        lnumber = 0
                        For lyindex = 1 To lnumberofy
                            ldypoint = ldy0 + ((lyindex - 1) * ldy) + (ldy / 2)
                            For lxindex = 1 To lnumberofx
                                lnumber = lnumber + 1
                                ldxpoint = ldx0 + ((lxindex - 1) * ldx) + (ldx / 2)
                                lcounter = lcounter + 1

                                If lcounter Mod 5000 = 0 Then
                                    If lCallAdvancedProgress Then
                                        Call lsingleprogress.UpdateTheForm("Configuring blocks....", CInt(lcounter / (lnumberofx * lnumberofy * lnumberofz) * 100), "")
                                        lsingleprogress.Refresh()
                                    End If
                                End If

                                ' Without polygon segments, only the site boundary decides
                                ' inclusion.
                                If acolLayers.InsideSiteBoundary(ldxpoint, ldypoint) Then
                                    abIncludeBlock(lTheNumberInTheCurrentLayer + lnumber) = True
                                Else
                                    abIncludeBlock(lTheNumberInTheCurrentLayer + lnumber) = False
                                End If
                            Next lxindex
                        Next lyindex
                    End If
                Else
                    ' A layer with no polygon level object uses the same boundary-only test.
                    lnumber = 0
                    For lyindex = 1 To lnumberofy
                        ldypoint = ldy0 + ((lyindex - 1) * ldy) + (ldy / 2)
                        For lxindex = 1 To lnumberofx
                            lnumber = lnumber + 1
                            ldxpoint = ldx0 + ((lxindex - 1) * ldx) + (ldx / 2)
                            lcounter = lcounter + 1

                            If lcounter Mod 5000 = 0 Then
                                If lCallAdvancedProgress Then
                                    Call lsingleprogress.UpdateTheForm("Configuring blocks....", CInt(lcounter / (lnumberofx * lnumberofy * lnumberofz) * 100), "")
                                    lsingleprogress.Refresh()
                                End If
                            End If

                            If acolLayers.InsideSiteBoundary(ldxpoint, ldypoint) Then
                                abIncludeBlock(lTheNumberInTheCurrentLayer + lnumber) = True
                            Else
                                abIncludeBlock(lTheNumberInTheCurrentLayer + lnumber) = False
                            End If
                        Next lxindex
                    Next lyindex
                End If
            Else
                ' Blocks in non-interpolated layers are always excluded. The counter still
                ' advances so progress stays in step with the other layers.
                lnumber = 0
                For lyindex = 1 To lnumberofy
                    ldypoint = ldy0 + ((lyindex - 1) * ldy) + (ldy / 2)
                    For lxindex = 1 To lnumberofx
                        lnumber = lnumber + 1
                        ldxpoint = ldx0 + ((lxindex - 1) * ldx) + (ldx / 2)
                        lcounter = lcounter + 1

                        If lcounter Mod 5000 = 0 Then
                            If lCallAdvancedProgress Then
                                Call lsingleprogress.UpdateTheForm("Configuring blocks....", CInt(lcounter / (lnumberofx * lnumberofy * lnumberofz) * 100), "")
                                lsingleprogress.Refresh()
                            End If
                        End If

                        abIncludeBlock(lTheNumberInTheCurrentLayer + lnumber) = False
                    Next lxindex
                Next lyindex
            End If
        Next lzIndex

        If lCallAdvancedProgress Then
            Call lsingleprogress.UpdateTheForm("Configuring blocks....(done)", 100, "")
            lsingleprogress.Refresh()
            Call lsingleprogress.UnloadTheForm()
        End If

    End Sub

    ''' <summary>
    ''' Monte Carlo estimate over alNumberOfRuns ellipsoids. For each run, a centre is drawn in the
    ''' min/max box until it lands in an active layer polygon, rotation angles are drawn, and each
    ''' sample point is classed as a hit or a miss. The axis lengths act as half-axes. The outputs
    ''' are the average number of hits per run and the fraction of runs with at least one hit.
    ''' </summary>
    Public Sub Simulate3DEllipses(ByRef adXSamplePoints() As Double, ByRef adYSamplePoints() As Double, ByRef adZSamplePoints() As Double, ByRef alNumberOfRuns As Integer, ByRef adEllipseXAxisLength As Double, ByRef adEllipseYAxisLength As Double, ByRef adEllipseZAxisLength As Double, ByRef adMinX As Double, ByRef adMinY As Double, ByRef adMinZ As Double, ByRef adMaxX As Double, ByRef adMaxY As Double, ByRef adMaxZ As Double, ByRef adProbabilityofHit As Double, ByRef adAverageNumberofHitsInTheEllipsoid As Double, ByRef acolLayers As colLayer, ByRef adUpperLimitOnZRotationAngleInDegrees As Double)


        Dim lnSamplePoints As Integer
        Dim lirun As Integer
        Dim lisamplepoint As Integer
        Dim lbfoundanicepoint As Boolean
        Dim abIsinEllipsoid() As Boolean
        Dim abIsinEllipsoidMinor() As Boolean
        Dim abIsinEllipsoidMajor() As Boolean

        Dim dis As Double 'the distance from the center of the ellipsoid to the sample point.
        Dim dix1 As Double
        Dim diy1 As Double
        Dim diz1 As Double
        Dim dix2 As Double
        Dim diy2 As Double
        Dim diz2 As Double
        Dim diX As Double
        Dim diY As Double
        Dim diZ As Double
        Dim dzrot As Double
        Dim dxrot As Double
        Dim dyrot As Double
        Dim drandomX As Double
        Dim drandomY As Double
        Dim drandomZ As Double
        Dim drandomXRot As Double 'the angle the principle axis of the ellipsoid will be rotated about the x axis.
        Dim drandomZRot As Double 'the angle the principle axis of the ellipsoid will be rotated about the z axis.
        Dim drandomYRot As Double 'the angle the principle axis of the ellipsoid will be rotated about the y axis.
        Dim dsmallesthalfaxis As Double
        Dim dlargesthalfaxis As Double
        Dim dNumberOfHitsInAParticularEllipsoid As Double
        Dim dTotalNumberOfHits As Double
        Dim dCountNumberOfRunsThatHaveAtLeast1Hit As Integer
        Dim adgtoradconvertor As Double
        Dim dTestDistance As Double
        Dim lclssadaconstants As clsSADAConstants

        lclssadaconstants = New clsSADAConstants

        ' The sample count is taken from the X array alone, so the Y and Z arrays must be at least
        ' as long.
        lnSamplePoints = UBound(adXSamplePoints)
        ReDim abIsinEllipsoidMajor(lnSamplePoints)
        ReDim abIsinEllipsoidMinor(lnSamplePoints)
        ReDim abIsinEllipsoid(lnSamplePoints)

        ' Degrees-to-radians factor, built from a truncated pi.
        adgtoradconvertor = 3.14159265 / 180

        ' The smallest and largest half-axes bound the ellipsoid with an inner and an outer sphere
        ' that hold for any rotation. With half-axes 10, 4 and 2, a point 1.5 away is a hit, one
        ' 12 away is a miss, and one 6 away needs the full test.
        dlargesthalfaxis = Max(adEllipseXAxisLength, adEllipseYAxisLength)
        dlargesthalfaxis = Max(dlargesthalfaxis, adEllipseZAxisLength)
        dsmallesthalfaxis = Min(adEllipseXAxisLength, adEllipseYAxisLength)
        dsmallesthalfaxis = Min(dsmallesthalfaxis, adEllipseZAxisLength)

        For lirun = 1 To alNumberOfRuns

            'Find a random sample point in the ellipsoid.
            lbfoundanicepoint = False

            ' This loop has no cap on attempts; it redraws until
            ' CollectionOfLayersContainsPointInActivePolygon accepts the centre.
            Do Until lbfoundanicepoint
                ' Rnd returns values in [0, 1), so each coordinate falls in [min, max).
                drandomX = adMinX + (Rnd() * (adMaxX - adMinX)) 'First sample a random x in the center of the ellipsoid.
                drandomY = adMinY + (Rnd() * (adMaxY - adMinY)) 'First sample a random y in the center of the ellipsoid.
                drandomZ = adMinZ + (Rnd() * (adMaxZ - adMinZ)) 'First sample a random z in the center of the ellipsoid.

                lbfoundanicepoint = CollectionOfLayersContainsPointInActivePolygon(drandomX, drandomY, drandomZ, acolLayers, lclssadaconstants)
            Loop 'Check to see if the center of the ellipsoid is in the site and that the layer is not interpolate aclass. This keeps the ellipsoid within the volume layer (unless the next check of the z filters it out).

            ' These two angles are drawn uniformly in [0, 180) degrees.
            drandomXRot = 180 * Rnd()       'Sample the angle by which the ellipsoid will be rotated in the XY plane.
            drandomZRot = 180 * Rnd()       'Sample the angle by which the ellipsoid will be rotated in the ZY plane.
            ' An upper limit of zero fixes this angle at 0. Otherwise the angle is redrawn in [0,
            ' 180) until it is at or below the limit. A limit of 30 accepts about one draw in six,
            ' and a limit of 180 or more accepts the first draw.
            If adUpperLimitOnZRotationAngleInDegrees = 0 Then
                drandomYRot = 0
            Else
                drandomYRot = 1.0E+20
                Do While drandomYRot > adUpperLimitOnZRotationAngleInDegrees
                    drandomYRot = 180 * Rnd()       'Sample the angle by which the ellipsoid will be rotated in the YX plane.
                Loop
            End If

            ' dxrot drives the rotation about the x axis below, dzrot the rotation about the y
            ' axis, and dyrot the rotation about the z axis.
            dxrot = drandomXRot * adgtoradconvertor
            dzrot = drandomZRot * adgtoradconvertor
            dyrot = drandomYRot * adgtoradconvertor


            For lisamplepoint = 1 To lnSamplePoints

                'Find the distance between the sample point and the center of the ellipsoid
                dis = (((adXSamplePoints(lisamplepoint) - drandomX) ^ 2) + ((adYSamplePoints(lisamplepoint) - drandomY) ^ 2) + ((adZSamplePoints(lisamplepoint) - drandomZ) ^ 2)) ^ (1 / 2)

                ' Points inside the inner sphere are set as hits on all three flags and skip the
                ' rotated test.
                If dis <= dsmallesthalfaxis Then
                    abIsinEllipsoidMajor(lisamplepoint) = True
                    abIsinEllipsoidMinor(lisamplepoint) = True
                    abIsinEllipsoid(lisamplepoint) = True
                Else
                    ' A point in the shell between the two spheres is flagged only as Major, which
                    ' selects it for the rotated test below.
                    If dis <= dlargesthalfaxis And dis > dsmallesthalfaxis Then
                        abIsinEllipsoidMajor(lisamplepoint) = True
                        abIsinEllipsoidMinor(lisamplepoint) = False
                        abIsinEllipsoid(lisamplepoint) = False

                    Else
                        abIsinEllipsoidMajor(lisamplepoint) = False
                        abIsinEllipsoidMinor(lisamplepoint) = False
                        abIsinEllipsoid(lisamplepoint) = False
                    End If
                End If
            Next lisamplepoint

            ' This pass handles only shell points, Major True and Minor False. All other points
            ' keep the result from the sphere pass.
            For lisamplepoint = 1 To lnSamplePoints
                If abIsinEllipsoidMajor(lisamplepoint) = True And abIsinEllipsoidMinor(lisamplepoint) = False Then


                    ' The sample point is shifted so the ellipsoid's centre becomes the origin
                    ' before it is rotated.
                    dix1 = adXSamplePoints(lisamplepoint) - drandomX
                    diy1 = adYSamplePoints(lisamplepoint) - drandomY
                    diz1 = adZSamplePoints(lisamplepoint) - drandomZ
                    'Rotate the sample point around the x axis so that the ellipsoid lays on its side
                    diy2 = diy1 * System.Math.Cos(dxrot) - diz1 * System.Math.Sin(dxrot)
                    diz2 = diy1 * System.Math.Sin(dxrot) + diz1 * System.Math.Cos(dxrot)
                    diy1 = diy2
                    diz1 = diz2

                    'Rotate the sample point around the y axis so that the ellipsoid lays on its side
                    'We are rotating the x and z coordinates.
                    dix2 = dix1 * System.Math.Cos(dzrot) + diz1 * System.Math.Sin(dzrot)
                    diz2 = -(dix1 * System.Math.Sin(dzrot)) + diz1 * System.Math.Cos(dzrot)
                    dix1 = dix2
                    diz1 = diz2
                    'Rotate the sample point around the z axis so that the ellipsoid lays on its side
                    dix2 = dix1 * System.Math.Cos(dyrot) - diy1 * System.Math.Sin(dyrot)
                    diy2 = dix1 * System.Math.Sin(dyrot) + diy1 * System.Math.Cos(dyrot)
                    diy1 = diy2
                    diz1 = diz2
                    diX = dix1
                    diY = diy1

                    ' A point whose rotated x or y is not below the matching half-axis is marked a
                    ' miss without computing the surface height.
                    If diX < adEllipseXAxisLength And diY < adEllipseYAxisLength Then
                        On Error Resume Next
                        ' This is the ellipsoid's z half-height above the rotated (x, y), c *
                        ' sqrt(1 - x²/a² - y²/b²). With a = 10, b = 4, c = 2, x = 6 and y = 0, it
                        ' is 2 * sqrt(0.64) = 1.6. A negative bracket raised to 1/2 gives NaN, and
                        ' the comparison below is then false, so the point ends as a miss.
                        diZ = ((adEllipseZAxisLength ^ 2) * (1 - ((diX ^ 2) / (adEllipseXAxisLength ^ 2)) - ((diY ^ 2) / (adEllipseYAxisLength ^ 2)))) ^ (1 / 2)
                        If Err.Number <> 0 Then
                            abIsinEllipsoid(lisamplepoint) = False
                            GoTo skipthispoint
                        End If
                        On Error GoTo 0
                    Else
                        abIsinEllipsoid(lisamplepoint) = False
                        GoTo skipthispoint
                    End If
                    ' Rotations keep lengths, so dis equals the rotated point's length. Comparing
                    ' dis with this surface distance therefore amounts to checking that the
                    ' rotated z is no larger than diZ. In the example above, the surface distance
                    ' is sqrt(36 + 2.56) ≈ 6.21.
                    dTestDistance = ((diX ^ 2) + (diY ^ 2) + (diZ ^ 2)) ^ (1 / 2)
                    dis = (((adXSamplePoints(lisamplepoint) - drandomX) ^ 2) + ((adYSamplePoints(lisamplepoint) - drandomY) ^ 2) + ((adZSamplePoints(lisamplepoint) - drandomZ) ^ 2)) ^ (1 / 2)


                    If dis <= dTestDistance Then
                        abIsinEllipsoid(lisamplepoint) = True
                    Else
                        abIsinEllipsoid(lisamplepoint) = False
                    End If
                End If
' A jump here goes straight on to the next sample point, leaving its flag False.
skipthispoint:
10:
            Next lisamplepoint


            ' Each run counts only points flagged in abIsinEllipsoid, which covers inner-sphere
            ' hits and shell points that passed the rotated test.
            dNumberOfHitsInAParticularEllipsoid = 0
            For lisamplepoint = 1 To lnSamplePoints
                If abIsinEllipsoid(lisamplepoint) = True Then
                    dNumberOfHitsInAParticularEllipsoid = dNumberOfHitsInAParticularEllipsoid + 1
                End If
            Next lisamplepoint
            ' The total over runs feeds the running average, which is updated after every run.
            dTotalNumberOfHits = dTotalNumberOfHits + dNumberOfHitsInAParticularEllipsoid

            If dNumberOfHitsInAParticularEllipsoid > 0 Then
                ' This counts runs with at least one hit. Dividing it by the run count at the end
                ' gives the probability of a hit.
                dCountNumberOfRunsThatHaveAtLeast1Hit = dCountNumberOfRunsThatHaveAtLeast1Hit + 1
            End If

            'Keep a running average of the number of hits in an ellipsoid.
            adAverageNumberofHitsInTheEllipsoid = dTotalNumberOfHits / lirun

        Next lirun

        'calculate the probability that a sample will hit in the ellipsoid
        adProbabilityofHit = (dCountNumberOfRunsThatHaveAtLeast1Hit) / alNumberOfRuns

    End Sub


    ''' <summary>
    ''' Copies every point that is included and whose value is not -1.0E+20 into 1-based local
    ''' arrays, and counts the nondetects among them. If no point is kept, the local arrays stay
    ''' Nothing and the count is 0. alLocalNumberOfNondetects is not reset here, so new counts add
    ''' to whatever value the caller passes in.
    ''' </summary>
    Public Sub LoadLocalDataArray(ByRef alNumberOfPointers As Short, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef adV() As Double, ByRef abDetected() As Boolean, ByRef abIncludeID() As Boolean, ByRef adLocalX() As Double, ByRef adLocalY() As Double, ByRef adLocalZ() As Double, ByRef adLocalData() As Double, ByRef alLocalNumberOfData As Integer, ByRef abLocalDetectID() As Boolean, ByRef alLocalNumberOfNondetects As Integer)
        Dim lindex As Integer

        alLocalNumberOfData = 0
        adLocalData = Nothing
        adLocalX = Nothing
        adLocalY = Nothing
        abLocalDetectID = Nothing

        adLocalZ = Nothing

        ' The loop runs up to alNumberOfPointers, so every input array needs at least that many
        ' entries. Example: flags (T, T, F) with values (3, -1.0E+20, 5) keep only point 1, giving
        ' a count of 1.
        For lindex = 1 To alNumberOfPointers
            If abIncludeID(lindex) And Not (adV(lindex) = -1.0E+20) Then
                alLocalNumberOfData = alLocalNumberOfData + 1
                ' Each kept point grows all five arrays by one with Preserve, which keeps their
                ' entries aligned by index.
                ReDim Preserve adLocalData(alLocalNumberOfData)
                ReDim Preserve adLocalX(alLocalNumberOfData)
                ReDim Preserve adLocalY(alLocalNumberOfData)
                ReDim Preserve abLocalDetectID(alLocalNumberOfData)

                ReDim Preserve adLocalZ(alLocalNumberOfData)
                adLocalX(alLocalNumberOfData) = adX(lindex)
                adLocalY(alLocalNumberOfData) = adY(lindex)
                adLocalZ(alLocalNumberOfData) = adZ(lindex)
                abLocalDetectID(alLocalNumberOfData) = abDetected(lindex)
                If Not abDetected(lindex) Then
                    alLocalNumberOfNondetects = alLocalNumberOfNondetects + 1
                End If
                adLocalData(alLocalNumberOfData) = adV(lindex)
            End If
        Next lindex

    End Sub

    ''' <summary>
    ''' Runs semivariography for the major and/or minor direction of the cutoff, using primary and
    ''' secondary data whose counts must both exceed 2. Each direction is handed to
    ''' CalculateSemiVariographyForASingleDirection and then stored back on the cutoff. Both the
    ''' large-numbers flag and the show-forms flag are True when either set has more than 500
    ''' points.
    ''' </summary>
    Public Sub VariogramModel2(ByRef alLocalNumberOfPrimaryData As Integer, ByRef adLocalPrimaryX() As Double, ByRef adLocalPrimaryY() As Double, ByRef adLocalPrimaryZ() As Double, ByRef adLocalPrimaryData() As Double, ByRef alLocalNumberOfSecondaryData As Integer, ByRef adLocalSecondaryX() As Double, ByRef adLocalSecondaryY() As Double, ByRef adLocalSecondaryZ() As Double, ByRef adLocalSecondaryData() As Double, ByRef aclsVariographyCutoff As clsVariographyCutoff, ByRef abCalculateMajor As Boolean, ByRef abCalculateMinor As Boolean, ByRef abCrossSemiVariogram As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef afrmAdvancedProgress As frmAdvancedProgress)

        Dim bShowTheForms As Boolean
        Dim bLargeNumbers As Boolean
        Dim lclserrorreport As clsErrorReport
        Dim loVariographyDirection As clsVariographyDirection

        lclserrorreport = New clsErrorReport
        On Error GoTo L1
        Call lclserrorreport.PrepareMeAsLocalErrorReport(aclsErrorReport, "VariogramModel2")

        Call GotoApplicationDirectory()

        'If there are more in either set
        bLargeNumbers = ((alLocalNumberOfPrimaryData > 500) Or (alLocalNumberOfSecondaryData > 500))
        ' For example, counts of 3 and 3 proceed, while 2 and 100 take the error branch.
        If (alLocalNumberOfPrimaryData > 2) And (alLocalNumberOfSecondaryData > 2) Then
            bShowTheForms = ((alLocalNumberOfPrimaryData > 500) Or (alLocalNumberOfSecondaryData > 500))

            ' From here on, runtime exceptions are no longer sent to L1. Errors reported through
            ' aclsErrorReport are checked after each direction and lead to L1.
            On Error GoTo 0
            If abCalculateMajor Then
                With aclsVariographyCutoff
                    ' The direction object is passed ByRef and then assigned back, so an object
                    ' replaced by the calculation is kept on the cutoff.
                    loVariographyDirection = .Major
                    Call CalculateSemiVariographyForASingleDirection(loVariographyDirection, alLocalNumberOfPrimaryData, adLocalPrimaryX, adLocalPrimaryY, adLocalPrimaryZ, adLocalPrimaryData, alLocalNumberOfSecondaryData, adLocalSecondaryX, adLocalSecondaryY, adLocalSecondaryZ, adLocalSecondaryData, abCrossSemiVariogram, aclsErrorReport, afrmAdvancedProgress, bLargeNumbers, bShowTheForms)
                    .Major = loVariographyDirection
                End With

                ' A reported error skips the minor direction and goes to the shared handler.
                If aclsErrorReport.ErrorID <> aclsErrorReport.ErrorConstants.NoErrors Then
                    GoTo L1
                End If
            End If

            'if the minor is asked for
            If abCalculateMinor Then
                With aclsVariographyCutoff
                    loVariographyDirection = .Minor

                    Call CalculateSemiVariographyForASingleDirection(loVariographyDirection, alLocalNumberOfPrimaryData, adLocalPrimaryX, adLocalPrimaryY, adLocalPrimaryZ, adLocalPrimaryData, alLocalNumberOfSecondaryData, adLocalSecondaryX, adLocalSecondaryY, adLocalSecondaryZ, adLocalSecondaryData, abCrossSemiVariogram, aclsErrorReport, afrmAdvancedProgress, bLargeNumbers, bShowTheForms)
                    .Minor = loVariographyDirection
                End With
                If aclsErrorReport.ErrorID <> aclsErrorReport.ErrorConstants.NoErrors Then GoTo L1
            End If
        Else
            ' -1 is the error ID for too little data, and the handler then shows this description.
            lclserrorreport.ErrorID = -1
            lclserrorreport.ErrorDescription = "Not enough data to perform variography. Need a minimum of 2 data points."
            GoTo L1
        End If

        Exit Sub

L1:

        aclsErrorReport.ShowErrorMessagingInThisSubroutine = True
        ' The caller's ByRef variable now points at the clone, so the caller sees the local
        ' report's ID and description, and that clone's message is displayed.
        aclsErrorReport = lclserrorreport.Clone()
        aclsErrorReport.DisplayErrorMessage()
    End Sub

End Module
