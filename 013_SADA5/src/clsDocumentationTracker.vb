' Keeps per-section report choices in four parallel arrays. New allocates those arrays before the
' initializer marks every section checked and enabled, so that order inside the constructor is
' required. BuildProposedDocumentationStructure then recomputes only the availability flags from a
' result ID, matching it against literal strings, literal numbers and the picture type values of
' the constants class. Report selection is a separate path: NumberOfReportNames sizes and clears
' the directory and name lists, callers fill them by index, and ReportID copies one pair into the
' selected directory and the full report path. The default indexer exposes 28 named
' autodocumentation entries created in the initializer.
Option Strict Off
Option Explicit On
''' <summary>
''' Tracks report sections in parallel flag arrays indexed by the option constants below. Available
''' means the current result type allows the section, and Enabled and Checked are the user-facing
''' states. The class also keeps the list of candidate reports with their folders, the chosen
''' report, the picture count and the named autodocumentation entries.
''' </summary>
Public Class clsDocumentationTracker

    ''' <summary>
    ''' Holds the autodocumentation entries by slot. Its upper bound is mlNumofDocTypes, 28, so
    ''' slots 0 to 28 exist while the initializer fills only 0 to 27. Reading slot 28 through the
    ''' default indexer returns Nothing, and reading 29 or a negative index throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private mclsAutodocumentation() As clsAutodocumentation
    ''' <summary>
    ''' Serves both as the value NumOfDocTypes reports and as the ReDim upper bound for
    ''' mclsAutodocumentation. That is why the array has one slot more than this count.
    ''' </summary>
    Private mlNumofDocTypes As Integer
    Private mbResult As Boolean
    Private mbResultIs3D As Boolean
    Private mbAscii As Boolean

    Private mbEnableAsciiResult As Boolean
    Private mbEnableCost As Boolean
    Private mbEnableSamplingPlan As Boolean
    Private mbEnablePolygons As Boolean
    Private mbEnableRiskToxicologicalParameters As Boolean
    Private mbEnableRiskScenarioParameters As Boolean
    Private mbEnableRiskModels As Boolean
    Private mbEnableDecision As Boolean
    Private mbEnableData As Boolean
    Private mbEnableExperimentalVariography As Boolean
    Private mbEnableCorrelationModels As Boolean
    Private mbEnableGeospatial As Boolean
    Private mbEnableGrid As Boolean
    Private mbEnableGIS As Boolean
    Private mbEnableThreeDResult As Boolean
    Private mbEnableResult As Boolean
    ''' <summary>
    ''' Backs ShowingRiskEquation only. It is kept apart from the option arrays, so toggling it
    ''' leaves every Available, Enabled and Checked entry unchanged, including the one for risk
    ''' models.
    ''' </summary>
    Private mbShowingRiskEquation As Boolean
    Private mbRiskModels As Boolean
    Private mbEnableEcologial As Boolean
    Private mbEnableCustomCriteria As Boolean

    ''' <summary>
    ''' Written by its own property or, together with msSelectedReportName, by the ReportID setter.
    ''' The two paths do not update each other, so setting the directory alone leaves the name
    ''' holding whatever ReportID or a caller stored last.
    ''' </summary>
    Private msSelectedReportDirectory As String
    Private msSelectedReportName As String
    ''' <summary>
    ''' Keeps the last value given to ReportID, even when the array lookups that follow in the
    ''' setter throw.
    ''' </summary>
    Private mlReportID As Integer
    ''' <summary>
    ''' Also the upper bound of both report arrays: a count of N gives N + 1 slots, 0 to N. It
    ''' starts at 0 while the arrays are still Nothing, so the count and the arrays only agree once
    ''' the property has been set.
    ''' </summary>
    Private mlNumberOfReportNames As Integer
    ''' <summary>
    ''' Starts at 1 from the initializer. Nothing in this class increments it, so any change comes
    ''' from callers through JPGCount.
    ''' </summary>
    Private mlJPGCount As Integer

    ''' <summary>
    ''' Both report arrays are Nothing until NumberOfReportNames is first set. Using ReportNames,
    ''' ReportDirectories or ReportID before that throws NullReferenceException rather than
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private msReportDirectories() As String
    Private msReportNames() As String
    ''' <summary>
    ''' Starts False and changes only through Canceled. No method in this class acts on its value.
    ''' </summary>
    Private mbCanceled As Boolean
    ''' <summary>
    ''' Starts as Nothing and is only stored and returned through Key.
    ''' </summary>
    Private msKey As String

    ''' <summary>
    ''' Always 28, set once in Class_Initialize_Renamed.
    ''' </summary>
    Public ReadOnly Property NumOfDocTypes() As Integer
        Get
            NumOfDocTypes = mlNumofDocTypes
        End Get
    End Property

    ''' <summary>
    ''' The setter accepts any value, including zero or negative numbers, without checks.
    ''' </summary>
    Public Property JPGCount() As Integer
        Get
            JPGCount = mlJPGCount
        End Get
        Set(ByVal Value As Integer)
            mlJPGCount = Value
        End Set
    End Property

    ''' <summary>
    ''' This is the default member, so tracker(i) reads or writes it. The index is an
    ''' autodocumentation slot from Class_Initialize_Renamed, 0 "Picture" to 27 "Site Boundaries".
    ''' That numbering is separate from the mcl option constants: tracker(1) is "3D Viewer
    ''' Parameters", not the Result option.
    ''' </summary>
    Default Public Property AutoDocumentation(ByVal Index As Integer) As clsAutodocumentation
        Get
            ' The lookup goes straight to the array, so the field's bounds apply: index 28 yields
            ' Nothing, and a caller reading .Name on that result gets NullReferenceException.
            AutoDocumentation = mclsAutodocumentation(Index)
        End Get
        Set(ByVal Value As clsAutodocumentation)
            ' Stores the given entry in the slot, replacing the one the initializer created there.
            ' Assigning Nothing empties the slot, and later reads of that index return Nothing.
            mclsAutodocumentation(Index) = Value
        End Set
    End Property


    ''' <summary>
    ''' Values 1 to 19 index the Available, Enabled, Checked and Names arrays. New sizes those
    ''' arrays from mclCustomCriteria, so that constant must stay the highest. Index 0 belongs to no
    ''' option.
    ''' </summary>
    Private Const mclResult As Integer = 1
    Private Const mclThreeDResult As Integer = 2
    Private Const mclGIS As Integer = 3
    Private Const mclGrid As Integer = 4

    Private Const mclGeospatial As Integer = 5
    Private Const mclCorrelationModels As Integer = 6
    Private Const mclExperimentalVariography As Integer = 7
    Private Const mclData As Integer = 8
    Private Const mclDecision As Integer = 9

    Private Const mclRiskModels As Integer = 10
    Private Const mclRiskScenarioParameters As Integer = 11
    Private Const mclRiskToxicologicalParameters As Integer = 12
    Private Const mclPolygons As Integer = 13
    Private Const mclSamplingPlan As Integer = 14
    Private Const mclCost As Integer = 15
    Private Const mclAsciiResult As Integer = 16

    ''' <summary>
    ''' These three options have no named checked setter. A caller unchecks Ecological, for example,
    ''' with DocumentationOptionChecked(18) = False, since mclEcological is 18.
    ''' </summary>
    Private Const mclScreeningParameters As Integer = 17
    Private Const mclEcological As Integer = 18
    Private Const mclCustomCriteria As Integer = 19

    ''' <summary>
    ''' Available is rewritten per result type by BuildProposedDocumentationStructure. Enabled and
    ''' Checked start True for every option and change only through the properties. The three flags
    ''' are independent, so an option can be checked while not available.
    ''' </summary>
    Private mbDocumentationOptionAvailable() As Boolean

    ''' <summary>
    ''' Setting an entry False here does not clear the matching Checked entry. The unprefixed
    ''' read-only properties keep returning the checked value whatever the enabled state is.
    ''' </summary>
    Private mbDocumentationOptionEnabled() As Boolean
    Private mbDocumentationOptionChecked() As Boolean
    ''' <summary>
    ''' Nothing in this class assigns a name, so each entry stays Nothing until set through
    ''' DocumentationOptionNames.
    ''' </summary>
    Private msDocumentationOptionNames() As String

    ''' <summary>
    ''' Properties prefixed Enable read and write the Enabled array. The unprefixed ones such as
    ''' Grid, Cost or Decision read the Checked array. Only Ascii, Result and Sampling can set a
    ''' checked flag by name. Any other checked flag is set through DocumentationOptionChecked with
    ''' its index.
    ''' </summary>
    Public Property EnableEcologial() As Boolean
        Get
            EnableEcologial = mbDocumentationOptionEnabled(mclEcological)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclEcological) = Value
        End Set
    End Property

    Public Property EnableCustomCriteria() As Boolean
        Get
            EnableCustomCriteria = mbDocumentationOptionEnabled(mclCustomCriteria)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclCustomCriteria) = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes index 16 of the Checked array. EnableAsciiResult uses the same index in the
    ''' Enabled array, so the two properties describe one section from two sides.
    ''' </summary>
    Public Property Ascii() As Boolean
        Get
            Ascii = mbDocumentationOptionChecked(mclAsciiResult)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionChecked(mclAsciiResult) = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only by name. To change this flag a caller writes DocumentationOptionChecked(2), since
    ''' mclThreeDResult is 2.
    ''' </summary>
    Public ReadOnly Property ThreeDResult() As Boolean
        Get
            ThreeDResult = mbDocumentationOptionChecked(mclThreeDResult)
        End Get
    End Property

    ''' <summary>
    ''' Writes only the Enabled flag at index 17. The Available flag for that index is set
    ''' elsewhere, by BuildProposedDocumentationStructure or DocumentationOptionAvailable, so
    ''' enabling the section here does not make it offered.
    ''' </summary>
    Public Property EnableScreeningParameters() As Boolean
        Get
            EnableScreeningParameters = mbDocumentationOptionEnabled(mclScreeningParameters)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclScreeningParameters) = Value
        End Set
    End Property

    Public Property EnableAsciiResult() As Boolean
        Get
            EnableAsciiResult = mbDocumentationOptionEnabled(mclAsciiResult)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclAsciiResult) = Value
        End Set
    End Property

    Public Property EnableCost() As Boolean
        Get
            EnableCost = mbDocumentationOptionEnabled(mclCost)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclCost) = Value
        End Set
    End Property

    Public Property EnableSamplingPlan() As Boolean
        Get
            EnableSamplingPlan = mbDocumentationOptionEnabled(mclSamplingPlan)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclSamplingPlan) = Value
        End Set
    End Property

    Public Property EnablePolygons() As Boolean
        Get
            EnablePolygons = mbDocumentationOptionEnabled(mclPolygons)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclPolygons) = Value
        End Set
    End Property

    Public Property EnableRiskToxicologicalParameters() As Boolean
        Get
            EnableRiskToxicologicalParameters = mbDocumentationOptionEnabled(mclRiskToxicologicalParameters)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclRiskToxicologicalParameters) = Value
        End Set
    End Property

    Public Property EnableRiskScenarioParameters() As Boolean
        Get
            EnableRiskScenarioParameters = mbDocumentationOptionEnabled(mclRiskScenarioParameters)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclRiskScenarioParameters) = Value
        End Set
    End Property

    Public Property EnableRiskModels() As Boolean
        Get
            EnableRiskModels = mbDocumentationOptionEnabled(mclRiskModels)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclRiskModels) = Value
        End Set
    End Property

    Public Property EnableDecision() As Boolean
        Get
            EnableDecision = mbDocumentationOptionEnabled(mclDecision)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclDecision) = Value
        End Set
    End Property

    Public Property EnableData() As Boolean
        Get
            EnableData = mbDocumentationOptionEnabled(mclData)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclData) = Value
        End Set
    End Property

    Public Property EnableExperimentalVariography() As Boolean
        Get
            EnableExperimentalVariography = mbDocumentationOptionEnabled(mclExperimentalVariography)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclExperimentalVariography) = Value
        End Set
    End Property

    Public Property EnableCorrelationModels() As Boolean
        Get
            EnableCorrelationModels = mbDocumentationOptionEnabled(mclCorrelationModels)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclCorrelationModels) = Value
        End Set
    End Property

    Public Property EnableGeospatial() As Boolean
        Get
            EnableGeospatial = mbDocumentationOptionEnabled(mclGeospatial)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclGeospatial) = Value
        End Set
    End Property

    Public Property EnableGrid() As Boolean
        Get
            EnableGrid = mbDocumentationOptionEnabled(mclGrid)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclGrid) = Value
        End Set
    End Property

    Public Property EnableGIS() As Boolean
        Get
            EnableGIS = mbDocumentationOptionEnabled(mclGIS)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclGIS) = Value
        End Set
    End Property

    Public Property EnableThreeDResult() As Boolean
        Get
            EnableThreeDResult = mbDocumentationOptionEnabled(mclThreeDResult)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclThreeDResult) = Value
        End Set
    End Property

    Public Property EnableResult() As Boolean
        Get
            EnableResult = mbDocumentationOptionEnabled(mclResult)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(mclResult) = Value
        End Set
    End Property

    Public Property ShowingRiskEquation() As Boolean
        Get
            ShowingRiskEquation = mbShowingRiskEquation
        End Get
        Set(ByVal Value As Boolean)
            mbShowingRiskEquation = Value
        End Set
    End Property

    Public ReadOnly Property RiskModels() As Boolean
        Get
            RiskModels = mbDocumentationOptionChecked(mclRiskModels)
        End Get
    End Property

    Public ReadOnly Property ScreeningParameters() As Boolean
        Get
            ScreeningParameters = mbDocumentationOptionChecked(mclScreeningParameters)
        End Get
    End Property

    ''' <summary>
    ''' One of the three checked flags with a named setter. Result is also the one section that
    ''' BuildProposedDocumentationStructure makes available for every result ID.
    ''' </summary>
    Public Property Result() As Boolean
        Get
            Result = mbDocumentationOptionChecked(mclResult)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionChecked(mclResult) = Value
        End Set
    End Property

    ''' <summary>
    ''' These indexed accessors expect an option index from 1 to 19. Indices 0 and 20 exist in the
    ''' arrays but belong to no option. Anything outside 0 to 20 throws IndexOutOfRangeException.
    ''' </summary>
    Public Property DocumentationOptionNames(ByVal alIndex As Integer) As String
        Get
            ' Indices match the option constants, so DocumentationOptionNames(8) is the name slot
            ' for the Data section, mclData.
            DocumentationOptionNames = msDocumentationOptionNames(alIndex)
        End Get
        Set(ByVal Value As String)
            msDocumentationOptionNames(alIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' Writes any Checked entry by index, including those that have only a read-only named
    ''' property, such as index 10 behind RiskModels.
    ''' </summary>
    Public Property DocumentationOptionChecked(ByVal alIndex As Integer) As Boolean
        Get
            DocumentationOptionChecked = mbDocumentationOptionChecked(alIndex)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionChecked(alIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' These are the same flags the Enable-prefixed properties use. DocumentationOptionEnabled(4)
    ''' and EnableGrid, for instance, read and write one entry, because mclGrid is 4.
    ''' </summary>
    Public Property DocumentationOptionEnabled(ByVal alIndex As Integer) As Boolean
        Get
            DocumentationOptionEnabled = mbDocumentationOptionEnabled(alIndex)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionEnabled(alIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' A value set here lasts only until the next BuildProposedDocumentationStructure call. That
    ''' call overwrites indices 1 to 19 before applying its branch.
    ''' </summary>
    Public Property DocumentationOptionAvailable(ByVal alIndex As Integer) As Boolean
        Get
            DocumentationOptionAvailable = mbDocumentationOptionAvailable(alIndex)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionAvailable(alIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' Writes the directory alone. SelectedReportName is not rebuilt from it.
    ''' </summary>
    Public Property SelectedReportDirectory() As String
        Get
            SelectedReportDirectory = msSelectedReportDirectory
        End Get
        Set(ByVal Value As String)
            msSelectedReportDirectory = Value
        End Set
    End Property

    ''' <summary>
    ''' Set directly, this keeps the given string as is. The ReportID setter, by contrast, stores a
    ''' directory-joined path here.
    ''' </summary>
    Public Property SelectedReportName() As String
        Get
            SelectedReportName = msSelectedReportName
        End Get
        Set(ByVal Value As String)
            msSelectedReportName = Value
        End Set
    End Property

    Public Property ReportID() As Integer
        Get
            ReportID = mlReportID
        End Get
        Set(ByVal Value As Integer)
            mlReportID = Value
            ' Both arrays are read at Value, so NumberOfReportNames must be set and the entries
            ' filled before a report is chosen. A Value outside 0 to NumberOfReportNames throws
            ' IndexOutOfRangeException after mlReportID has already been changed.
            msSelectedReportDirectory = msReportDirectories(Value)
            ' SelectedReportName ends up as the full path, not the bare name. Directory "Reports"
            ' and name "Site.rtf" give "Reports\Site.rtf". A name still Nothing joins as an empty
            ' string, giving "Reports\".
            msSelectedReportName = msSelectedReportDirectory & "\" & msReportNames(Value)
        End Set
    End Property

    Public Property NumberOfReportNames() As Integer
        Get
            NumberOfReportNames = mlNumberOfReportNames
        End Get
        Set(ByVal Value As Integer)
            mlNumberOfReportNames = Value
            ' ReDim without Preserve drops every stored name and directory. Value 3 gives indices
            ' 0 to 3, four slots in each array. Set this count before filling ReportNames and
            ' ReportDirectories, never after.
            ReDim msReportNames(Value)
            ReDim msReportDirectories(Value)
        End Set
    End Property

    ''' <summary>
    ''' Valid indices run from 0 to NumberOfReportNames. ReportID reads these entries, so one left
    ''' Nothing gives a Nothing selected directory and a path starting with a backslash: a Nothing
    ''' directory with name "Site.rtf" gives "\Site.rtf".
    ''' </summary>
    Public Property ReportDirectories(ByVal alIndex As Integer) As String
        Get
            ReportDirectories = msReportDirectories(alIndex)
        End Get
        Set(ByVal Value As String)
            msReportDirectories(alIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' Same index range as ReportDirectories. Slot i here pairs with slot i there when ReportID
    ''' joins them into one path.
    ''' </summary>
    Public Property ReportNames(ByVal alIndex As Integer) As String
        Get
            ReportNames = msReportNames(alIndex)
        End Get
        Set(ByVal Value As String)
            msReportNames(alIndex) = Value
        End Set
    End Property

    Public Property Canceled() As Boolean
        Get
            Canceled = mbCanceled
        End Get
        Set(ByVal Value As Boolean)
            mbCanceled = Value
        End Set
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
    ''' Like the other read-only section properties, this returns the Checked flag alone. It can
    ''' therefore be True for a section that the current result type left unavailable or that a
    ''' caller disabled.
    ''' </summary>
    Public ReadOnly Property Decision() As Boolean
        Get
            Decision = mbDocumentationOptionChecked(mclDecision)
        End Get
    End Property

    Public ReadOnly Property RiskToxicologicalParameters() As Boolean
        Get
            RiskToxicologicalParameters = mbDocumentationOptionChecked(mclRiskToxicologicalParameters)
        End Get
    End Property

    Public ReadOnly Property RiskScenarioParameters() As Boolean
        Get
            RiskScenarioParameters = mbDocumentationOptionChecked(mclRiskScenarioParameters)
        End Get
    End Property

    Public ReadOnly Property Grid() As Boolean
        Get
            Grid = mbDocumentationOptionChecked(mclGrid)
        End Get
    End Property


    Public ReadOnly Property Data() As Boolean
        Get
            Data = mbDocumentationOptionChecked(mclData)
        End Get
    End Property

    Public ReadOnly Property Ecological() As Boolean
        Get
            Ecological = mbDocumentationOptionChecked(mclEcological)
        End Get
    End Property

    Public ReadOnly Property CustomCriteria() As Boolean
        Get
            CustomCriteria = mbDocumentationOptionChecked(mclCustomCriteria)
        End Get
    End Property

    Public ReadOnly Property GIS() As Boolean
        Get
            GIS = mbDocumentationOptionChecked(mclGIS)
        End Get
    End Property

    Public ReadOnly Property CorrelationModels() As Boolean
        Get
            CorrelationModels = mbDocumentationOptionChecked(mclCorrelationModels)
        End Get
    End Property

    Public ReadOnly Property ExperimentalVariography() As Boolean
        Get
            ExperimentalVariography = mbDocumentationOptionChecked(mclExperimentalVariography)
        End Get
    End Property

    Public ReadOnly Property Cost() As Boolean
        Get
            Cost = mbDocumentationOptionChecked(mclCost)
        End Get
    End Property

    ''' <summary>
    ''' Writes index 14. Checking it does not make the section offered, because its Available flag
    ''' is set only in the Case 13 branch. Under the .Sampling branch, for example, the sampling
    ''' plan stays unavailable while Cost is offered.
    ''' </summary>
    Public Property Sampling() As Boolean
        Get
            Sampling = mbDocumentationOptionChecked(mclSamplingPlan)
        End Get
        Set(ByVal Value As Boolean)
            mbDocumentationOptionChecked(mclSamplingPlan) = Value
        End Set
    End Property

    Public ReadOnly Property Polygonal() As Boolean
        Get
            Polygonal = mbDocumentationOptionChecked(mclPolygons)
        End Get
    End Property

    Public ReadOnly Property Geospatial() As Boolean
        Get
            Geospatial = mbDocumentationOptionChecked(mclGeospatial)
        End Get
    End Property

    Public Sub BuildAutodocumentation(ByRef alPictureID As Integer)


    End Sub

    ''' <summary>
    ''' Marks which report sections may be offered for the result type named by asResultID. Result
    ''' is set available before the Select and again in each branch, so it is available for every
    ''' ID, including one that matches no case. asResultID is passed ByRef but only read.
    ''' </summary>
    Public Sub BuildProposedDocumentationStructure(ByRef asResultID As String)
        ' A new constants object per call supplies the PictureTypes values used as case labels
        ' below. It lives only for this call.
        Dim lclsSADAConstants As New clsSADAConstants

        ' Every call first clears availability for all options except Result. The outcome
        ' therefore depends only on asResultID and never on an earlier call. Enabled and Checked
        ' flags are not touched here and stay as they were.
        mbDocumentationOptionAvailable(mclResult) = True

        ' The options are cleared one by one rather than in a loop. A new option constant must be
        ' added to this list, or its Available flag carries over from the previous call.
        mbDocumentationOptionAvailable(mclGIS) = False
        mbDocumentationOptionAvailable(mclGrid) = False
        mbDocumentationOptionAvailable(mclGeospatial) = False
        mbDocumentationOptionAvailable(mclCorrelationModels) = False
        mbDocumentationOptionAvailable(mclExperimentalVariography) = False
        mbDocumentationOptionAvailable(mclData) = False
        mbDocumentationOptionAvailable(mclDecision) = False
        mbDocumentationOptionAvailable(mclRiskModels) = False
        mbDocumentationOptionAvailable(mclRiskScenarioParameters) = False
        mbDocumentationOptionAvailable(mclRiskToxicologicalParameters) = False
        mbDocumentationOptionAvailable(mclPolygons) = False
        mbDocumentationOptionAvailable(mclCost) = False
        mbDocumentationOptionAvailable(mclSamplingPlan) = False
        mbDocumentationOptionAvailable(mclAsciiResult) = False

        mbDocumentationOptionAvailable(mclScreeningParameters) = False

        mbDocumentationOptionAvailable(mclThreeDResult) = False
        mbDocumentationOptionAvailable(mclEcological) = False
        mbDocumentationOptionAvailable(mclCustomCriteria) = False

        ' The With block lets the dotted case labels read members of PictureTypes. Their values
        ' come from clsSADAConstants and decide which branch a given ID reaches.
        With lclsSADAConstants.PictureTypes
            ' Under Option Strict Off, the numeric cases below compare asResultID as a Double. So
            ' "13" matches Case 13, and "23" to "29" share one branch. Non-numeric text that gets
            ' as far as a numeric case cannot be converted and raises InvalidCastException. Cases
            ' are tested top to bottom, and only the first match runs.
            Select Case asResultID
                ' RiskTable and ScreenTable differ only in CustomCriteria, which ScreenTable adds.
                ' PRGTable offers the ScreenTable set minus Data.
                Case "RiskTable"
                    mbDocumentationOptionAvailable(mclResult) = True
                    mbDocumentationOptionAvailable(mclData) = True
                    mbDocumentationOptionAvailable(mclRiskModels) = True
                    mbDocumentationOptionAvailable(mclRiskScenarioParameters) = True
                    mbDocumentationOptionAvailable(mclRiskToxicologicalParameters) = True
                    mbDocumentationOptionAvailable(mclEcological) = True
                Case "PRGTable"
                    mbDocumentationOptionAvailable(mclResult) = True
                    mbDocumentationOptionAvailable(mclRiskModels) = True
                    mbDocumentationOptionAvailable(mclRiskScenarioParameters) = True
                    mbDocumentationOptionAvailable(mclRiskToxicologicalParameters) = True
                    mbDocumentationOptionAvailable(mclEcological) = True
                    mbDocumentationOptionAvailable(mclCustomCriteria) = True

                Case "ScreenTable"
                    mbDocumentationOptionAvailable(mclResult) = True
                    mbDocumentationOptionAvailable(mclData) = True
                    mbDocumentationOptionAvailable(mclRiskModels) = True
                    mbDocumentationOptionAvailable(mclRiskScenarioParameters) = True
                    mbDocumentationOptionAvailable(mclRiskToxicologicalParameters) = True
                    mbDocumentationOptionAvailable(mclEcological) = True
                    mbDocumentationOptionAvailable(mclCustomCriteria) = True


                ' InformationTable and StatisticalTable add nothing beyond Result. They end with
                ' the same flags as an ID that matches no case.
                Case "InformationTable"
                    mbDocumentationOptionAvailable(mclResult) = True

                Case "StatisticalTable"
                    mbDocumentationOptionAvailable(mclResult) = True

                Case .Points
                    ' Each branch only adds to the defaults cleared above; sections not named in a
                    ' branch stay unavailable for that result type.
                    mbDocumentationOptionAvailable(mclResult) = True

                    mbDocumentationOptionAvailable(mclData) = True
                    mbDocumentationOptionAvailable(mclGIS) = True
                    mbDocumentationOptionAvailable(mclPolygons) = True
                ' Verification offers the variography and correlation sections with Data and
                ' Polygons, but neither GIS nor Grid.
                Case .Verification
                    mbDocumentationOptionAvailable(mclResult) = True

                    mbDocumentationOptionAvailable(mclCorrelationModels) = True
                    mbDocumentationOptionAvailable(mclExperimentalVariography) = True
                    mbDocumentationOptionAvailable(mclData) = True

                    mbDocumentationOptionAvailable(mclPolygons) = True
                ' ValidateKriging is the only branch with both GIS and Grid that does not offer
                ' Data.
                Case .ValidateKriging
                    mbDocumentationOptionAvailable(mclResult) = True
                    mbDocumentationOptionAvailable(mclGIS) = True
                    mbDocumentationOptionAvailable(mclGrid) = True

                    mbDocumentationOptionAvailable(mclPolygons) = True
                Case .LISAAnalysis
                    mbDocumentationOptionAvailable(mclResult) = True

                    mbDocumentationOptionAvailable(mclGIS) = True
                    mbDocumentationOptionAvailable(mclGrid) = True
                    mbDocumentationOptionAvailable(mclGeospatial) = True
                    mbDocumentationOptionAvailable(mclCorrelationModels) = True
                    mbDocumentationOptionAvailable(mclExperimentalVariography) = True
                    mbDocumentationOptionAvailable(mclData) = True

                    mbDocumentationOptionAvailable(mclPolygons) = True

                    mbDocumentationOptionAvailable(mclAsciiResult) = True
                    mbDocumentationOptionAvailable(mclThreeDResult) = True
                ' Bayesian extends the LISAAnalysis set with Decision and the three risk sections,
                ' fourteen in all. CrossValidate below offers exactly the same fourteen sections.
                Case .Bayesian
                    mbDocumentationOptionAvailable(mclResult) = True
                    mbDocumentationOptionAvailable(mclGIS) = True
                    mbDocumentationOptionAvailable(mclGrid) = True
                    mbDocumentationOptionAvailable(mclGeospatial) = True
                    mbDocumentationOptionAvailable(mclCorrelationModels) = True
                    mbDocumentationOptionAvailable(mclExperimentalVariography) = True
                    mbDocumentationOptionAvailable(mclData) = True
                    mbDocumentationOptionAvailable(mclDecision) = True

                    mbDocumentationOptionAvailable(mclPolygons) = True
                    mbDocumentationOptionAvailable(mclRiskModels) = True
                    mbDocumentationOptionAvailable(mclRiskScenarioParameters) = True
                    mbDocumentationOptionAvailable(mclRiskToxicologicalParameters) = True

                    mbDocumentationOptionAvailable(mclAsciiResult) = True
                    mbDocumentationOptionAvailable(mclThreeDResult) = True

                Case .CrossValidate
                    mbDocumentationOptionAvailable(mclResult) = True
                    mbDocumentationOptionAvailable(mclGIS) = True
                    mbDocumentationOptionAvailable(mclGrid) = True
                    mbDocumentationOptionAvailable(mclGeospatial) = True
                    mbDocumentationOptionAvailable(mclCorrelationModels) = True
                    mbDocumentationOptionAvailable(mclExperimentalVariography) = True
                    mbDocumentationOptionAvailable(mclData) = True
                    mbDocumentationOptionAvailable(mclDecision) = True
                    mbDocumentationOptionAvailable(mclRiskModels) = True
                    mbDocumentationOptionAvailable(mclRiskScenarioParameters) = True
                    mbDocumentationOptionAvailable(mclRiskToxicologicalParameters) = True

                    mbDocumentationOptionAvailable(mclPolygons) = True
                    mbDocumentationOptionAvailable(mclAsciiResult) = True


                    mbDocumentationOptionAvailable(mclThreeDResult) = True
                ' Compared with CrossValidate, this set drops GIS and ThreeDResult and adds Cost.
                Case .Sampling
                    mbDocumentationOptionAvailable(mclResult) = True
                    ' Cost is offered only for sampling results.
                    mbDocumentationOptionAvailable(mclCost) = True
                    mbDocumentationOptionAvailable(mclGrid) = True
                    mbDocumentationOptionAvailable(mclGeospatial) = True
                    mbDocumentationOptionAvailable(mclCorrelationModels) = True
                    mbDocumentationOptionAvailable(mclExperimentalVariography) = True
                    mbDocumentationOptionAvailable(mclData) = True
                    mbDocumentationOptionAvailable(mclDecision) = True

                    mbDocumentationOptionAvailable(mclRiskModels) = True
                    mbDocumentationOptionAvailable(mclRiskScenarioParameters) = True
                    mbDocumentationOptionAvailable(mclRiskToxicologicalParameters) = True

                    mbDocumentationOptionAvailable(mclPolygons) = True
                    mbDocumentationOptionAvailable(mclAsciiResult) = True

                ' Numeric matching accepts any text that converts to 13, so "13.0" reaches this
                ' branch as well as "13", provided no earlier case has already matched.
                Case 13
                    mbDocumentationOptionAvailable(mclResult) = True
                    mbDocumentationOptionAvailable(mclGIS) = True
                    mbDocumentationOptionAvailable(mclGrid) = True
                    mbDocumentationOptionAvailable(mclGeospatial) = True
                    mbDocumentationOptionAvailable(mclCorrelationModels) = True
                    mbDocumentationOptionAvailable(mclExperimentalVariography) = True
                    mbDocumentationOptionAvailable(mclData) = True
                    mbDocumentationOptionAvailable(mclPolygons) = True
                    mbDocumentationOptionAvailable(mclAsciiResult) = True
                    mbDocumentationOptionAvailable(mclRiskModels) = True
                    mbDocumentationOptionAvailable(mclRiskScenarioParameters) = True
                    mbDocumentationOptionAvailable(mclRiskToxicologicalParameters) = True
                    ' This is the only branch that offers the sampling plan section.
                    mbDocumentationOptionAvailable(mclSamplingPlan) = True
                    mbDocumentationOptionAvailable(mclEcological) = True
                    mbDocumentationOptionAvailable(mclCustomCriteria) = True

                ' Compared with Case 13, this set drops the three risk sections, SamplingPlan,
                ' Ecological and CustomCriteria, and adds ThreeDResult.
                Case 14
                    mbDocumentationOptionAvailable(mclResult) = True
                    mbDocumentationOptionAvailable(mclGIS) = True
                    mbDocumentationOptionAvailable(mclGrid) = True
                    mbDocumentationOptionAvailable(mclGeospatial) = True
                    mbDocumentationOptionAvailable(mclCorrelationModels) = True
                    mbDocumentationOptionAvailable(mclExperimentalVariography) = True
                    mbDocumentationOptionAvailable(mclData) = True
                    mbDocumentationOptionAvailable(mclPolygons) = True
                    mbDocumentationOptionAvailable(mclAsciiResult) = True
                    mbDocumentationOptionAvailable(mclThreeDResult) = True

                ' These seven IDs share one set of sections. An ID added here gets the same
                ' sections as the rest of the group.
                Case 23, 24, 25, 26, 27, 28, 29
                    ' This group offers none of Grid, Data, AsciiResult, Decision or the risk
                    ' sections.
                    mbDocumentationOptionAvailable(mclResult) = True
                    mbDocumentationOptionAvailable(mclGIS) = True
                    mbDocumentationOptionAvailable(mclGeospatial) = True
                    mbDocumentationOptionAvailable(mclCorrelationModels) = True
                    mbDocumentationOptionAvailable(mclExperimentalVariography) = True
                    mbDocumentationOptionAvailable(mclPolygons) = True
                    mbDocumentationOptionAvailable(mclThreeDResult) = True

                ' Each listed value is an exact match, not a range. "30.5" equals neither 30 nor
                ' 31 and falls through to the later cases.
                Case 30, 31
                    mbDocumentationOptionAvailable(mclResult) = True
                    mbDocumentationOptionAvailable(mclGIS) = True
                    mbDocumentationOptionAvailable(mclPolygons) = True
                    mbDocumentationOptionAvailable(mclThreeDResult) = True

                ' Screening offers every section except Decision, Cost, SamplingPlan and
                ' ScreeningParameters.
                Case .Screening
                    mbDocumentationOptionAvailable(mclResult) = True
                    mbDocumentationOptionAvailable(mclGIS) = True
                    mbDocumentationOptionAvailable(mclGrid) = True
                    mbDocumentationOptionAvailable(mclGeospatial) = True
                    mbDocumentationOptionAvailable(mclCorrelationModels) = True
                    mbDocumentationOptionAvailable(mclExperimentalVariography) = True
                    mbDocumentationOptionAvailable(mclData) = True

                    mbDocumentationOptionAvailable(mclRiskModels) = True
                    mbDocumentationOptionAvailable(mclRiskScenarioParameters) = True
                    mbDocumentationOptionAvailable(mclRiskToxicologicalParameters) = True

                    mbDocumentationOptionAvailable(mclPolygons) = True
                    mbDocumentationOptionAvailable(mclAsciiResult) = True

                    mbDocumentationOptionAvailable(mclThreeDResult) = True
                    mbDocumentationOptionAvailable(mclEcological) = True
                    mbDocumentationOptionAvailable(mclCustomCriteria) = True

                Case .Ecological

                    ' This set shares Result, GIS, Data, the three risk sections and Polygons with
                    ' the CustomCriteria branch below. It adds AsciiResult, Ecological and
                    ' CustomCriteria, where that branch adds ScreeningParameters instead.
                    mbDocumentationOptionAvailable(mclResult) = True
                    mbDocumentationOptionAvailable(mclGIS) = True
                    mbDocumentationOptionAvailable(mclData) = True

                    mbDocumentationOptionAvailable(mclRiskModels) = True
                    mbDocumentationOptionAvailable(mclRiskScenarioParameters) = True
                    mbDocumentationOptionAvailable(mclRiskToxicologicalParameters) = True

                    mbDocumentationOptionAvailable(mclPolygons) = True
                    mbDocumentationOptionAvailable(mclAsciiResult) = True
                    mbDocumentationOptionAvailable(mclEcological) = True
                    mbDocumentationOptionAvailable(mclCustomCriteria) = True

                Case .CustomCriteria
                    mbDocumentationOptionAvailable(mclResult) = True
                    mbDocumentationOptionAvailable(mclGIS) = True
                    mbDocumentationOptionAvailable(mclData) = True

                    ' Screening parameters are offered only for the custom-criteria and map result
                    ' types. Every other branch leaves this option unavailable.
                    mbDocumentationOptionAvailable(mclScreeningParameters) = True
                    mbDocumentationOptionAvailable(mclRiskModels) = True
                    mbDocumentationOptionAvailable(mclRiskScenarioParameters) = True
                    mbDocumentationOptionAvailable(mclRiskToxicologicalParameters) = True
                    mbDocumentationOptionAvailable(mclPolygons) = True

                Case .Map
                    ' Map offers the CustomCriteria set without the three risk sections.
                    mbDocumentationOptionAvailable(mclResult) = True
                    mbDocumentationOptionAvailable(mclGIS) = True

                    mbDocumentationOptionAvailable(mclData) = True
                    mbDocumentationOptionAvailable(mclPolygons) = True
                    mbDocumentationOptionAvailable(mclScreeningParameters) = True
            End Select
        End With
        ' Drops this method's reference to the constants object created at its start.
        lclsSADAConstants = Nothing

    End Sub

    ''' <summary>
    ''' Called once, from New, after the option arrays exist. It fills the autodocumentation slots
    ''' and sets the starting Checked and Enabled flags.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        Dim llCount As Integer

        ' The value 28 here fixes both the autodocumentation array bound and what NumOfDocTypes
        ' reports. It also equals the number of entries named below, slots 0 to 27.
        mlNumofDocTypes = 28

        ' Picture counting starts at 1 rather than 0.
        mlJPGCount = 1

        ' ReDim takes the upper bound, so slots 0 to 28 exist. Slots 0 to 27 are created and named
        ' below, in the order the default indexer uses.
        ReDim mclsAutodocumentation(mlNumofDocTypes)
        ' Each slot gets a new entry and then only its Name. The default indexer reaches an entry
        ' by the slot number used in these assignments.
        mclsAutodocumentation(0) = New clsAutodocumentation
        mclsAutodocumentation(0).Name = "Picture"

        mclsAutodocumentation(1) = New clsAutodocumentation
        mclsAutodocumentation(1).Name = "3D Viewer Parameters"

        mclsAutodocumentation(2) = New clsAutodocumentation
        mclsAutodocumentation(2).Name = "GIS Files"

        mclsAutodocumentation(3) = New clsAutodocumentation
        mclsAutodocumentation(3).Name = "SHP Files"

        mclsAutodocumentation(4) = New clsAutodocumentation
        mclsAutodocumentation(4).Name = "Polygon Scheme"

        mclsAutodocumentation(5) = New clsAutodocumentation
        mclsAutodocumentation(5).Name = "Layering Design"

        mclsAutodocumentation(6) = New clsAutodocumentation
        mclsAutodocumentation(6).Name = "Grid Dimensions"

        mclsAutodocumentation(7) = New clsAutodocumentation
        mclsAutodocumentation(7).Name = "Interpolation Method"

        mclsAutodocumentation(8) = New clsAutodocumentation
        mclsAutodocumentation(8).Name = "Variography Model Parameters"

        mclsAutodocumentation(9) = New clsAutodocumentation
        mclsAutodocumentation(9).Name = "Correlation Model Parameters"

        mclsAutodocumentation(10) = New clsAutodocumentation
        mclsAutodocumentation(10).Name = "Geospatial Parameters"

        mclsAutodocumentation(11) = New clsAutodocumentation
        mclsAutodocumentation(11).Name = "Power"

        mclsAutodocumentation(12) = New clsAutodocumentation
        mclsAutodocumentation(12).Name = "Decision Framework"

        mclsAutodocumentation(13) = New clsAutodocumentation
        mclsAutodocumentation(13).Name = "Human Health Risk Model"

        mclsAutodocumentation(14) = New clsAutodocumentation
        mclsAutodocumentation(14).Name = "Ecological Framework"

        mclsAutodocumentation(15) = New clsAutodocumentation
        mclsAutodocumentation(15).Name = "Ecological Benchmark"

        mclsAutodocumentation(16) = New clsAutodocumentation
        mclsAutodocumentation(16).Name = "Ecological Dose"

        mclsAutodocumentation(17) = New clsAutodocumentation
        mclsAutodocumentation(17).Name = "Custom Analysis Model"

        mclsAutodocumentation(18) = New clsAutodocumentation
        mclsAutodocumentation(18).Name = "Decision Criteria"

        mclsAutodocumentation(19) = New clsAutodocumentation
        mclsAutodocumentation(19).Name = "Cost Parameters"

        mclsAutodocumentation(20) = New clsAutodocumentation
        mclsAutodocumentation(20).Name = "Sample Design Parameters"

        mclsAutodocumentation(21) = New clsAutodocumentation
        mclsAutodocumentation(21).Name = "ASCII Results"

        mclsAutodocumentation(22) = New clsAutodocumentation
        mclsAutodocumentation(22).Name = "Media Data"

        mclsAutodocumentation(23) = New clsAutodocumentation
        mclsAutodocumentation(23).Name = "Baysian Parameters"

        mclsAutodocumentation(24) = New clsAutodocumentation
        mclsAutodocumentation(24).Name = "MARSSIM Parameters"

        mclsAutodocumentation(25) = New clsAutodocumentation
        mclsAutodocumentation(25).Name = "Lisa Parameters"

        mclsAutodocumentation(26) = New clsAutodocumentation
        mclsAutodocumentation(26).Name = "Cross Validation Parameters"

        mclsAutodocumentation(27) = New clsAutodocumentation
        ' Slot 28 stays Nothing. A new entry can go there without changing mlNumofDocTypes, but a
        ' slot 29 needs that count raised to 29 first, or the assignment throws
        ' IndexOutOfRangeException.
        mclsAutodocumentation(27).Name = "Site Boundaries"


        ' UBound of the names array is 20, so this covers indices 1 to 19, exactly mclResult to
        ' mclCustomCriteria. Every option starts checked and enabled. Indices 0 and 20 stay False,
        ' and no option is available until BuildProposedDocumentationStructure runs.
        For llCount = 1 To UBound(msDocumentationOptionNames) - 1
            mbDocumentationOptionChecked(llCount) = True
            mbDocumentationOptionEnabled(llCount) = True
        Next llCount

    End Sub

    Public Sub New()
        ' ReDim takes an upper bound, so each option array gets indices 0 to 20, one past the
        ' highest constant. An option constant above 19 needs these bounds and the initial loop
        ' raised. Without that, its accessors throw IndexOutOfRangeException and it never starts
        ' checked or enabled.
        ReDim mbDocumentationOptionAvailable(mclCustomCriteria + 1)
        ReDim mbDocumentationOptionEnabled(mclCustomCriteria + 1)
        ReDim mbDocumentationOptionChecked(mclCustomCriteria + 1)
        ReDim msDocumentationOptionNames(mclCustomCriteria + 1)
        ' Must come after the ReDims above. Class_Initialize_Renamed reads
        ' UBound(msDocumentationOptionNames) and writes into the Checked and Enabled arrays, so
        ' calling it first would fail on unallocated arrays.
        Class_Initialize_Renamed()
    End Sub

End Class
