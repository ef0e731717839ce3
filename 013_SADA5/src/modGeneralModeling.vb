Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Module modGeneralModeling

    'one draw: based on covariance(1)
    Private Declare Sub nscoreread Lib "sgsimm.dll" Alias "_nscoreread@4" (ByRef ierror As Integer)
    Private Declare Sub sisimmmodified Lib "SISIMMmodified.dll" Alias "sisimmmodified" ()
    'norminv.dll: Computes the inverse of the normal cumulative distribution for quantiles.
    Private Declare Sub normalinv Lib "norminv.dll" Alias "normalinv" (ByRef DllAlpha As Double, ByRef Standardz As Double)
    'normdll.dll: Computes quantiles of the normal cumulative distribution
    'tdist.dll: Returns the t-distribution table value with given degrees of freedom and alpha-level.
    Private Declare Function tvalue Lib "tdist.dll" Alias "tvalue" (ByRef TDistAlpha As Double, ByRef DegreesOfFreedom As Integer) As Double
    'Conf95DLL.dll: Returns one sided t-distribution confidence level.
    Public Declare Sub OneTail Lib "Conf95DLL.dll" Alias "OneTail" _
    (ByRef WhichLimit As Integer, ByRef M As Double, ByRef s As Double, _
    ByRef nu As Double, ByRef alpha As Double, ByRef lambda As Double, _
    ByRef gammasquared As Double, ByRef ArgTop As Double, ByRef Tolerance As Double, _
    ByRef ResultTol As Double, ByRef MaxNumberIterations As Integer, _
    ByRef returnTheH As Double, ByRef returnConfLimit As Double, ByRef returnTheTime As Double, _
    ByRef returnItNum As Double)
    'DLL procedures in the 'GIS.DLL'
    Private Declare Sub DoNearNeighbor Lib "GIS.dll" ()
    Private Declare Sub DoInvDist Lib "GIS.dll" ()
    'sadann2d.dll
    Private Declare Sub variofitnew Lib "variofitnew.dll" ()
    Private Declare Function dElipGridVB Lib "ESLib.dll" (ByRef dSemiMajor As Double, ByRef dShape As Double, ByRef dAngle As Double, ByRef dGridSize As Double, ByRef dGridType As Double, ByRef dRecRatio As Double) As Double
    Private Declare Function dGetSmallestAreaVB Lib "ESLib.dll" (ByRef dGridSize As Double, ByRef dShape As Double, ByRef dAngle As Double, ByRef dGridType As Double, ByRef dRecRatio As Double, ByRef dDesiredProb As Double, ByRef dSemiMajorFnd As Double, ByRef dPrbHtFnd As Double) As Double
    Private Declare Function dGridSizeReqVB Lib "ESLib.dll" (ByRef dSemiMajor As Double, ByRef dShape As Double, ByRef dAngle As Double, ByRef dGridType As Double, ByRef dRecRatio As Double, ByRef dDesiredProb As Double, ByRef dGridSizeFnd As Double, ByRef dPrbHtFnd As Double) As Double

    'class level, global declarations
    Private mclsSADAConstants As New clsSADAConstants

    ''' <summary>
    ''' Fills alPathArray(1..n) with a random order of the nodes 1 to n, each exactly once.
    ''' alPathArray must have an upper bound of at least n, and index 0 is not written.
    ''' </summary>
    Public Sub GenerateRandomPath(ByVal alNumberofNodes As Integer, ByRef alPathArray() As Integer)
        'this is a path that has the minimum number of nodes in it so it probably won't be a good
        'way to initialize your path information
        'the numbers stored in the path represent the nodes visited
        'Use this method when the data density is "Too few"
        Dim llTotalNumberDefined As Integer
        Dim llTotalNumberOfNodes As Integer
        Dim llCurrentNode As Integer
        Dim llStoreVisitedNode() As Integer
        'this is what we want store the visited node in the next iteration
        ReDim llStoreVisitedNode(alNumberofNodes)
        llTotalNumberDefined = 0
        'we are going to keep going until we choose all of the nodes to visit
        Do While llTotalNumberDefined < alNumberofNodes
            ' The Double product is rounded when stored in an Integer, so draws fall in 0..n and 0
            ' is rejected below. Rounding is to even, so the end nodes get narrower bands: with n
            ' = 4, Rnd = 0.6 gives 2.4 and node 2; node 4 needs a product of 3.5 to just under 4.
            llCurrentNode = alNumberofNodes * Rnd
            If llCurrentNode >= 1 And llCurrentNode <= alNumberofNodes Then
                ' Zero marks an unvisited node. The stored value is the visit order, from 1 to n,
                ' so it is never 0 after a visit.
                If llStoreVisitedNode(llCurrentNode) = 0 Then
                    llTotalNumberDefined += 1
                    llStoreVisitedNode(llCurrentNode) = llTotalNumberDefined
                    alPathArray(llTotalNumberDefined) = llCurrentNode
                End If
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Appends the current core points to the end of the new sample lists. Both sets of arrays are
    ''' 1 based, with index 0 unused.
    ''' </summary>
    Public Sub AddNewCoreToNewSampleLocations(ByRef adCurrentCoreX() As Double, ByRef adCurrentCoreY() As Double, ByRef adCurrentCoreZ() As Double, ByRef adNewSampleX() As Double, ByRef adNewSampleY() As Double, ByRef adNewSampleZ() As Double)
        'subroutine makes the core samples the first samples in the data set.
        'this ensures that they will also be collected on a second run if one is used
        Dim llLoopCounter As Integer
        Dim llCoreSamples As Integer
        Dim llNumberOfNewSampleLocations As Integer
        ' If adNewSampleX is Nothing, UBound raises and the count stays 0. If adCurrentCoreX is
        ' Nothing, the core count is 0 and nothing is added. The Y and Z arrays are assumed to be
        ' as long as their X arrays, and an index error here is skipped silently.
        On Error Resume Next
        llNumberOfNewSampleLocations = UBound(adNewSampleX)
        llCoreSamples = UBound(adCurrentCoreX)
        If llCoreSamples > 0 Then
            'redimension the arrays to accomadate the new data in them
            ReDim Preserve adNewSampleX(llNumberOfNewSampleLocations + llCoreSamples)
            ReDim Preserve adNewSampleY(llNumberOfNewSampleLocations + llCoreSamples)
            ReDim Preserve adNewSampleZ(llNumberOfNewSampleLocations + llCoreSamples)

            ' Core points are placed after the existing entries at indexes n + 1 through n + c.
            ' With 5 existing samples and 3 cores, the arrays grow to 8 and core 1 lands at index
            ' 6.
            For llLoopCounter = llNumberOfNewSampleLocations + 1 To llNumberOfNewSampleLocations + llCoreSamples
                adNewSampleX(llLoopCounter) = adCurrentCoreX(llLoopCounter - llNumberOfNewSampleLocations)
                adNewSampleY(llLoopCounter) = adCurrentCoreY(llLoopCounter - llNumberOfNewSampleLocations)
                adNewSampleZ(llLoopCounter) = adCurrentCoreZ(llLoopCounter - llNumberOfNewSampleLocations)
            Next llLoopCounter
            llNumberOfNewSampleLocations = llNumberOfNewSampleLocations + llCoreSamples
        End If
    End Sub

    ''' <summary>
    ''' Writes one line per sample to temp.dat with x, y, z and the value, using the log of the
    ''' value for scheme 3 with log transform on. Entries 1 through alNumberOfSuccessfulCoreSamples
    ''' are used, and a count of 0 still reports success.
    ''' </summary>
    Public Sub AddSimulatedNewSamplesToKrigingDataFiles(ByRef alNumberOfSuccessfulCoreSamples As Integer, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef abLogTransformed As Boolean, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef adNewData() As Double, ByRef abAddSuccessful As Boolean)

        Dim i As Integer
        abAddSuccessful = False
        ' All values are checked before the file is opened, because the natural log needs values
        ' above zero. One bad value leaves temp.dat unchanged and abAddSuccessful False.
        If aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.Ordinarykriging And abLogTransformed = True Then
            For i = 1 To alNumberOfSuccessfulCoreSamples
                If adNewData(i) <= 0 Then
                    MsgBox("At least one estimates being used as simulated sample values is less than or equal to zero. Under the logtransformation you have selected, SADA cannot perform valid logtransform on this data. The sample selection process will have to terminate. Note: Sometimes increasing the nugget value an alleviate this problem.")
                    Exit Sub
                End If
            Next i
        End If
        ' Append keeps whatever temp.dat already holds. File number 1 must not already be open
        ' elsewhere, or FileOpen raises.
        FileOpen(1, SADADirectoryLocation() & "\temp.dat", OpenMode.Append, OpenAccess.Default, OpenShare.Default)
        For i = 1 To alNumberOfSuccessfulCoreSamples
            If aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.Ordinarykriging And abLogTransformed = True Then
                ' System.Math.Log is the natural log, so a value of 10 is written as about 2.303.
                PrintLine(1, adNewX(i), adNewY(i), adNewZ(i), System.Math.Log(adNewData(i)))
            Else
                PrintLine(1, adNewX(i), adNewY(i), adNewZ(i), adNewData(i))
            End If
        Next i
        FileClose(1)
        abAddSuccessful = True
    End Sub

    ''' <summary>
    ''' Builds the design on the current layer only and returns the simulated points for every
    ''' design location. An error ID of -1 marks failure.
    ''' </summary>
    Public Sub CalculateHotSpotSearchMinimizeNumberOfSamplesByCost(ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsElipGrid As clsElipGrid, ByRef acolLayers As colLayer, ByRef alNumberofSuccessfulNewSamples As Integer, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef aclsErrorReport As clsErrorReport)

        'calculates the hot spot sample design for minimizing the total number of samples
        'both existing and new.
        'the sample design that is output will be based on the elipgrid design.

        Dim llLoopCounter As Integer
        Dim llSampleDensity As Integer
        Dim llNumberOfNewRecords As Integer
        Dim lbOK As Boolean
        Dim lclsLayer As clsLayer
        Dim lsMessage As String
        Dim lsglobal As New clsSADAConstants
        Dim i As Integer
        lclsLayer = acolLayers.CurrentLayer
        lbOK = False 'we have not drawn the sample locations for a given layer yet
        If lclsLayer.Interpolate = False Then
            MsgBox("Current layer not turned on.")
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If
        Dim lArea As Double 'the area of the data domain
        Dim laPoint() As clsPoint 'the points of the sample design
        Dim laSimulatedX() As Double 'the x values returned by the simulated sample
        Dim laSimulatedY() As Double 'the y values returned by the simulated sample
        Dim laSimulatedZ() As Double 'the z values returned by the simulated sample
        Dim laXValues() As Double 'the x values of the sample design
        Dim laYValues() As Double 'the y values of the sample design
        Dim laZValues() As Double 'the z values of the sample design
        Dim lDeltaEasting As Double 'the longest distance in the easting direction across the domain
        Dim lDeltaNorthing As Double 'the longest distance in the northing direction across the domain

        'this subroutine will handle all slices
        If acolLayers.NumberOfLayers > 1 Then 'tell the user it is handling other layers as well
            lsMessage = "Building hot spot design for layer [" & lclsLayer.ZMinimum & "," & lclsLayer.ZMaximum & "]."
            MsgBox(lsMessage)
        End If
        'set the dynamic arrays to nothing for safety
        adNewX = Nothing
        adNewY = Nothing
        adNewZ = Nothing
        Dim lBoolean As Boolean

        lDeltaEasting = aclsDataExtent.EastingMaximum - aclsDataExtent.EastingMinimum
        lDeltaNorthing = aclsDataExtent.NorthingMaximum - aclsDataExtent.NorthingMinimum
        ' This is the area of the bounding rectangle of the extent. A 100 by 50 extent gives 5000.
        lArea = lDeltaEasting * lDeltaNorthing
        'First: calculate the sample locations
        CreateSampleDesign(aclsElipGrid, lclsLayer.PolygonLevel, 0, lArea, lDeltaEasting, lDeltaNorthing, aclsDataExtent.EastingMinimum, aclsDataExtent.NorthingMinimum, -999, laPoint, lsMessage, lBoolean)
        If lBoolean = False Then
            MsgBox(lsMessage)
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If
        ConvertJJsPointClassToArrays(laPoint, lclsLayer.VerticalInterpolationPoint, laXValues, laYValues, laZValues)
        'this should load up the sample design according to the grid specifications
        'did all of this calculation work, and nothing got loaded, did it?
        'if there are no values in laxvalues, then we have a bug in these routines that
        'need to get squashed out.
        On Error Resume Next
        ' UBound serves as the point count, so the design arrays are 1 based and index 0 is
        ' unused. If nothing was loaded, UBound raises and the error ID is set to -1.
        alNumberofSuccessfulNewSamples = UBound(laXValues)
        If Err.Number > 0 Then
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If
        ' Normal error handling resumes so that failures in the simulation loop are raised.
        On Error GoTo 0
        For llLoopCounter = 1 To alNumberofSuccessfulNewSamples
            SimulateASampleOffAGrid(acolLayers, laXValues(llLoopCounter), laYValues(llLoopCounter), laZValues(llLoopCounter), lbOK, llSampleDensity, adNewX, adNewY, adNewZ, laSimulatedX, laSimulatedY, laSimulatedZ, aclsErrorReport, lsglobal, Nothing)
            ' llNumberOfNewRecords starts at 0. Each design location adds llSampleDensity
            ' simulated points after those already stored, and a density of 0 leaves the size
            ' unchanged.
            ReDim Preserve adNewX(llNumberOfNewRecords + llSampleDensity)
            ReDim Preserve adNewY(llNumberOfNewRecords + llSampleDensity)
            ReDim Preserve adNewZ(llNumberOfNewRecords + llSampleDensity)
            For i = 1 To llSampleDensity
                adNewX(llNumberOfNewRecords + i) = laSimulatedX(i)
                adNewY(llNumberOfNewRecords + i) = laSimulatedY(i)
                adNewZ(llNumberOfNewRecords + i) = laSimulatedZ(i)
            Next i
            llNumberOfNewRecords = llNumberOfNewRecords + llSampleDensity
        Next llLoopCounter
        ' The reported count is the number of simulated points, not design locations. For example,
        ' 3 locations with 2 points each report 6.
        alNumberofSuccessfulNewSamples = llNumberOfNewRecords
        MsgBox(CStr(alNumberofSuccessfulNewSamples) & " new samples included in the sample design.")
    End Sub

    ''' <summary>
    ''' Builds one grid per block of equal cell values, drops the grid points that fall in nested
    ''' blocks, and returns the simulated points for the remaining locations.
    ''' </summary>
    Public Sub CalculateBayesianElipgridGridSpecifications(ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsGridDefinition As clsGridDefinition, ByRef aclsElipGrid As clsElipGrid, ByRef acolLayers As colLayer, ByRef alNumberofSuccessfulNewSamples As Integer, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef aclsStandardUserGridModel As clsStandardUserGridModel, ByRef aclsErrorReport As clsErrorReport, ByRef aclsResultDocumentation As clsResultDocumentation)
        'calculates the grid specifications using a bayesian prior for the undoubt
        'The results of this subroutine are a grid design for the new samples.
        'This subroutine expects that the user has already established the boundaries
        'in which the grid specifications will be needed and saved the current layer
        'information.

        'this subroutine builds a collection of polygons, each polygon surrounds a block
        'of cells that has the same value.  Then for each
        'polygon we calculate the grid specifications and the sample locations
        'inside of it, and moves on to the next polygon until it has covered
        'all of the polygons.

        Dim llLoopCounter As Integer
        Dim llCellCounter As Integer
        Dim lbOK As Boolean
        Dim lclsLayer As clsLayer
        Dim lclsHomogeneousPoly As clsPolygonStructure
        Dim lclsSamplePolygons As clsPolygonStructure
        Dim lsMessage As String
        Dim lsglobal As New clsSADAConstants
        Dim lbInPolygon() As Boolean
        Dim lbBOK As Boolean
        Dim lclsPoint() As clsPoint
        Dim lclsPolysCurrentLevel As clsPolygonLevel
        Dim lcolPolyLevels As colPolygonLevels
        Dim lLineCollections As colCollectionOfLineCollections
        Dim lLines As colLines
        Dim laLongitude() As Double
        Dim laLatitude() As Double
        Dim laAltitude() As Double
        Dim lcolPolyLevelsSamples As New colPolygonLevels
        Dim lclsPolyLevel As clsPolygonLevel
        Dim lNewEasting() As Double
        Dim lNewNorthing() As Double
        Dim lNewAltitude() As Double
        Dim lSmallestEasting As Double
        Dim lSmallestNorthing As Double
        Dim lLargestEasting As Double
        Dim lLargestNorthing As Double
        Dim lDeltaEasting As Double
        Dim lDeltaNorthing As Double
        Dim lArea As Double
        Dim newEasting() As Double
        Dim newNorthing() As Double
        Dim newAltitude() As Double
        Dim laSimulatedEasting() As Double
        Dim laSimulatedNorthing() As Double
        Dim laSimulatedAltitude() As Double
        Dim llNumberValidSampleLocations As Integer
        Dim i2 As Integer
        Dim llNumberOfNewSampleLocations As Integer
        Dim llSampleDensity As Integer
        Dim lclsPoint1 As New clsPoint
        lcolPolyLevels = New colPolygonLevels

        lclsLayer = acolLayers.CurrentLayer
        lbOK = False 'we have not drawn the sample locations for a given layer yet
        If lclsLayer.Interpolate = False Then
            MsgBox("Current layer not turned on.")
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If
        'this subroutine will handle all slices
        If acolLayers.NumberOfLayers > 1 Then 'tell the user it is handling other layers as well
            lsMessage = "Building hot spot design for layer [" & lclsLayer.ZMinimum & "," & lclsLayer.ZMaximum & "]."
            MsgBox(lsMessage)
        End If
        'set the arrays to nothing for safety
        adNewX = Nothing
        adNewY = Nothing
        adNewZ = Nothing
        llCellCounter = 0
        Dim llNumElements As Integer
        'set the results in the old arrays used first the mapresults variables and copy
        'all of the information from the user generated model. Then redefine the variables
        'to the new names. When we are done, then we should be able to just replace the names
        'and not need to carry the function aggregation of data through the entire system.
        aclsResultDocumentation.MapResult.FinalMapValues = aclsStandardUserGridModel.UserDefinedModel.FirstAttributeValueForEachNode
        aclsResultDocumentation.MapResult.IncludeBlock = aclsStandardUserGridModel.UserDefinedModel.IncludedID
        ' Builds boundary lines around groups of cells that share the same value, using only the
        ' cells marked as included.
        AutoGenerateLineCollectionBasedOnCellValues2d(aclsGridDefinition, aclsResultDocumentation.MapResult.FinalMapValues, aclsResultDocumentation.MapResult.IncludeBlock, lLineCollections)
        lcolPolyLevels = New colPolygonLevels
        lclsPolyLevel = New clsPolygonLevel
        For Each lLines In lLineCollections 'create the polygon levels
            CreatePolygonLayerSchemeFromLineCollection(lLines, lclsPolyLevel)
            ' Levels with no polygons are not added, so every level looped over below holds at
            ' least one polygon.
            If lclsPolyLevel.CollectionOfPolygonsAtThisLevel.Count > 0 Then
                lcolPolyLevels.AddExistingPolygonLevel(lclsPolyLevel)
            End If
        Next lLines
        For Each lclsPolyLevel In lcolPolyLevels
            For Each lclsHomogeneousPoly In lclsPolyLevel.CollectionOfPolygonsAtThisLevel
                'load up the homogeneous polygons into the colletion of homogeneous polygons for sample design
                lSmallestEasting = lclsHomogeneousPoly.SmallestEasting
                lSmallestNorthing = lclsHomogeneousPoly.SmallestNorthing
                lLargestEasting = lclsHomogeneousPoly.LargestEasting
                lLargestNorthing = lclsHomogeneousPoly.LargestNorthing
                lDeltaEasting = lLargestEasting - lSmallestEasting
                lDeltaNorthing = lLargestNorthing - lSmallestNorthing
                ' As above, this uses the bounding box of the polygon rather than its true area.
                lArea = lDeltaEasting * lDeltaNorthing 'area of homogeneous polygon

                'Note, we do not need to store grid_type here since it is actually
                'known in advance. We pass this information along within the user
                'defined grid model using the col_lines spatial description 
                'of the data domain and the undomain.
                CalculateBayesianElipGrid(aclsElipGrid, CDbl(lclsHomogeneousPoly.TemporaryTag), lArea, lDeltaEasting, lDeltaNorthing, lSmallestEasting, lSmallestNorthing, lclsHomogeneousPoly, lsMessage, lbBOK)
                ' A failure on any polygon drops the points gathered from earlier polygons,
                ' because nothing has been written to adNewX yet.
                If lbBOK = False Then
                    MsgBox(lsMessage)
                    aclsErrorReport.ErrorID = -1
                    Exit Sub
                End If
                'we want the sample density of this polygon at this location
                'if the sample density is 0 then we do not want to add a sample
                'location here, we want to go to the next polygon structure find
                'the next sample location inside of it, etc. until we run out of
                'homogeneous polygons that do not contain sample points
                'we can do this with the process sample point algorithm and just
                'go past the sample desing specifications part of the code.
                'this is where we come up with the design that we want to use.
                If aclsElipGrid.XLength > 0 And aclsElipGrid.YLength > 0 Then 'No grid design was permitted
                    'first we want to find out how many sample locations we are
                    'going to want, if there are too many sample locations, then
                    'we want to warn the user that we cannot handle displaying
                    'that many sample locations.  The array holds the locations
                    'for all of the samples for a large sample design.  Since 
                    'we found the grid specifications above we can use this to
                    'make sure that we do not bomb out of SADA later because we
                    'try to show to many samples on the screen.
                    Dim llLocation1 As Integer
                    Dim llLocation2 As Integer
                    ' CInt rounds half to even. A 95 wide box with XLength 10 gives 9.5, which
                    ' becomes 10, while 85 gives 8.5, which becomes 8. The estimate covers the
                    ' bounding box, not the polygon's own area.
                    llLocation1 = CInt(lDeltaEasting / aclsElipGrid.XLength)
                    ' Grid type 3 uses YLength for the northing spacing, and every other type uses
                    ' XLength in both directions.
                    If aclsElipGrid.GridType = 3 Then 'rectangular and triangular case
                        llLocation2 = CInt(lDeltaNorthing / aclsElipGrid.YLength)
                    Else
                        llLocation2 = CInt(lDeltaNorthing / aclsElipGrid.XLength)
                    End If
                    ' Exiting here sets the error ID to -1, and adNewX, adNewY and adNewZ have
                    ' already been cleared. For example, 101 by 100 locations is 10100, which is
                    ' over the limit.
                    If llLocation1 * llLocation2 > 10000 Then
                        MsgBox("Your parameters require " & CStr(llLocation1 * llLocation2) & " sample points. This is too many for SADA to draw.")
                        lbBOK = False
                        aclsErrorReport.ErrorID = -1
                        Exit Sub
                    End If
                    'this is just a sample density so I do not need to show
                    'any progress on the screen
                    'everthing else has an elipgrid associated with all of
                    'of it, so we just need to have the single grid being
                    'associated with each polygon.
                    'This is not the bayesian sampling strategy.
                    'This is more of a finding out how many samples should be located
                    'inside of each homogeneous polygon. and then just placing the
                    ' minimum number of samples based off of the Tcheby result.

                    'we want to get the number of sample locations here
                    'this is the function that is the same for both the fixed grid, and 
                    'the false negative/false positive grids
                    llSampleDensity = LoadSamplePointsForSinglePolygonStructure(aclsElipGrid, lclsHomogeneousPoly, lDeltaEasting, lDeltaNorthing, lSmallestEasting, lSmallestNorthing, lclsPoint, lbBOK)
                    ' All flags start False, at indexes 1 through llSampleDensity.
                    ReDim lbInPolygon(llSampleDensity)

                    ConvertJJsPointClassToArrays(lclsPoint, lclsLayer.VerticalInterpolationPoint, laLongitude, laLatitude, laAltitude)
                    Dim llPointCount As Integer
                    'we want to check all of the homogeneous polygons on the other levels
                    For Each lclsPolysCurrentLevel In lcolPolyLevels
                        ' A point is flagged when it lies inside a polygon from another level that
                        ' itself lies inside the current polygon, so points falling in such holes
                        ' are dropped.
                        If lclsPolysCurrentLevel IsNot lclsPolyLevel Then
                            For Each lclsSamplePolygons In lclsPolysCurrentLevel.CollectionOfPolygonsAtThisLevel 'see if the polygon is in anny other polygons
                                If FirstPolygonIsInsideSecondPolygon_NotForEllipses(lclsSamplePolygons, lclsHomogeneousPoly) Then
                                    For llPointCount = 1 To llSampleDensity
                                        If lclsSamplePolygons.InThisPolygon(laLatitude(llPointCount), laLongitude(llPointCount)) Then
                                            lbInPolygon(llPointCount) = True
                                        End If
                                    Next llPointCount
                                End If
                            Next lclsSamplePolygons
                        End If
                    Next lclsPolysCurrentLevel
                    'we want to only include the locations that were in the polygonstructure
                    'and that were not in one of the holes.
                    llNumElements = 0
                    ' Cleared for each polygon so that points kept for the previous polygon are
                    ' not copied again.
                    newEasting = Nothing
                    newNorthing = Nothing
                    newAltitude = Nothing
                    For llPointCount = 1 To llSampleDensity
                        If lbInPolygon(llPointCount) = False Then
                            llNumElements = llNumElements + 1
                            ReDim Preserve newEasting(llNumElements)
                            ReDim Preserve newNorthing(llNumElements)
                            ReDim Preserve newAltitude(llNumElements)
                            newEasting(llNumElements) = laLongitude(llPointCount)
                            newNorthing(llNumElements) = laLatitude(llPointCount)
                            newAltitude(llNumElements) = laAltitude(llPointCount)
                        End If
                    Next llPointCount
                    If llNumElements > 0 Then 'ad the new x and y pairs into a global list to combine
                        'use a temporary counter to avoid problems.
                        ReDim Preserve lNewEasting(llNumElements + llCellCounter)
                        ReDim Preserve lNewNorthing(llNumElements + llCellCounter)
                        ReDim Preserve lNewAltitude(llNumElements + llCellCounter)
                        For llPointCount = 1 To llNumElements
                            lNewEasting(llCellCounter + llPointCount) = newEasting(llPointCount)
                            lNewNorthing(llCellCounter + llPointCount) = newNorthing(llPointCount)
                            lNewAltitude(llCellCounter + llPointCount) = newAltitude(llPointCount)
                        Next llPointCount
                        llCellCounter = llNumElements + llCellCounter   'reset the counter of new cells
                    End If
                End If
            Next 'lclsHomogeneousPoly
        Next 'lclsPolyLevel
        ' This covers only the count below. Normal error handling resumes before the simulation
        ' loop, so a failing statement there is raised. When no polygon kept any point,
        ' lNewEasting is still Nothing, UBound raises, and the count keeps the value it was passed
        ' in with.
        On Error Resume Next
        alNumberofSuccessfulNewSamples = UBound(lNewEasting)
        If alNumberofSuccessfulNewSamples = 0 Then Exit Sub
        On Error GoTo 0
        For llLoopCounter = 1 To alNumberofSuccessfulNewSamples
            SimulateASampleOffAGrid(acolLayers, lNewEasting(llLoopCounter), lNewNorthing(llLoopCounter), lNewAltitude(llLoopCounter), lbOK, llNumberOfNewSampleLocations, adNewX, adNewY, adNewZ, laSimulatedEasting, laSimulatedNorthing, laSimulatedAltitude, aclsErrorReport, lsglobal, Nothing)
            ' llNumberOfNewSampleLocations, set by the call above, is how many entries are copied
            ' from the laSimulated arrays for this location.
            ReDim Preserve adNewX(llNumberValidSampleLocations + llNumberOfNewSampleLocations)
            ReDim Preserve adNewY(llNumberValidSampleLocations + llNumberOfNewSampleLocations)
            ReDim Preserve adNewZ(llNumberValidSampleLocations + llNumberOfNewSampleLocations)
            For i2 = 1 To llNumberOfNewSampleLocations
                adNewX(llNumberValidSampleLocations + i2) = laSimulatedEasting(i2)
                adNewY(llNumberValidSampleLocations + i2) = laSimulatedNorthing(i2)
                adNewZ(llNumberValidSampleLocations + i2) = laSimulatedAltitude(i2)
            Next i2
            llNumberValidSampleLocations = llNumberValidSampleLocations + llNumberOfNewSampleLocations
        Next llLoopCounter
        ' As in the hot spot routine, this counts simulated points added over all kept locations.
        alNumberofSuccessfulNewSamples = llNumberValidSampleLocations
        MsgBox(CStr(alNumberofSuccessfulNewSamples) & " new samples included in the sample design.")
    End Sub

End Module
