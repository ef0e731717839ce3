Option Strict Off
Option Explicit On

Imports System.Math
Partial Module modGraphicFunctionsLibrary
    Public Sub SetTheDataStructure(ByRef alPictureContent As Integer, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aTheMap As clsMapStructure, ByRef alLabelFieldID As Integer, ByRef alNumberOfData As Integer, ByRef abThreeDimensional As Boolean, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef adThePointValues() As Double, ByRef abIncludeID() As Boolean, ByRef asLabel() As String, ByRef alChemicalID As Integer, ByRef abScreenedOut() As Boolean, ByRef abOrderVertically As Boolean)

        'This sub will set up the datastructure for TheMap object
        '
        'It assumes that the initial datastructure is held in
        '   arrays adX, adY, and adZ. It copies the data for the
        '   Itemth layer from the initial data structure into
        '   TheMap (an instance of clsMapStructure).
        '
        'If, when called, the PointValue array does not identically equal zero,
        '   then PointValues will be passed to TheMap
        '

        Dim lnIndex As Integer
        Dim lnCounter As Integer
        Dim lbMapConstituent As Boolean
        Dim llLabelRS As DAO.Recordset
        Dim lbResult As Boolean
        Dim lbSortResult As Boolean
        Dim lclsPictureTypes As New clsPictureTypes

        Dim lnSortAxis() As Double
        Dim lnSortZ() As Double
        Dim lnSortX() As Double
        Dim lnSortY() As Double
        Dim lnTempOriginalIndex() As Integer
        Dim lbSortScreenedOut() As Boolean
        Dim lbSortIncluded() As Boolean
        Dim lsTempData() As String
        Dim lnLoop1 As Integer
        Dim lnLoop2 As Integer

        On Error GoTo SetTheDataStructureErr

        ''''''Scale the data

        'Is the picture type selected a map constituent or combo of map constituents?
        lbMapConstituent = alPictureContent = clsPictureTypes.ScreenByAnalysis Or alPictureContent = clsPictureTypes.ScreenByConcentration _
            Or alPictureContent = clsPictureTypes.SumOfFractions

        'Was there something in the ith column (> the TIC index)?
        '   If yes, set the "include point data = true" flag in the data structure
        aTheMap.ShowLabels = alLabelFieldID <= (aclsDataQueryTools.TotalNumberOfImportcolumns + 1)

        ' When the label field is one past the last import column, the labels are built from the
        ' point values. The arrays are used from index 1, and index 0 is never read.
        If alLabelFieldID = aclsDataQueryTools.TotalNumberOfImportcolumns + 1 Then
            ReDim asLabel(alNumberOfData)
            For lnLoop1 = 1 To alNumberOfData
                ' A point value of exactly -1E20 gets an empty label instead of the number.
                If adThePointValues(lnLoop1) <> -1 * 10 ^ 20 Then
                    asLabel(lnLoop1) = adThePointValues(lnLoop1)
                Else
                    asLabel(lnLoop1) = ""
                End If
            Next
        End If

        'Will labels be used for this plot?
        If aTheMap.ShowLabels Then
            'Yes, so open the recordset
            llLabelRS = aclsDataQueryTools.SADAFile.OpenRecordset("Selected Data")

            'Set the index to TableIndexer
            llLabelRS.Index = "TableIndexer"
        End If

        'Determine how many points will be plotted for that layer
        lnCounter = 0
        For lnIndex = 1 To alNumberOfData

            'Should this datum be plotted?
            lbResult = WePlotThisPoint(adZ(lnIndex), aTheMap.LayerMinimum, aTheMap.LayerMaximum)

            If lbResult Then
                lnCounter = lnCounter + 1
            End If
        Next lnIndex

        'Set the data index array equal to NumberOfData
        aTheMap.NumberOfData = lnCounter

        'Set the point data structures (points that will be plotted)

        'Set the point data arrays equal to the point data equal to the
        '   local (Scaled) arrays if that datum will be plotted in that layer
        lnCounter = 0
        ' This pass must use the same WePlotThisPoint test as the counting pass, so the entries
        ' written match NumberOfData.
        For lnIndex = 1 To alNumberOfData

            'Should this datum be plotted?
            lbResult = WePlotThisPoint(adZ(lnIndex), aTheMap.LayerMinimum, aTheMap.LayerMaximum)

            If lbResult Then

                'Yes, so set the point data structure.
                lnCounter = lnCounter + 1
                aTheMap.PointDataEasting(lnCounter) = adX(lnIndex)
                aTheMap.PointDataNorthing(lnCounter) = adY(lnIndex)
                aTheMap.PointDataDepth(lnCounter) = adZ(lnIndex)
                aTheMap.PointDataValue(lnCounter) = adThePointValues(lnIndex)
                aTheMap.PointDataIncluded(lnCounter) = abIncludeID(lnIndex)
                If aTheMap.ShowLabels Then

                    'Set the point value label
                    If alLabelFieldID Then
                        ' Under Option Strict Off, any nonzero alLabelFieldID counts as True here.
                        aTheMap.LabelInformation(lnCounter) = asLabel(lnIndex)
                    End If
                End If

                If lbMapConstituent Then
                    'Set the "Screen Out" value
                    aTheMap.PointDataScreenedOut(lnCounter) = Not (abScreenedOut(lnIndex) = False)
                Else
                    aTheMap.PointDataScreenedOut(lnCounter) = False
                End If
            End If
        Next lnIndex

        'Do the points need to be sorted by depth before they are passed to TheMap?
        If abOrderVertically Then

            'Descending sort
            With aTheMap
                ' The seven arrays are sorted together by depth, so each point keeps its own
                ' values. The False argument gives the descending order. If the sort fails, the
                ' unsorted arrays stay in place.
                SortArraysByFirstArray(.PointDataDepth, .PointDataEasting, _
                    .PointDataNorthing, .PointDataValue, .PointDataScreenedOut, _
                    .PointDataIncluded, .LabelInformation, False, lnSortZ, lnSortX, lnSortY, _
                    lnSortAxis, lbSortScreenedOut, lbSortIncluded, lsTempData, _
                    lnTempOriginalIndex, lbSortResult)

                If lbSortResult Then

                    .PointDataDepth = lnSortZ
                    .PointDataEasting = lnSortX
                    .PointDataNorthing = lnSortY
                    .PointDataValue = lnSortAxis
                    .PointDataIncluded = lbSortIncluded
                    .PointDataScreenedOut = lbSortScreenedOut
                    .LabelInformation = lsTempData
                End If
            End With
        End If

        ' Clustering compares every pair, so it is skipped at 1000 or more points. Two points
        ' match when both their easting and northing differ by at most PlotRadius, which is a
        ' square test rather than a circle. A later match overwrites an earlier cluster index.
        If aTheMap.NumberOfData < 1000 Then

            For lnLoop1 = 1 To aTheMap.NumberOfData
                ' Status is shown every 100 points. Format "###%" multiplies by 100, so point 300
                ' of 600 shows "50%".
                If lnLoop1 Mod 100 = 0 Then
                    gfrmTheMainForm.StatusBar1.Panels(0).Text = "Processing data for plot... " & _
                        Format(lnLoop1 / aTheMap.NumberOfData, "###%")
                    gfrmTheMainForm.StatusBar1.Refresh()
                End If
                For lnLoop2 = lnLoop1 + 1 To aTheMap.NumberOfData

                    'Is the X and Y distance between the points within range?
                    If Abs(aTheMap.PointDataEasting(lnLoop1) - aTheMap.PointDataEasting(lnLoop2)) <= aTheMap.PlotRadius Then
                        If Abs(aTheMap.PointDataNorthing(lnLoop1) - aTheMap.PointDataNorthing(lnLoop2)) <= aTheMap.PlotRadius Then

                            'Yes so set the first points cluster index equal to itself and set
                            '   the second points cluster index to the same value.
                            aTheMap.DataClusterIndex(lnLoop1) = lnLoop1
                            aTheMap.DataClusterIndex(lnLoop2) = lnLoop1
                        End If
                    End If
                Next
            Next
        End If
        gfrmTheMainForm.StatusBar1.Panels(0).Text = ""

        ' The recordset is opened only when ShowLabels is set, so it must be closed under the same
        ' test.
        If aTheMap.ShowLabels Then
            'Close the label recordset
            llLabelRS.Close()
        End If

        Exit Sub

SetTheDataStructureErr:

        'Screen the overflow errors (reports in . gs files)

        If InStr(1, Err.Description, "overflow") Then
            Resume Next
        Else
            MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Sub SetTheDataStructure Error")
            End
        End If


    End Sub

    Public Function SetLegendKeyToAttributeLegendForAllPictureTypes(ByRef asLegendKeys(,) As String, ByRef alChemicalID As Integer, ByRef asLegendName As String, ByRef aclsSADAConstants As clsSADAConstants)

        'This sub will check the other picture types and reset the legend
        '   key for the specified chemical ID, overriding any previous
        '   legend keys set to continously variable
        Dim lnIndex As Integer
        ' This writes rows 1 through 61, so the first dimension of asLegendKeys must reach at
        ' least 61.
        For lnIndex = 1 To 61
            asLegendKeys(lnIndex, alChemicalID) = asLegendName
        Next lnIndex
    End Function

    Public Sub SetGraphStructureScaling(ByRef aclsGraphStructure As clsGraphStructure, ByRef alPictureContent As Integer)

        'This sub will set the scaling for a clsGraphStructure object

        Dim lnLoop1 As Integer
        Dim lnLoop2 As Integer

        Dim lnMinimumX As Double
        Dim lnMaximumX As Double
        Dim lnMinimumY As Double
        Dim lnMaximumY As Double

        Dim lnScaleLeft As Double
        Dim lnScaleWidth As Double
        Dim lnScaleTop As Double
        Dim lnScaleHeight As Double

        'If an error occurs, trap it here
        On Error GoTo InterfaceErr

        'Initialize variables
        lnMinimumX = 1 * 10 ^ 20
        lnMaximumX = -1 * (10 ^ 20)
        lnMinimumY = 1 * 10 ^ 20
        lnMaximumY = -1 * (10 ^ 20)

        'Standard probability plot setup
        For lnLoop1 = 1 To aclsGraphStructure.NumberOfLines
            For lnLoop2 = 1 To aclsGraphStructure.NumberOfValues(lnLoop1)

                'Find MAXIMUM X and Y within the lnLoop of all points
                lnMinimumX = Min(lnMinimumX, aclsGraphStructure.XValues(lnLoop1, lnLoop2))
                lnMaximumX = Max(lnMaximumX, aclsGraphStructure.XValues(lnLoop1, lnLoop2))
                lnMinimumY = Min(lnMinimumY, aclsGraphStructure.YValues(lnLoop1, lnLoop2))
                lnMaximumY = Max(lnMaximumY, aclsGraphStructure.YValues(lnLoop1, lnLoop2))

            Next lnLoop2
        Next lnLoop1

        'In the event that outputs have the same maximum and minimum,
        '   adjust paramaters by a small amount.
        If lnMinimumX = lnMaximumX Then
            ' Equal extremes would give a zero width scale.
            lnMaximumX = lnMaximumX + 0.01
        End If

        'Is this a histogram type plot?
        If IsAHistogramPlot(alPictureContent) Then
            ' Histograms always start at zero. This runs before the Y equality check, so an
            ' all-zero histogram still gets a 0.01 height.
            lnMinimumY = 0
        End If

        'In the event that outputs have the same maximum and minimum,
        '   adjust paramaters by a small amount.
        If lnMinimumY = lnMaximumY Then
            lnMaximumY = lnMaximumY + 0.01
        End If

        'Normal probability plot setup
        lnScaleWidth = System.Math.Abs(lnMaximumX - lnMinimumX) * 1.2
        lnScaleHeight = -System.Math.Abs(lnMaximumY - lnMinimumY) * 1.2
        lnScaleLeft = lnMinimumX - (lnScaleWidth * 0.15)
        lnScaleTop = lnMaximumY - (lnScaleHeight * 0.15)

        'Store the results in the aclsGraphStructure
        aclsGraphStructure.VerticalPlotMinimum = lnMinimumY
        aclsGraphStructure.HorizontalPlotMinimum = lnMinimumX
        aclsGraphStructure.VerticalPlotMaximum = lnMaximumY
        aclsGraphStructure.HorizontalPlotMaximum = lnMaximumX

        'This is the actual scale parameters
        aclsGraphStructure.ScaleLeft = lnScaleLeft
        aclsGraphStructure.ScaleHeight = lnScaleHeight
        aclsGraphStructure.ScaleWidth = lnScaleWidth
        aclsGraphStructure.Scaletop = lnScaleTop

        'These are the output variables that are written to the
        '   .gs file
        aclsGraphStructure.Left = lnScaleLeft
        aclsGraphStructure.Right = lnScaleLeft + lnScaleWidth
        aclsGraphStructure.Top = lnScaleTop
        aclsGraphStructure.Bottom = lnScaleTop + lnScaleHeight
        Exit Sub

InterfaceErr:
        'Was the error an overflow (ignore) or a divide by zero (notifiy)
        If Err.Number <> 6 Then
            MsgBox(Err.Description)
            End
        End If

    End Sub

    Public Sub SetTheNewDataStructure(ByRef aTheMap As clsMapStructure, ByRef alNumberOfNewSamplesCalculated As Integer, ByRef abThreeDimensional As Boolean, ByRef aclsPictureProperties As clsPictureProperties, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef alIndexToHighlight As Integer, ByRef abPrintLayerWithNewSampleLocation As Boolean, ByRef abPlotGhostSamples As Boolean, ByRef alSampleDesign As Integer)

        'This sub will set up the datastructure for TheMap object
        '
        'It assumes that the initial datastructure is held in
        '   arrays adNewX, adNewY, and adNewZ. It copies the data for the
        '   Itemth layer from the initial data structure into
        '   TheMap (an instance of clsMapStructure).
        '
        'If, when called, the PointValue array does not identically equal zero,
        '   then PointValues will be passed to TheMap

        'Declarations
        Dim llNumberOfData As Integer
        Dim lnLoop As Integer
        Dim lnIndex As Integer
        Dim lbResult As Boolean
        Dim lnCounter As Integer

        'Initialize variables
        Dim lclsSADAConstants As New clsSADAConstants

        'If an error occurs, trap it here
        On Error Resume Next

        'Get the number of input samples
        llNumberOfData = UBound(adNewX)

        'Initialize the counter variable. lnCounter will be used to 
        '   count the number of samples designed or as individual samples
        '   in the layer.
        lnCounter = 0

        'Determine how many new samples will be plotted for that layer
        With aTheMap

            'Is the ghost sample option selected?
            If abPlotGhostSamples = False Then

                'No
                For lnLoop = 1 To llNumberOfData

                    'Should this datum be plotted?
                    lbResult = WePlotThisPoint(adNewZ(lnLoop), .LayerMinimum, .LayerMaximum)

                    If lbResult Then
                        lnCounter = lnCounter + 1
                    End If
                Next lnLoop
            Else

                'Yes, that is total all the samples
                lnCounter = llNumberOfData

            End If

            'Set NumberOfData equal to this number
            .NumberOfNewSamples = lnCounter

            'Now set the point data structures (points that will be plotted)

            'Set the point data arrays equal to the point data equal to the
            '   local (Scaled) arrays if that datum will be plotted in that layer
            lnCounter = 0

            'Set PrintLayerWithNewSampleLocation property
            .PrintLayerWithNewSampleLocation = abPrintLayerWithNewSampleLocation

            ' This pass must use the same rule as the count above, or the entries written will not
            ' match NumberOfNewSamples.
            For lnIndex = 1 To llNumberOfData

                'Should this datum be plotted?
                lbResult = WePlotThisPoint(adNewZ(lnIndex), .LayerMinimum, .LayerMaximum)

                'Does this layer contain the selected sample or the 
                '   user wants to print all ghost samples? (the same thing)
                If lbResult Or abPlotGhostSamples Then

                    'Yes, so set the point data structure.
                    lnCounter = lnCounter + 1
                    ' Columns 1 to 3 hold X, Y and Z. Column 4 is 2 for design 6 and -1 for other
                    ' in-layer samples. Column 4 is 0 for samples outside the layer that are
                    ' plotted as ghosts. Column 5 is -1 only for the highlighted in-layer sample,
                    ' and it is never set for ghosts.
                    .NewDataStructure(lnCounter, 1) = adNewX(lnIndex)
                    .NewDataStructure(lnCounter, 2) = adNewY(lnIndex)
                    .NewDataStructure(lnCounter, 3) = adNewZ(lnIndex)

                    'If resulted = true then that means that the sample exists in the present layer
                    If lbResult Then

                        'Check if it is the chosen sample, or just to print all.
                        If lnIndex = alIndexToHighlight Then

                            'is the designed sample, it is chosen.
                            .NewDataStructure(lnCounter, 5) = -1
                        Else

                            'Either user doesn't want to print any chosen sample, or
                            'that sample is not within the present layer.
                            .NewDataStructure(lnCounter, 5) = 0
                        End If

                        'Was the sample cluster designed?
                        'Note: It is only flagged for a gridding whose first sampling location
                        'was not at a existing sampling location.
                        If alSampleDesign = clsSampleDesigns.JudgementalDesign Then
                            .NewDataStructure(lnCounter, 4) = 2
                        Else
                            .NewDataStructure(lnCounter, 4) = -1
                        End If
                    Else

                        'Then GhostSample is chosen.
                        .NewDataStructure(lnCounter, 4) = 0
                    End If
                End If

            Next lnIndex
        End With

        lclsSADAConstants = Nothing
    End Sub

    Public Sub SetThePictureScaling(ByRef aTheMap As clsMapStructure, ByRef aclsPictureProperties As clsPictureProperties, ByRef adPictureScaleLeft As Double, ByRef adPictureScaleWidth As Double, ByRef adPictureScaleTop As Double, ByRef adPictureScaleHeight As Double, ByRef aobjTheForm As Object)

        'This sub will use the original scales, positions and image
        '   heights to set the scale for maps

        Dim lnOldPictureHeight As Double
        Dim lnOldPictureWidth As Double

        lnOldPictureHeight = adPictureScaleHeight
        lnOldPictureWidth = adPictureScaleWidth

        'Propotion the m_objPicture.image size to maximize area
        ScaleToMaximizeABoxInABox(lnOldPictureWidth, Abs(lnOldPictureHeight), aTheMap.PictureBox.Width, aTheMap.PictureBox.Height, adPictureScaleWidth, adPictureScaleHeight)
        ' The height is negated again so that Y grows upward on the map.
        adPictureScaleHeight = -adPictureScaleHeight

        'Set the scales in TheMap
        aTheMap.ScaleLeft = adPictureScaleLeft
        aTheMap.Scaletop = adPictureScaleTop
        aTheMap.ScaleHeight = adPictureScaleHeight
        aTheMap.ScaleWidth = adPictureScaleWidth
        'And to the form
        On Error Resume Next
        aobjTheForm.PictureScaleLeft = aTheMap.ScaleLeft
        aobjTheForm.PictureScaleHeight = aTheMap.ScaleHeight
        aobjTheForm.PictureScaleTop = aTheMap.Scaletop
        aobjTheForm.PictureScaleWidth = aTheMap.ScaleWidth

        'Set the plotted area bounds
        aTheMap.Left = aTheMap.ScaleLeft
        aTheMap.Right = aTheMap.Left + aTheMap.ScaleWidth
        aTheMap.Top = aTheMap.Scaletop
        aTheMap.Bottom = aTheMap.Scaletop + aTheMap.ScaleHeight

    End Sub


End Module
