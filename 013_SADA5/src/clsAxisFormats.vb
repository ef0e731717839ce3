' Holds the formatting of one plot's axes and legend: number format strings, label rotations,
' System.Drawing fonts, six clsGraphicalViews position objects for the X, Y and Z axes, legend
' positions and a clsPrimaryTitles of legend number formats. ResolveLegendNumberFormat and
' UpdateLegendNumberFormat are the read and write sides of that legend store, and both choose a
' slot from the picture type, the selected analysis and the ecological decision basis. The
' constructor creates the legend store and the position objects, and Clone copies them deeply,
' while the fonts stay Nothing until they are set or built by the Create...ByPropertyValues
' methods.
Option Strict On
Option Explicit On
Public Class clsAxisFormats

    Private msKey As String
    'X AXIS STUFF
    Private mdXAxisLabelRotation As Double
    Private mdYAxisLabelRotation As Double
    Private msZAxisNumberFormat As String
    'ancillary info
    Private mclsZAxisXPosition As clsGraphicalViews
    ''' <summary>
    ''' The Z axis position pair, like the X and Y pairs, is created in the constructor and exposed
    ''' only through read-only properties, so callers change the contents of these objects but
    ''' cannot replace them.
    ''' </summary>
    Private mclsZAxisYPosition As clsGraphicalViews
    ''' <summary>
    ''' The X, Y, Z and legend fonts are not created in the constructor, so each stays Nothing until
    ''' its setter or its Create...ByPropertyValues method runs.
    ''' </summary>
    Private mZAxisFont As Font
    Private msXAxisNumberFormat As String
    'ancillary info
    Private mXAxisFont As Font
    Private mclsXAxisYPosition As clsGraphicalViews
    Private mclsXAxisXPosition As clsGraphicalViews
    'Y AXIS STUFF
    Private msYAxisNumberFormat As String
    'ancillary info
    Private mclsYAxisYPosition As clsGraphicalViews
    Private mclsYAxisXPosition As clsGraphicalViews
    Private mYAxisFont As Font

    Private mLegendAxisFont As Font
    Private mdLegendAxisXPosition As Double
    Private mdLegendAxisYPosition As Double
    ''' <summary>
    ''' Only stored here; ResolveLegendNumberFormat picks its slot from the picture type, not from
    ''' this flag.
    ''' </summary>
    Private mbLegendAxisIsAnalysisDependent As Boolean
    ''' <summary>
    ''' Holds the legend format slots used by ResolveLegendNumberFormat and
    ''' UpdateLegendNumberFormat: a concentration-based one, a human-health one, two ecology ones
    ''' indexed 1 and 2, and string-keyed custom entries.
    ''' </summary>
    Private mclsLegendNumberFormat As clsPrimaryTitles

    ''' <summary>
    ''' The getter hands out the stored Font itself, so this object and the caller hold the same
    ''' instance.
    ''' </summary>
    Public Property LegendAxisFont() As Font
        Get
            'I'm not sure the following line can prevent a dangerous level of access
            LegendAxisFont = mLegendAxisFont
        End Get
        Set(ByVal Value As Font)
            'I'm not sure the following line can prevent a dangerous level of access
            mLegendAxisFont = Value
        End Set
    End Property
    Public Property YAxisFont() As Font
        Get
            'I'm not sure the following line can prevent a dangerous level of access
            YAxisFont = mYAxisFont
        End Get
        Set(ByVal Value As Font)
            'I'm not sure the following line can prevent a dangerous level of access
            mYAxisFont = Value
        End Set
    End Property
    Public Property ZAxisFont() As Font
        Get
            'I'm not sure the following line can prevent a dangerous level of access
            ZAxisFont = mZAxisFont
        End Get
        Set(ByVal Value As Font)
            'I'm not sure the following line can prevent a dangerous level of access
            mZAxisFont = Value
        End Set
    End Property
    Public Property XAxisFont() As Font
        Get
            'I'm not sure the following line can prevent a dangerous level of access
            XAxisFont = mXAxisFont
        End Get
        Set(ByVal Value As Font)
            'I'm not sure the following line can prevent a dangerous level of access
            mXAxisFont = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads one slot of LegendNumberFormat, and the slot depends on the analysis type only for the
    ''' picture types in the fourth case group.
    ''' </summary>
    Public Function ResolveLegendNumberFormat(ByVal alPictureContent As Integer, ByVal aclsAnalysisTypes As clsAnalysisTypes, _
     ByVal alEcologicalDecisionBasis As Integer) As String
        Dim lAnalysisType As Integer

        ' A fresh constants object supplies the PictureTypes values that the Select Case compares
        ' against.
        Dim aclsConstants As New clsSADAConstants()
        Dim sLegendNumberFormat As String
        lAnalysisType = aclsAnalysisTypes.SelectedAnalysis

        With aclsConstants.PictureTypes
            Select Case alPictureContent
                ' This group and the next two all read the concentration-based slot, whatever
                ' analysis is selected.
                Case .BackgroundStipple, _
                    .RegionalDetects, _
                    .RegionalSummaryStats, _
                    .RegionalSummaryStatsWithDetects, _
                    .RegulatoryRegions, _
                    .RegionalTcrCercla, _
                    .RegionalEcologicalFrameworkExplorer, _
                    .IconLegendSection, _
                    .NablaLegendSection, _
                    .ModifierLegendSection, _
                    .PosteriorProbabilitiesPicture, _
                    .DecisionChangesSinglePosteriorSDD, _
                    .DecisionChangesSinglePosteriorMinD, _
                    .DecisionChangesMultipleModelsBasedOnTwoPosteriors, _
                    .DecisionChangesMultipleModelsSingleAlternativeRule, _
                    .DecisionChangesMultipleDMCsSingleModelByAlternativeDecisionGoal, _
                    .DecisionChangesMultipleModelsBasedOnOneRiskLevel, _
                    .DecisionChangesMultipleModelsBasedOnDifferentRiskLevels, _
                    .ComparisonOfPriorAndPosteriorDistributions

                    'All of these coded as .concentration based except on human health or ecological scale
                    sLegendNumberFormat = LegendNumberFormat.ConcentrationBased

                Case .TimeVariance, _
                         .OneDimensionalPlot, _
                         .TimeSeriesContourPlot, _
                         .SectionalTimeSeries, _
                         .ResolutionRegionalDetects, _
                         .DeterministicSensitivityResults, _
                         .UncertaintyBands, _
                         .NablaSurfaceWithUncertainty
                    'one D plots -  treat all same as concentration based unless explicity listed
                    'RegionalDetects - show detects regardless of formatting concentration based (for now)
                    sLegendNumberFormat = LegendNumberFormat.ConcentrationBased

                Case .Cdf, _
                        .XYPlot, _
                        .QQPlot, _
                        .DeterministicSensitivity, _
                        .DesignOptimizationPlot
                    'what's on xy axis depends upon analyte type
                    sLegendNumberFormat = LegendNumberFormat.ConcentrationBased

                ' For these picture types the Ifs run in order and a later match overwrites an
                ' earlier one, so a custom match replaces a human-health or ecological result and
                ' a General match decides last. If none matches, for example an ecological
                ' analysis with a decision basis of 3, the result stays Nothing.
                Case .DTree, _
                        .Histogram, _
                        .FrequencyPoints, _
                        .BasicVariograms, _
                        .SubjectiveDecision, _
                        .AggregatedVariograms, _
                        .DeterministicOptimizationPlot, _
                        .DeterministicOptimizationTable, _
                        .TicsFromAListFormat, _
                        .UncertaintyBandAboutSpatialModel, _
                        .PostingPlotForResolvingContours

                    'set to either .concentration based or .human health/.ecological decision base
                    If lAnalysisType = clsAnalysisTypeConstants.HumanHealth Then
                        sLegendNumberFormat = LegendNumberFormat.HumanHealthBased
                    End If
                    If lAnalysisType = clsAnalysisTypeConstants.Ecological Then
                        ' Only bases 1 and 2 map to an ecology slot, and the basis itself is used
                        ' as the slot index.
                        If alEcologicalDecisionBasis = 1 Then
                            sLegendNumberFormat = LegendNumberFormat.EcologyBased(1)
                        End If
                        If alEcologicalDecisionBasis = 2 Then
                            sLegendNumberFormat = LegendNumberFormat.EcologyBased(2)
                        End If
                    End If
                    If aclsAnalysisTypes.ThisAnalysisIsCustom(lAnalysisType) Then
                        ' A custom analysis reads the entry keyed by its type number minus 5, as
                        ' text; for example, type 8 reads key "3".
                        sLegendNumberFormat = LegendNumberFormat(CStr(lAnalysisType - 5))
                    End If
                    If lAnalysisType = clsAnalysisTypeConstants.General Then
                        sLegendNumberFormat = LegendNumberFormat.ConcentrationBased
                    End If

                ' SpatialModelSummaryPlot and any unlisted picture type assign nothing, so the
                ' function returns Nothing for them.
                Case .SpatialModelSummaryPlot
                Case Else
            End Select
        End With
        ' The mapping happens only on the way out: a stored "Scientific#" is returned as
        ' "Scientific", and the stored value keeps the "#".
        If sLegendNumberFormat = "Scientific#" Then sLegendNumberFormat = "Scientific"
        aclsConstants = Nothing
        ResolveLegendNumberFormat = sLegendNumberFormat
    End Function
    ''' <summary>
    ''' Stores a new legend number format in the slot ResolveLegendNumberFormat reads for the
    ''' picture type, the selected analysis type and the ecological decision basis. Picture types
    ''' whose format does not depend on the analysis keep it in the concentration-based slot.
    ''' </summary>
    Public Sub UpdateLegendNumberFormat(ByVal asNewLegendNumberFormat As String, ByVal alPictureContent As Integer, ByVal aclsAnalysisTypes As clsAnalysisTypes, _
     ByVal alEcologicalDecisionBasis As Integer)
        Dim lAnalysisType As Integer
        Dim aclsConstants As New clsSADAConstants()
        lAnalysisType = aclsAnalysisTypes.SelectedAnalysis

        With aclsConstants.PictureTypes
            Select Case alPictureContent
                ' These are the same picture types as the analysis-dependent group in
                ' ResolveLegendNumberFormat. Here the custom test comes first, then human health
                ' and ecological, and any other analysis type, General included, writes the
                ' concentration-based slot.
                Case .DTree, .Histogram, .FrequencyPoints, .BasicVariograms, .SubjectiveDecision, _
                        .AggregatedVariograms, .DeterministicOptimizationPlot, .DeterministicOptimizationTable, _
                        .TicsFromAListFormat, .UncertaintyBandAboutSpatialModel, .PostingPlotForResolvingContours
                    If aclsAnalysisTypes.ThisAnalysisIsCustom(lAnalysisType) Then
                        LegendNumberFormat(CStr(lAnalysisType - 5)) = asNewLegendNumberFormat
                    ElseIf lAnalysisType = clsAnalysisTypeConstants.HumanHealth Then
                        LegendNumberFormat.HumanHealthBased = asNewLegendNumberFormat
                    ElseIf lAnalysisType = clsAnalysisTypeConstants.Ecological Then
                        ' A basis other than 1 or 2 writes nothing, so the call leaves every slot
                        ' unchanged.
                        If alEcologicalDecisionBasis = 1 Or alEcologicalDecisionBasis = 2 Then
                            LegendNumberFormat.EcologyBased(alEcologicalDecisionBasis) = asNewLegendNumberFormat
                        End If
                    Else
                        LegendNumberFormat.ConcentrationBased = asNewLegendNumberFormat
                    End If
                ' Every other picture type, SpatialModelSummaryPlot included, writes the
                ' concentration-based slot.
                Case Else
                    LegendNumberFormat.ConcentrationBased = asNewLegendNumberFormat
            End Select
        End With
        aclsConstants = Nothing
    End Sub
    ''' <summary>
    ''' A copy with its own legend formats and positions. The fonts are shared.
    ''' </summary>
    Public Function Clone() As clsAxisFormats
        Dim lclsAxisFormats As clsAxisFormats
        ' MemberwiseClone copies the strings, doubles, flag and font references. The lines below
        ' then swap in clones of the seven reference members, so edits to the copy's legend
        ' formats and positions do not reach this object; this relies on the constructor having
        ' created all seven.
        lclsAxisFormats = CType(MemberwiseClone(), clsAxisFormats)
        With lclsAxisFormats
            .mclsLegendNumberFormat = mclsLegendNumberFormat.Clone
            .mclsXAxisXPosition = mclsXAxisXPosition.Clone
            .mclsXAxisYPosition = mclsXAxisYPosition.Clone
            .mclsYAxisXPosition = mclsYAxisXPosition.Clone
            .mclsYAxisYPosition = mclsYAxisYPosition.Clone
            .mclsZAxisXPosition = mclsZAxisXPosition.Clone
            .mclsZAxisYPosition = mclsZAxisYPosition.Clone
        End With
        Clone = lclsAxisFormats
    End Function
    ''' <summary>
    ''' Casting the integer to FontStyle keeps combined flags, so 3 gives Bold plus Italic. The size
    ''' is widened to Single and, with this Font constructor, read in points.
    ''' </summary>
    Public Sub CreateXAxisFontByPropertyValues(ByVal asFamilyName As String, ByVal alFontSize As Integer, ByVal alFontStyle As Integer)
        Dim aDrawingFontStyle As System.Drawing.FontStyle
        aDrawingFontStyle = CType(alFontStyle, System.Drawing.FontStyle)
        mXAxisFont = New Font(asFamilyName, alFontSize, aDrawingFontStyle)
    End Sub
    Public Sub CreateYAxisFontByPropertyValues(ByVal asFamilyName As String, ByVal alFontSize As Integer, ByVal alFontStyle As Integer)
        Dim aDrawingFontStyle As System.Drawing.FontStyle
        aDrawingFontStyle = CType(alFontStyle, System.Drawing.FontStyle)
        mYAxisFont = New Font(asFamilyName, alFontSize, aDrawingFontStyle)
    End Sub
    ''' <summary>
    ''' Same conversion as for the X axis, writing the Z axis font instead.
    ''' </summary>
    Public Sub CreateZAxisFontByPropertyValues(ByVal asFamilyName As String, ByVal alFontSize As Integer, ByVal alFontStyle As Integer)
        Dim aDrawingFontStyle As System.Drawing.FontStyle
        aDrawingFontStyle = CType(alFontStyle, System.Drawing.FontStyle)
        mZAxisFont = New Font(asFamilyName, alFontSize, aDrawingFontStyle)
    End Sub

    Public Sub CreateLegendAxisFontByPropertyValues(ByVal asFamilyName As String, ByVal alFontSize As Integer, ByVal alFontStyle As Integer)
        Dim aDrawingFontStyle As System.Drawing.FontStyle
        aDrawingFontStyle = CType(alFontStyle, System.Drawing.FontStyle)
        mLegendAxisFont = New Font(asFamilyName, alFontSize, aDrawingFontStyle)
    End Sub

    ''' <summary>
    ''' Read-only: callers edit the slots of the one clsPrimaryTitles created in the constructor but
    ''' cannot replace it.
    ''' </summary>
    Public ReadOnly Property LegendNumberFormat() As clsPrimaryTitles
        Get
            LegendNumberFormat = mclsLegendNumberFormat
        End Get
    End Property
    ''' <summary>
    ''' Stored as given, and none of the three axis number formats goes through the Scientific#
    ''' mapping applied to the legend format.
    ''' </summary>
    Public Property ZAxisNumberFormat() As String
        Get
            ZAxisNumberFormat = msZAxisNumberFormat
        End Get
        Set(ByVal Value As String)
            'if want it to be a unique label that's OK
            msZAxisNumberFormat = Value
        End Set
    End Property
    Public Property YAxisNumberFormat() As String
        Get
            YAxisNumberFormat = msYAxisNumberFormat
        End Get
        Set(ByVal Value As String)
            'if want it to be a unique label that's OK
            msYAxisNumberFormat = Value
        End Set
    End Property
    Public Property XAxisNumberFormat() As String
        Get
            XAxisNumberFormat = msXAxisNumberFormat
        End Get
        Set(ByVal Value As String)
            'if want it to be a unique label that's OK
            msXAxisNumberFormat = Value
        End Set
    End Property
    Public ReadOnly Property ZAxisXPosition() As clsGraphicalViews
        Get
            ZAxisXPosition = mclsZAxisXPosition
        End Get
    End Property
    ''' <summary>
    ''' Both label rotations start at 0.0 in the constructor and are stored as given, with no range
    ''' check.
    ''' </summary>
    Public Property YAxisLabelRotation() As Double
        Get
            YAxisLabelRotation = mdYAxisLabelRotation
        End Get
        Set(ByVal Value As Double)
            mdYAxisLabelRotation = Value
        End Set
    End Property
    Public Property XAxisLabelRotation() As Double
        Get
            XAxisLabelRotation = mdXAxisLabelRotation
        End Get
        Set(ByVal Value As Double)
            mdXAxisLabelRotation = Value
        End Set
    End Property
    Public ReadOnly Property ZAxisYPosition() As clsGraphicalViews
        Get
            ZAxisYPosition = mclsZAxisYPosition
        End Get
    End Property
    Public Property Key() As String
        Get
            Key = msKey
        End Get
        Set(ByVal Value As String)
            msKey = Value
        End Set
    End Property
    ''' <summary>
    ''' Legend positions are plain Doubles that start at 0, unlike the axis positions, which are
    ''' clsGraphicalViews objects.
    ''' </summary>
    Public Property LegendAxisXPosition() As Double
        Get
            LegendAxisXPosition = mdLegendAxisXPosition
        End Get
        Set(ByVal Value As Double)
            mdLegendAxisXPosition = Value
        End Set
    End Property
    Public Property LegendAxisYPosition() As Double
        Get
            LegendAxisYPosition = mdLegendAxisYPosition
        End Get
        Set(ByVal Value As Double)
            mdLegendAxisYPosition = Value
        End Set
    End Property
    Public ReadOnly Property YAxisYPosition() As clsGraphicalViews
        Get
            YAxisYPosition = mclsYAxisYPosition
        End Get
    End Property
    Public ReadOnly Property XAxisYPosition() As clsGraphicalViews
        Get
            XAxisYPosition = mclsXAxisYPosition
        End Get
    End Property
    Public ReadOnly Property XAxisXPosition() As clsGraphicalViews
        Get
            XAxisXPosition = mclsXAxisXPosition
        End Get
    End Property
    Public ReadOnly Property YAxisXPosition() As clsGraphicalViews
        Get
            YAxisXPosition = mclsYAxisXPosition
        End Get
    End Property
    Public Property LegendAxisIsAnalysisDependent() As Boolean
        Get
            LegendAxisIsAnalysisDependent = mbLegendAxisIsAnalysisDependent
        End Get
        Set(ByVal Value As Boolean)
            mbLegendAxisIsAnalysisDependent = Value
        End Set
    End Property
    ''' <summary>
    ''' Creates every reference member that Clone and the read-only position properties rely on, and
    ''' leaves out the fonts.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        'construct objects
        mclsLegendNumberFormat = New clsPrimaryTitles
        mclsXAxisXPosition = New clsGraphicalViews
        mclsXAxisYPosition = New clsGraphicalViews
        mclsYAxisXPosition = New clsGraphicalViews
        mclsYAxisYPosition = New clsGraphicalViews
        mclsZAxisXPosition = New clsGraphicalViews
        mclsZAxisYPosition = New clsGraphicalViews

        'property-set-let statements
        mdXAxisLabelRotation = 0.0#
        mdYAxisLabelRotation = 0.0#

    End Sub
    Public Sub New()
        MyBase.New()
        ' All construction goes through Class_Initialize_Renamed, so any new member that Clone
        ' copies must also be created there.
        Class_Initialize_Renamed()
    End Sub

End Class
