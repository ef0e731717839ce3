Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module modGraphicFunctionsLibrary

    ''' <summary>
    ''' Fills the graph with the cost curves of the remedial design: the total cost and its four
    ''' parts against the cleanup goal (CostIntervals), indexes 1 to CostLineResolution. In color
    ''' the parts take the remedial block colors; otherwise every line is black and the parts are
    ''' told apart by their dash styles.
    ''' </summary>
    Public Sub BuildTheCostGraph(ByRef aTheGraph As clsGraphStructure, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsColorPreferencesForVariousItems As clsColorPreferencesForVariousItems)

        Dim lclsCosting As clsCostingClass
        Dim llResolution As Integer
        Dim llLine As Integer
        Dim llIndex As Integer
        Dim ldTotalCost() As Double
        Dim ldCurve() As Double
        Dim lColor As System.Drawing.Color
        Dim lsNames() As String = {"", "Total Cost", "Contaminated", "Might Be Contaminated", "Might Be Clean", "Overburden"}

        lclsCosting = aclsRemedialDesign.CostingInformation
        llResolution = lclsCosting.CostLineResolution
        Call lclsCosting.ReturnTotalCostAsAnArray(ldTotalCost)

        With aTheGraph
            .IncludeID = Nothing
            .NumberOfLines = 5
            .CreateLegend = True
            .ShowCostLinesInColor = aclsPictureProperties.ShowCostLinesInColor

            For llLine = 1 To 5
                Select Case llLine
                    Case 1
                        ldCurve = ldTotalCost
                        lColor = System.Drawing.Color.Black
                    Case 2
                        ldCurve = lclsCosting.ContaminatedCost
                        lColor = aclsColorPreferencesForVariousItems.BlockFails.ColorValue
                    Case 3
                        ldCurve = lclsCosting.MightBeContaminatedCost
                        lColor = aclsColorPreferencesForVariousItems.BlockMightFail.ColorValue
                    Case 4
                        ldCurve = lclsCosting.MightBeCleanCost
                        lColor = aclsColorPreferencesForVariousItems.BlockMightNotFail.ColorValue
                    Case Else
                        ldCurve = lclsCosting.OverburdenCost
                        lColor = aclsColorPreferencesForVariousItems.BlockIsOverburden.ColorValue
                End Select

                If Not .ShowCostLinesInColor Then lColor = System.Drawing.Color.Black

                .LegendName(llLine) = lsNames(llLine)
                .LineType(llLine) = 1
                ' DashStyle: 0 solid for the total, then dash, dot, dash-dot and dash-dot-dot.
                If .ShowCostLinesInColor Then
                    .LineStyle(llLine) = 0
                Else
                    .LineStyle(llLine) = llLine - 1
                End If
                If llLine = 1 Then
                    .LineWidth(llLine) = 2
                Else
                    .LineWidth(llLine) = 1
                End If
                aTheGraph(llLine) = lColor.R
                .LineGreenValue(llLine) = lColor.G
                .LineBlueValue(llLine) = lColor.B

                .NumberOfValues(llLine) = llResolution
                For llIndex = 1 To llResolution
                    .XValues(llLine, llIndex) = lclsCosting.CostIntervals(llIndex)
                    .YValues(llLine, llIndex) = ldCurve(llIndex)
                Next llIndex
            Next llLine
        End With

    End Sub

    ''' <summary>
    ''' Bins the data with ConstructHistogramValues (all values when abUseAllData, otherwise the
    ''' included ones) and puts the bins and frequencies in line 1 of the graph.
    ''' </summary>
    Public Sub BuildTheHistogramGraph(ByRef adDataValues() As Double, ByRef abIncludeData() As Boolean, ByRef abUseAllData As Boolean, ByRef adHisto() As Double, ByRef alFreq() As Integer, ByRef alNumberOfIncrements As Integer, ByRef aTheGraph As clsGraphStructure)

        Dim llIndex As Integer
        Dim llNumberOfBins As Integer

        ' Without an include array every value is used.
        If abIncludeData Is Nothing Then abUseAllData = True

        Call ConstructHistogramValues(adDataValues, abIncludeData, abUseAllData, adHisto, alFreq, alNumberOfIncrements)

        llNumberOfBins = 0
        If Not (adHisto Is Nothing Or alFreq Is Nothing) Then
            llNumberOfBins = Min(alNumberOfIncrements, Min(UBound(adHisto), UBound(alFreq)))
        End If

        Call FillLineOneOfAGraph(aTheGraph, llNumberOfBins)
        For llIndex = 1 To llNumberOfBins
            aTheGraph.XValues(1, llIndex) = adHisto(llIndex)
            aTheGraph.YValues(1, llIndex) = alFreq(llIndex)
        Next llIndex

    End Sub

    ''' <summary>
    ''' The empirical cumulative distribution of the included values: adCDFValue holds the values
    ''' in ascending order and adCDFFreq the fraction of values at or below each, both from index
    ''' 1. Missing values (-1E+20) are left out. Line 1 of the graph holds the curve.
    ''' </summary>
    Public Sub BuildTheCDFPicture(ByRef adDataValues() As Double, ByRef abIncludeData() As Boolean, ByRef adCDFValue() As Double, ByRef adCDFFreq() As Double, ByRef aTheGraph As clsGraphStructure)

        Dim llIndex As Integer
        Dim llNumberOfValues As Integer
        Dim ldSorted() As Double
        Const NODATA As Double = -1.0E+20

        llNumberOfValues = 0
        ReDim ldSorted(0)
        If Not adDataValues Is Nothing Then
            ReDim ldSorted(UBound(adDataValues))
            For llIndex = 1 To UBound(adDataValues)
                If adDataValues(llIndex) <> NODATA Then
                    If abIncludeData Is Nothing OrElse (llIndex <= UBound(abIncludeData) AndAlso abIncludeData(llIndex)) Then
                        llNumberOfValues = llNumberOfValues + 1
                        ldSorted(llNumberOfValues) = adDataValues(llIndex)
                    End If
                End If
            Next llIndex
        End If

        ReDim adCDFValue(llNumberOfValues)
        ReDim adCDFFreq(llNumberOfValues)
        If llNumberOfValues > 0 Then
            System.Array.Sort(ldSorted, 1, llNumberOfValues)
            For llIndex = 1 To llNumberOfValues
                adCDFValue(llIndex) = ldSorted(llIndex)
                adCDFFreq(llIndex) = llIndex / llNumberOfValues
            Next llIndex
        End If

        Call FillLineOneOfAGraph(aTheGraph, llNumberOfValues)
        For llIndex = 1 To llNumberOfValues
            aTheGraph.XValues(1, llIndex) = adCDFValue(llIndex)
            aTheGraph.YValues(1, llIndex) = adCDFFreq(llIndex)
        Next llIndex

    End Sub

    ''' <summary>
    ''' Builds the variography picture of one cutoff: the experimental semivariogram of the major
    ''' direction and, when it has lags, of the minor direction (points), and the correlation model
    ''' along the major and minor ranges (lines, 21 lags from 0 to the largest lag). The model
    ''' values come back in adModelDistances(1 To 21) and adModelValues(1 To 21, line), with
    ''' alNumberOfModelLines 2 for an anisotropic model or a minor direction in use, else 1.
    ''' </summary>
    Public Sub BuildCorrelationModel(ByRef aclsVariographyCutoff As clsVariographyCutoff, ByRef alNumberOfModelLines As Integer, ByRef aTheGraph As clsGraphStructure, ByRef adModelDistances() As Double, ByRef adModelValues(,) As Double, ByRef abShowNumberOfPairedPoints As Boolean, ByRef abTryToDrawVariography As Boolean, ByRef abTryToDrawCorrelationModel As Boolean, ByRef abOnlyFirstCorrelationModelIsUsed As Boolean)

        Const clDiscretizationLevel As Integer = 21
        Dim ldMaximumDistance As Double
        Dim llMajorLags As Integer
        Dim llMinorLags As Integer
        Dim llIndex As Integer
        Dim llLine As Integer
        Dim llNumberOfLines As Integer
        Dim lbMinorInUse As Boolean
        Dim lbModelExists As Boolean

        With aclsVariographyCutoff
            llMajorLags = .Major.NumOfLags
            llMinorLags = .Minor.NumOfLags
            lbMinorInUse = .Minor.Parameterized And llMinorLags > 0
            lbModelExists = (.CorrelationFirst.StructureID <> -999) Or (.CorrelationSecond.StructureID <> -999)

            ' The model is drawn out to the largest experimental lag, or to one and a half times
            ' the longest range when no lags are there yet.
            ldMaximumDistance = 0
            For llIndex = 1 To llMajorLags
                ldMaximumDistance = Max(ldMaximumDistance, .Major.Lags(llIndex))
            Next llIndex
            For llIndex = 1 To llMinorLags
                ldMaximumDistance = Max(ldMaximumDistance, .Minor.Lags(llIndex))
            Next llIndex
            If ldMaximumDistance <= 0 Then
                If .CorrelationFirst.StructureID <> -999 Then ldMaximumDistance = Max(.CorrelationFirst.MajorRange, .CorrelationFirst.MinorRange)
                If .CorrelationSecond.StructureID <> -999 Then ldMaximumDistance = Max(ldMaximumDistance, Max(.CorrelationSecond.MajorRange, .CorrelationSecond.MinorRange))
                ldMaximumDistance = 1.5 * ldMaximumDistance
            End If
            If ldMaximumDistance <= 0 Then ldMaximumDistance = 1

            If lbMinorInUse Then
                alNumberOfModelLines = 2
            ElseIf (.CorrelationFirst.StructureID <> -999 And .CorrelationFirst.MajorRange <> .CorrelationFirst.MinorRange) Or (.CorrelationSecond.StructureID <> -999 And .CorrelationSecond.MajorRange <> .CorrelationSecond.MinorRange) Then
                alNumberOfModelLines = 2
            Else
                alNumberOfModelLines = 1
            End If
        End With

        ReDim adModelDistances(clDiscretizationLevel)
        ReDim adModelValues(clDiscretizationLevel, alNumberOfModelLines)
        Call ConstructCorrelationModelValues(aclsVariographyCutoff, ldMaximumDistance, clDiscretizationLevel, adModelValues, adModelDistances, alNumberOfModelLines, abOnlyFirstCorrelationModelIsUsed)

        ' Lines: major points, minor points, then the model lines.
        llNumberOfLines = 0
        If abTryToDrawVariography Then
            If llMajorLags > 0 Then llNumberOfLines = llNumberOfLines + 1
            If lbMinorInUse Then llNumberOfLines = llNumberOfLines + 1
        End If
        If abTryToDrawCorrelationModel And lbModelExists Then llNumberOfLines = llNumberOfLines + alNumberOfModelLines

        With aTheGraph
            .IncludeID = Nothing
            .NumberOfLines = llNumberOfLines
            .CreateLegend = llNumberOfLines > 1
            llLine = 0

            If abTryToDrawVariography Then
                If llMajorLags > 0 Then
                    llLine = llLine + 1
                    Call SetALineOfTheGraph(aTheGraph, llLine, 0, "Major Direction", System.Drawing.Color.Red)
                    .NumberOfValues(llLine) = llMajorLags
                    For llIndex = 1 To llMajorLags
                        .XValues(llLine, llIndex) = aclsVariographyCutoff.Major.Lags(llIndex)
                        .YValues(llLine, llIndex) = aclsVariographyCutoff.Major.LagValues(llIndex)
                        If abShowNumberOfPairedPoints Then .PointText(llLine, llIndex) = CStr(aclsVariographyCutoff.Major.NumberOfPairs(llIndex))
                    Next llIndex
                End If
                If lbMinorInUse Then
                    llLine = llLine + 1
                    Call SetALineOfTheGraph(aTheGraph, llLine, 0, "Minor Direction", System.Drawing.Color.Blue)
                    .NumberOfValues(llLine) = llMinorLags
                    For llIndex = 1 To llMinorLags
                        .XValues(llLine, llIndex) = aclsVariographyCutoff.Minor.Lags(llIndex)
                        .YValues(llLine, llIndex) = aclsVariographyCutoff.Minor.LagValues(llIndex)
                        If abShowNumberOfPairedPoints Then .PointText(llLine, llIndex) = CStr(aclsVariographyCutoff.Minor.NumberOfPairs(llIndex))
                    Next llIndex
                End If
            End If

            If abTryToDrawCorrelationModel And lbModelExists Then
                Dim llModelLine As Integer
                For llModelLine = 1 To alNumberOfModelLines
                    llLine = llLine + 1
                    If llModelLine = 1 Then
                        Call SetALineOfTheGraph(aTheGraph, llLine, 1, "Major Model", System.Drawing.Color.Red)
                    Else
                        Call SetALineOfTheGraph(aTheGraph, llLine, 1, "Minor Model", System.Drawing.Color.Blue)
                    End If
                    .NumberOfValues(llLine) = clDiscretizationLevel
                    For llIndex = 1 To clDiscretizationLevel
                        .XValues(llLine, llIndex) = adModelDistances(llIndex)
                        .YValues(llLine, llIndex) = adModelValues(llIndex, llModelLine)
                    Next llIndex
                Next llModelLine
            End If
        End With

    End Sub

    ''' <summary>
    ''' Draws a histogram whose bins (adHisto) and frequencies (alFreq) are already known, both read
    ''' from index 1. The title and axis formats of alPictureContent are used when they exist,
    ''' otherwise those of the data histogram (picture 2).
    ''' </summary>
    Public Sub DrawAHistogramPlot_AlreadySpecified(ByRef alPictureContent As Integer, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsMediaData As clsMediaData, ByRef acolCurrentLayers As colLayer, ByRef aTheGraph As clsGraphStructure, ByRef acolTitleFormats As colTitles, ByRef acolAxisFormats As colAxisFormats, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsPictureProperties As clsPictureProperties, ByRef adHisto() As Double, ByRef alFreq() As Integer)

        Dim llIndex As Integer
        Dim llNumberOfBins As Integer

        llNumberOfBins = 0
        If Not (adHisto Is Nothing Or alFreq Is Nothing) Then llNumberOfBins = Min(UBound(adHisto), UBound(alFreq))

        Call FillLineOneOfAGraph(aTheGraph, llNumberOfBins)
        For llIndex = 1 To llNumberOfBins
            aTheGraph.XValues(1, llIndex) = adHisto(llIndex)
            aTheGraph.YValues(1, llIndex) = alFreq(llIndex)
        Next llIndex

        Call DrawAnAlreadySpecifiedBarGraph(alPictureContent, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aTheGraph, acolTitleFormats, acolAxisFormats, aclsAnalysisTypes, aclsPictureProperties)

    End Sub

    ''' <summary>
    ''' As DrawAHistogramPlot_AlreadySpecified, for bars of any height (adYValues) at adXValues.
    ''' </summary>
    Public Sub DrawABarGraph_AlreadySpecified(ByRef alPictureContent As Integer, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsMediaData As clsMediaData, ByRef acolCurrentLayers As colLayer, ByRef aTheGraph As clsGraphStructure, ByRef acolTitleFormats As colTitles, ByRef acolAxisFormats As colAxisFormats, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsPictureProperties As clsPictureProperties, ByRef adXValues() As Double, ByRef adYValues() As Double)

        Dim llIndex As Integer
        Dim llNumberOfBars As Integer

        llNumberOfBars = 0
        If Not (adXValues Is Nothing Or adYValues Is Nothing) Then llNumberOfBars = Min(UBound(adXValues), UBound(adYValues))

        Call FillLineOneOfAGraph(aTheGraph, llNumberOfBars)
        For llIndex = 1 To llNumberOfBars
            aTheGraph.XValues(1, llIndex) = adXValues(llIndex)
            aTheGraph.YValues(1, llIndex) = adYValues(llIndex)
        Next llIndex

        Call DrawAnAlreadySpecifiedBarGraph(alPictureContent, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aTheGraph, acolTitleFormats, acolAxisFormats, aclsAnalysisTypes, aclsPictureProperties)

    End Sub

    ''' <summary>
    ''' Titles, scales and draws the bars already held in line 1 of the graph.
    ''' </summary>
    Private Sub DrawAnAlreadySpecifiedBarGraph(ByRef alPictureContent As Integer, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsMediaData As clsMediaData, ByRef acolCurrentLayers As colLayer, ByRef aTheGraph As clsGraphStructure, ByRef acolTitleFormats As colTitles, ByRef acolAxisFormats As colAxisFormats, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsPictureProperties As clsPictureProperties)

        Dim llTitlePicture As Integer
        Dim lclsGeneralGrapher As New clsGeneralGrapher

        ' Pictures without formats of their own (the progress views) borrow the data histogram's.
        llTitlePicture = alPictureContent
        If acolTitleFormats Is Nothing OrElse acolTitleFormats.Item(CStr(llTitlePicture)) Is Nothing Then llTitlePicture = clsPictureTypes.HistogramPlot

        If acolTitleFormats Is Nothing OrElse acolTitleFormats.Item(CStr(llTitlePicture)) Is Nothing Then
            aTheGraph.TitleInformation = New clsTitles
            aTheGraph.Maintitle = asContaminantName
        Else
            aTheGraph.TitleInformation = acolTitleFormats.Item(CStr(llTitlePicture))
        End If
        If acolAxisFormats Is Nothing OrElse acolAxisFormats.Item(CStr(llTitlePicture)) Is Nothing Then
            aTheGraph.AxisFormat = New clsAxisFormats
        Else
            aTheGraph.AxisFormat = acolAxisFormats.Item(CStr(llTitlePicture))
        End If
        If Not (acolTitleFormats Is Nothing OrElse acolTitleFormats.Item(CStr(llTitlePicture)) Is Nothing) Then
            Call SetTheTitleGraphInformation(CStr(llTitlePicture), llTitlePicture, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aTheGraph, acolTitleFormats, aclsAnalysisTypes, 0, Nothing, Nothing, Nothing, 0, "", 0, 0, "")
        End If

        ' Picture 2 counts as a histogram, so the bars stand on zero.
        Call DetermineGraphPlotMinAndPlotMax(aTheGraph, clsPictureTypes.HistogramPlot)
        Call SetGraphXTickLabels(aTheGraph, True, Nothing)
        Call SetTheGraphScaling(aTheGraph, alPictureContent)

        aTheGraph.PaperStyle = aclsPictureProperties.PaperStyle
        aTheGraph.PictureContent = alPictureContent

        lclsGeneralGrapher.DrawHistogram(aTheGraph)
        lclsGeneralGrapher = Nothing

    End Sub

    ''' <summary>
    ''' Makes line 1 the only line of the graph, a black solid line of alNumberOfValues points.
    ''' </summary>
    Private Sub FillLineOneOfAGraph(ByRef aTheGraph As clsGraphStructure, ByRef alNumberOfValues As Integer)
        With aTheGraph
            ' IncludeID keeps its first bound across NumberOfLines, so it is dropped before the
            ' point arrays grow.
            .IncludeID = Nothing
            .NumberOfLines = 1
            .CreateLegend = False
            Call SetALineOfTheGraph(aTheGraph, 1, 1, "", System.Drawing.Color.Black)
            .NumberOfValues(1) = alNumberOfValues
        End With
    End Sub

    ''' <summary>
    ''' Sets type (0 points, 1 line, 2 both), name, width 1, solid style and color of one line.
    ''' </summary>
    Private Sub SetALineOfTheGraph(ByRef aTheGraph As clsGraphStructure, ByVal alLine As Integer, ByVal alLineType As Integer, ByVal asName As String, ByVal aColor As System.Drawing.Color)
        With aTheGraph
            .LineType(alLine) = alLineType
            .LineStyle(alLine) = 0
            .LineWidth(alLine) = 1
            .LegendName(alLine) = asName
            aTheGraph(alLine) = aColor.R
            .LineGreenValue(alLine) = aColor.G
            .LineBlueValue(alLine) = aColor.B
        End With
    End Sub

End Module
