' Holds the settings and lookup tables for importing, querying and analysing sampled contaminant
' data, plus several small helper classes used alongside them. clsDataQueryTools owns the column
' mapping, per-contaminant and per-data-type flag arrays, averaging options and the open DAO
' database, and seeds its import validation rules in its constructor. Its Clone builds a second
' instance by setting the import column count first, which sizes ColumnNames before the names are
' copied in. clsDataManagmentConstants supplies the import column indices and option codes those
' rules are keyed by. The remaining classes hold cross-validation error statistics, cost curves
' and a variogram-style correlation structure, each with its own copy or reset routines.
Option Strict Off
Option Explicit On 

Public Class clsDataQueryTools


  Public LogTransformed() As Boolean

  Public MediaType() As Integer
  Public ContaminantNames() As String
  Public CASNumbers() As String


  Public DataImportRequirementsCollection As New colDataRequirements

  Private mdbSADAFile As DAO.Database

  Private mclsMediaData As clsMediaData
  Private mclsDuplicatesData As clsDuplicatesData


  Private mlNumberOfContaminants As Integer


  Private mclsQueryParameters As clsQueryParameters

  Public ColumnNames() As String
  ''' <summary>
  ''' Nine slots, indexed by the import column constants 0 to 8, each holding the matched column ID
  ''' or -1 when nothing has been matched yet.
  ''' </summary>
  Public PrimaryDataColumn() As Integer

  ''' <summary>
  ''' Scans the nine primary slots in order and reports the first one holding the given column ID.
  ''' On a match the slot index is returned in alPrimaryID_IfPrimary; otherwise only abIsPrimary is
  ''' cleared and that argument is left as the caller passed it. Because unmatched slots hold -1,
  ''' passing -1 would report slot 0 as primary whenever slot 0 is still unmatched.
  ''' </summary>
  Public Sub ColumnIsAPrimaryDataColumn(ByRef alColumnID_NotZeroBased As Integer, ByRef abIsPrimary As Boolean, ByRef alPrimaryID_IfPrimary As Integer)
    Dim lCounter As Integer

    abIsPrimary = False
    For lCounter = 0 To 8
      If PrimaryDataColumn(lCounter) = alColumnID_NotZeroBased Then
        abIsPrimary = True
        alPrimaryID_IfPrimary = lCounter
        Exit For
      End If
    Next lCounter

  End Sub

  Private mclsSADAConstants As New clsSADAConstants


  Private mlTotalNumberOfImportcolumns As Integer

  Public DataTypes() As Integer
  Public DataSubTypes() As Integer
  Public WarnUserAboutDepths() As Boolean
  Public WarnUserAboutExtent() As Boolean
  Public VerticalAveragingStart As Integer = 0
  Public VerticalAveragingWindow As Double
  Public VerticalAveragingInterval As Double
  Public VerticalAveragingUnIncludedDataOption As Integer = 0
  Public VerticalAveraging_Surround As Integer = 0

  Public HorizontalAveragingTolerance As Double

  Public NumberOfMediaContaminants() As Integer
  Public MediaTypeContaminantArray(,) As Integer
  ''' <summary>
  ''' Fixed at indices 0 to 13, fourteen counters, while the media requirement below lists media
  ''' values 1 to 13.
  ''' </summary>
  Public NumberOfIncludedContaminants(13) As Integer
  Public ContaminantIsDeleted() As Boolean
  Public ContaminantIsIncluded() As Boolean
  Public ContaminantMayBeIncluded() As Boolean
  Public IncludeContaminantIfRegisteredForCurrentAnalysis As Boolean

  ''' <summary>
  ''' Builds the inverse of ContaminantIsDeleted at the same upper bound, leaving the result Nothing
  ''' when no deletion flags exist. Index 0 is not filled, so it stays False, matching the 1-based
  ''' contaminant numbering used by the loop.
  ''' </summary>
  Public Function ReturnAsArrayContaminantIsNOTDeleted(ByRef abContaminantIsNotDeleted() As Boolean)

    Dim lCounter As Integer
    abContaminantIsNotDeleted = Nothing

    If ContaminantIsDeleted Is Nothing = False Then
      ReDim abContaminantIsNotDeleted(ContaminantIsDeleted.GetUpperBound(0))
      For lCounter = 1 To ContaminantIsDeleted.GetUpperBound(0)
        abContaminantIsNotDeleted(lCounter) = Not (ContaminantIsDeleted(lCounter))
      Next lCounter
    End If
  End Function

  ''' <summary>
  ''' Sets every depth warning flag from index 1 upward to the given value; index 0 is left as it
  ''' was, and nothing happens while the array is unallocated.
  ''' </summary>
  Public Function ResetAllLayerWarnings(ByRef abWarnUser As Boolean) As Boolean

    Dim lCounter As Integer

    If WarnUserAboutDepths Is Nothing = False Then
      For lCounter = 1 To WarnUserAboutDepths.GetUpperBound(0)
        WarnUserAboutDepths(lCounter) = abWarnUser
      Next lCounter
    End If

  End Function

  ''' <summary>
  ''' Same as the depth reset but for the extent warning flags, again starting at index 1.
  ''' </summary>
  Public Function ResetAllExtentWarnings(ByRef abWarnUser As Boolean) As Boolean

    Dim lCounter As Integer

    If WarnUserAboutExtent Is Nothing = False Then
      For lCounter = 1 To WarnUserAboutExtent.GetUpperBound(0)
        WarnUserAboutExtent(lCounter) = abWarnUser
      Next lCounter
    End If

  End Function

  ''' <summary>
  ''' Builds an independent copy: value fields are assigned directly, the three helper objects and
  ''' the requirements collection are copied through their own Clone methods, and arrays are
  ''' reallocated and filled with Array.Copy. The database handle is shared, not copied, so both
  ''' instances use the same open file.
  ''' </summary>
  Public Function Clone() As clsDataQueryTools

    Dim lNewQueryTools As New clsDataQueryTools
    Dim lCounter As Integer


    lNewQueryTools.DataImportRequirementsCollection = DataImportRequirementsCollection.Clone
    
    lNewQueryTools.VerticalAveragingInterval = VerticalAveragingInterval
    lNewQueryTools.VerticalAveragingWindow = VerticalAveragingWindow
    lNewQueryTools.VerticalAveragingStart = VerticalAveragingStart
    lNewQueryTools.VerticalAveragingUnIncludedDataOption = VerticalAveragingUnIncludedDataOption
    lNewQueryTools.VerticalAveraging_Surround = VerticalAveraging_Surround

    lNewQueryTools.SADAFile = mdbSADAFile
    ' Must come before ColumnNames is copied below, because the property setter is what allocates
    ' the new instance's ColumnNames array up to this bound.
    lNewQueryTools.TotalNumberOfImportcolumns = mlTotalNumberOfImportcolumns

    lNewQueryTools.NumberOfContaminants = mlNumberOfContaminants

    ' These helper objects are created in the constructor, so they are normally present here.
    lNewQueryTools.DuplicatesData = mclsDuplicatesData.Clone
    lNewQueryTools.MediaData = mclsMediaData.Clone
    lNewQueryTools.QueryParameters = mclsQueryParameters.Clone

    lNewQueryTools.HorizontalAveragingTolerance = HorizontalAveragingTolerance
    lNewQueryTools.IncludeContaminantIfRegisteredForCurrentAnalysis = IncludeContaminantIfRegisteredForCurrentAnalysis

    ' ReDim takes an upper bound, so sizing by Length gives each new array one slot more than the
    ' source; Array.Copy then fills the first Length slots and the extra last slot keeps its
    ' default.
    ReDim lNewQueryTools.ContaminantIsDeleted(ContaminantIsDeleted.Length)
    ReDim lNewQueryTools.DataTypes(DataTypes.Length)
    ReDim lNewQueryTools.DataSubTypes(DataSubTypes.Length)
    ' The warning arrays are sized and copied by the length of DataTypes rather than by their own
    ' lengths, so they are expected to be allocated with at least that many elements.
    ReDim lNewQueryTools.WarnUserAboutDepths(DataTypes.Length)
    ReDim lNewQueryTools.WarnUserAboutExtent(DataTypes.Length)
    ReDim lNewQueryTools.ContaminantNames(ContaminantNames.Length)
    ReDim lNewQueryTools.CASNumbers(CASNumbers.Length)
    ReDim lNewQueryTools.LogTransformed(LogTransformed.Length)
    ReDim lNewQueryTools.MediaType(MediaType.Length)

    Array.Copy(DataTypes, lNewQueryTools.DataTypes, DataTypes.Length)
    Array.Copy(DataSubTypes, lNewQueryTools.DataSubTypes, DataSubTypes.Length)
    Array.Copy(WarnUserAboutDepths, lNewQueryTools.WarnUserAboutDepths, DataTypes.Length)
    Array.Copy(WarnUserAboutExtent, lNewQueryTools.WarnUserAboutExtent, DataTypes.Length)
    Array.Copy(ContaminantNames, lNewQueryTools.ContaminantNames, ContaminantNames.Length)
    Array.Copy(CASNumbers, lNewQueryTools.CASNumbers, CASNumbers.Length)
    Array.Copy(LogTransformed, lNewQueryTools.LogTransformed, LogTransformed.Length)

    Array.Copy(ContaminantIsDeleted, lNewQueryTools.ContaminantIsDeleted, ContaminantIsDeleted.Length)


    Array.Copy(MediaType, lNewQueryTools.MediaType, MediaType.Length)

    ' The new instance's PrimaryDataColumn already holds nine -1 entries from its constructor, so
    ' overwriting each slot copies the whole mapping.
    For lCounter = 0 To 8
      lNewQueryTools.PrimaryDataColumn(lCounter) = PrimaryDataColumn(lCounter)
    Next lCounter

    If ColumnNames Is Nothing = False Then
      ' Relies on the new ColumnNames, sized from TotalNumberOfImportcolumns, reaching at least
      ' the same upper bound as this instance's ColumnNames.
      For lCounter = 0 To ColumnNames.GetUpperBound(0)

        lNewQueryTools.ColumnNames(lCounter) = ColumnNames(lCounter)

      Next lCounter
    End If
    If NumberOfIncludedContaminants Is Nothing = False Then
      ReDim lNewQueryTools.NumberOfIncludedContaminants(NumberOfIncludedContaminants.Length)
      Array.Copy(NumberOfIncludedContaminants, lNewQueryTools.NumberOfIncludedContaminants, NumberOfIncludedContaminants.Length)
    End If
    If ContaminantIsIncluded Is Nothing = False Then
      ReDim lNewQueryTools.ContaminantIsIncluded(ContaminantIsIncluded.Length)
      Array.Copy(ContaminantIsIncluded, lNewQueryTools.ContaminantIsIncluded, ContaminantIsIncluded.Length)
    End If
    If ContaminantMayBeIncluded Is Nothing = False Then
      ReDim lNewQueryTools.ContaminantMayBeIncluded(ContaminantMayBeIncluded.Length)
      Array.Copy(ContaminantMayBeIncluded, lNewQueryTools.ContaminantMayBeIncluded, ContaminantMayBeIncluded.Length)
    End If
    If NumberOfMediaContaminants Is Nothing = False Then
      ReDim lNewQueryTools.NumberOfMediaContaminants(NumberOfMediaContaminants.Length)
      Array.Copy(NumberOfMediaContaminants, lNewQueryTools.NumberOfMediaContaminants, NumberOfMediaContaminants.Length)
    End If
    If MediaTypeContaminantArray Is Nothing = False Then
      ' Uses the source's upper bounds in both dimensions, so the copy has the same shape, and
      ' Array.Copy of Length elements moves every cell in row-major order.
      ReDim lNewQueryTools.MediaTypeContaminantArray(MediaTypeContaminantArray.GetUpperBound(0), MediaTypeContaminantArray.GetUpperBound(1))
      Array.Copy(MediaTypeContaminantArray, lNewQueryTools.MediaTypeContaminantArray, MediaTypeContaminantArray.Length)

    End If

    Clone = lNewQueryTools

  End Function

  ''' <summary>
  ''' Returns a new array covering indices 0 to TotalNumberOfImportcolumns, so the caller can change
  ''' it without affecting ColumnNames. It expects ColumnNames to have been sized by that property
  ''' first.
  ''' </summary>
  Public Sub ReturnColumnNamesAsAnArray(ByRef asColumnNames() As String)

    Dim lCounter As Integer

    ReDim asColumnNames(mlTotalNumberOfImportcolumns)
    For lCounter = 0 To mlTotalNumberOfImportcolumns
      asColumnNames(lCounter) = ColumnNames(lCounter)
    Next lCounter

  End Sub
  ''' <summary>
  ''' Returns a fresh nine-element copy of the primary column mapping, with -1 where no column is
  ''' matched.
  ''' </summary>
  Public Sub ReturnPrimaryColumnIDsAsArray(ByRef alPrimaryColumns() As Integer)

    Dim lCounter As Integer

    ReDim alPrimaryColumns(8)
    For lCounter = 0 To 8
      alPrimaryColumns(lCounter) = PrimaryDataColumn(lCounter)
    Next lCounter

  End Sub

  ''' <summary>
  ''' The setter records the count and resizes ColumnNames to that upper bound, keeping existing
  ''' names that still fit. For example, raising it from 10 to 12 keeps names 0 to 10 and adds two
  ''' empty slots, while lowering it drops the names beyond the new bound.
  ''' </summary>
  Public Property TotalNumberOfImportcolumns() As Integer
    Get

      TotalNumberOfImportcolumns = mlTotalNumberOfImportcolumns

    End Get
    Set(ByVal Value As Integer)

      mlTotalNumberOfImportcolumns = Value
      ReDim Preserve ColumnNames(Value)

    End Set
  End Property

  Public Property QueryParameters() As clsQueryParameters
    Get

      QueryParameters = mclsQueryParameters

    End Get
    Set(ByVal Value As clsQueryParameters)

      mclsQueryParameters = Value

    End Set
  End Property

  Public Property SADAFile() As DAO.Database
    Get

      SADAFile = mdbSADAFile

    End Get
    Set(ByVal Value As DAO.Database)

      mdbSADAFile = Value

    End Set
  End Property

  ''' <summary>
  ''' Looks up a chemical by ID in the "Data Summary" table through its "TableIndexer" index with a
  ''' DAO Seek, which works on a table-type recordset. An unknown ID gives an empty string rather
  ''' than an error. SADAFile must be set before calling, and the recordset is closed before
  ''' returning on both paths.
  ''' </summary>
  Public Function ContaminantNameUnderGeneralAnalysis(ByRef alChemicalID As Integer) As String

    Dim rsChemicalData As DAO.Recordset
    Dim lReturnString As String = ""

    rsChemicalData = SADAFile.OpenRecordset("Data Summary")
    rsChemicalData.Index = "TableIndexer"
    rsChemicalData.Seek("=", alChemicalID)
    If rsChemicalData.NoMatch Then
      lReturnString = ""
    Else
      lReturnString = CType(rsChemicalData.Fields("Name").Value, String)
    End If
    rsChemicalData.Close()

    Return lReturnString

  End Function

  Public Property MediaData() As clsMediaData
    Get

      MediaData = mclsMediaData

    End Get
    Set(ByVal Value As clsMediaData)

      mclsMediaData = Value

    End Set
  End Property

  Public Property DuplicatesData() As clsDuplicatesData
    Get

      DuplicatesData = mclsDuplicatesData

    End Get
    Set(ByVal Value As clsDuplicatesData)

      mclsDuplicatesData = Value

    End Set
  End Property

  Public Property NumberOfContaminants() As Integer
    Get

      NumberOfContaminants = mlNumberOfContaminants

    End Get
    Set(ByVal Value As Integer)

      mlNumberOfContaminants = Value

    End Set
  End Property

  ''' <summary>
  ''' Creates the helper objects, clears the primary mapping to -1 and registers one validation rule
  ''' per import column, keyed by the column constants 0 to 8. The media data object must exist
  ''' before the media rule is built, because that rule reads its list of media names.
  ''' </summary>
  Public Sub New()
    mclsMediaData = New clsMediaData
    mclsQueryParameters = New clsQueryParameters
    mclsDuplicatesData = New clsDuplicatesData

    ReDim PrimaryDataColumn(8)
    Dim lCounter As Integer
    For lCounter = 0 To 8
      PrimaryDataColumn(lCounter) = -1
    Next lCounter

    ' One-element arrays so DataTypes and DataSubTypes are never Nothing, which lets Clone read
    ' their Length without checking.
    ReDim DataTypes(0)
    ReDim DataSubTypes(0)

    Dim lReqClass As clsDataRequirementsClass
    Dim lConstantsClass As clsDataManagmentConstants

    DataImportRequirementsCollection = New colDataRequirements

    lConstantsClass = mclsSADAConstants.DataManagementConstants

    ' Key 1 matches ImportCASNumberColumn: a value is required, but any text is accepted.
    lReqClass = New clsDataRequirementsClass
    lReqClass.Key = 1
    lReqClass.EmptyValueIsInvalid = True
    lReqClass.MustBeAValidDate = False
    lReqClass.MustBeNumeric = False
    lReqClass.MustBeOneOfPredefinedValues = False
    lReqClass.NumberOfPreDefinedValues = 0
    DataImportRequirementsCollection.Add(lReqClass, lReqClass.Key)

    ' Key 4 matches ImportDepthColumn: required and numeric.
    lReqClass = New clsDataRequirementsClass
    lReqClass.Key = 4
    lReqClass.EmptyValueIsInvalid = True
    lReqClass.MustBeAValidDate = False
    lReqClass.MustBeNumeric = True
    lReqClass.MustBeOneOfPredefinedValues = False
    lReqClass.NumberOfPreDefinedValues = 0
    DataImportRequirementsCollection.Add(lReqClass, lReqClass.Key)

    ' Key 6 matches ImportDetectColumn: numeric and limited to the strings "0" and "1".
    ' PredefinedValues is 1-based, so slot 0 is allocated but left unused.
    lReqClass = New clsDataRequirementsClass
    lReqClass.Key = 6
    lReqClass.EmptyValueIsInvalid = True
    lReqClass.MustBeAValidDate = False
    lReqClass.MustBeNumeric = True
    lReqClass.MustBeOneOfPredefinedValues = True
    lReqClass.NumberOfPreDefinedValues = 2
    ReDim lReqClass.PredefinedValues(2)
    lReqClass.PredefinedValues(1) = CStr(0)
    lReqClass.PredefinedValues(2) = CStr(1)
    DataImportRequirementsCollection.Add(lReqClass, lReqClass.Key)

    ' Key 2 matches ImportEastingColumn: required and numeric.
    lReqClass = New clsDataRequirementsClass
    lReqClass.Key = 2
    lReqClass.EmptyValueIsInvalid = True
    lReqClass.MustBeAValidDate = False
    lReqClass.MustBeNumeric = True
    lReqClass.MustBeOneOfPredefinedValues = False
    lReqClass.NumberOfPreDefinedValues = 0
    DataImportRequirementsCollection.Add(lReqClass, lReqClass.Key)

    ' Key 7 matches ImportMediaColumn: the value must be one of the 13 media names taken from
    ' MediaData.MediaString(1) to MediaString(13), stored in slots 1 to 13.
    lReqClass = New clsDataRequirementsClass
    lReqClass.Key = 7
    lReqClass.EmptyValueIsInvalid = True
    lReqClass.MustBeAValidDate = False
    lReqClass.MustBeNumeric = False
    lReqClass.MustBeOneOfPredefinedValues = True
    lReqClass.NumberOfPreDefinedValues = 13
    ReDim lReqClass.PredefinedValues(13)
    For lCounter = 1 To 13
      lReqClass.PredefinedValues(lCounter) = MediaData.MediaString(lCounter)
    Next lCounter
    DataImportRequirementsCollection.Add(lReqClass, lReqClass.Key)

    ' Key 0 matches ImportNameColumn: required free text.
    lReqClass = New clsDataRequirementsClass
    lReqClass.Key = 0
    lReqClass.EmptyValueIsInvalid = True
    lReqClass.MustBeAValidDate = False
    lReqClass.MustBeNumeric = False
    lReqClass.MustBeOneOfPredefinedValues = False
    lReqClass.NumberOfPreDefinedValues = 0
    DataImportRequirementsCollection.Add(lReqClass, lReqClass.Key)

    ' Key 3 matches ImportNorthingColumn: required and numeric.
    lReqClass = New clsDataRequirementsClass
    lReqClass.Key = 3
    lReqClass.EmptyValueIsInvalid = True
    lReqClass.MustBeAValidDate = False
    lReqClass.MustBeNumeric = True
    lReqClass.MustBeOneOfPredefinedValues = False
    lReqClass.NumberOfPreDefinedValues = 0
    DataImportRequirementsCollection.Add(lReqClass, lReqClass.Key)

    ' Key 8 matches ImportTimeColumn: the only rule requiring a valid date.
    lReqClass = New clsDataRequirementsClass
    lReqClass.Key = 8
    lReqClass.EmptyValueIsInvalid = True
    lReqClass.MustBeAValidDate = True
    lReqClass.MustBeNumeric = False
    lReqClass.MustBeOneOfPredefinedValues = False
    lReqClass.NumberOfPreDefinedValues = 0
    DataImportRequirementsCollection.Add(lReqClass, lReqClass.Key)

    ' Key 5 matches ImportValueColumn: required and numeric.
    lReqClass = New clsDataRequirementsClass
    lReqClass.Key = 5
    lReqClass.EmptyValueIsInvalid = True
    lReqClass.MustBeAValidDate = False
    lReqClass.MustBeNumeric = True
    lReqClass.MustBeOneOfPredefinedValues = False
    lReqClass.NumberOfPreDefinedValues = 0
    DataImportRequirementsCollection.Add(lReqClass, lReqClass.Key)

    lConstantsClass = Nothing

  End Sub

End Class

''' <summary>
''' Shared names for the import column positions and the numeric option codes used in the import,
''' duplicate-handling and layer settings.
''' </summary>
Public Class clsDataManagmentConstants
  Public ErrorFlagField As String = "sada_error_flag"

  Public TableNameForLockedMARSSIMParameters As String = "MARSSIM Design Names"
  Public TableNameForMARSSIMQuickCheckParameters As String = "MARSSIM Quick Check Parameters"


  ''' <summary>
  ''' Equals the highest import column index (ImportTimeColumn), so the defined columns run from 0
  ''' to this value.
  ''' </summary>
  Public Const BaseNumberOfDefinedImportColumns As Integer = 8
  Public Const ImportNameColumn As Integer = 0
  Public Const ImportCASNumberColumn As Integer = 1
  Public Const ImportEastingColumn As Integer = 2
  Public Const ImportNorthingColumn As Integer = 3
  Public Const ImportDepthColumn As Integer = 4
  Public Const ImportValueColumn As Integer = 5
  Public Const ImportDetectColumn As Integer = 6
  Public Const ImportMediaColumn As Integer = 7
  Public Const ImportTimeColumn As Integer = 8
  Public Const ImportNameColumnDescription As String = "Name"
  Public Const ImportCASNumberColumnDescription As String = "CAS"
  Public Const ImportEastingColumnDescription As String = "Easting"
  Public Const ImportNorthingColumnDescription As String = "Northing"
  Public Const ImportDepthColumnDescription As String = "Depth"
  Public Const ImportValueColumnDescription As String = "Value"
  Public Const ImportDetectColumnDescription As String = "Detect"
  Public Const ImportMediaColumnDescription As String = "Media"
  Public Const ImportTimeColumnDescription As String = "Date"
  ''' <summary>
  ''' Maps a primary slot index 0 to 8 to its short display label; any other value matches no case
  ''' and the unassigned string is returned.
  ''' </summary>
  Public Function ReturnPrimaryDescriptionGivenPrimaryID(ByRef alPrimaryID As Integer) As String

    Dim sPrimaryDescription As String

    Select Case alPrimaryID
      Case 0 ' ImportNameColumn
        sPrimaryDescription = ImportNameColumnDescription
      Case 1 ' ImportCASNumberColumn
        sPrimaryDescription = ImportCASNumberColumnDescription
      Case 2 ' ImportEastingColumn
        sPrimaryDescription = ImportEastingColumnDescription
      Case 3 ' ImportNorthingColumn
        sPrimaryDescription = ImportNorthingColumnDescription
      Case 4 ' ImportDepthColumn
        sPrimaryDescription = ImportDepthColumnDescription
      Case 5 ' ImportValueColumn
        sPrimaryDescription = ImportValueColumnDescription
      Case 6 ' ImportDetectColumn
        sPrimaryDescription = ImportDetectColumnDescription
      Case 7 ' ImportMediaColumn
        sPrimaryDescription = ImportMediaColumnDescription
      Case 8 ' ImportTimeColumn
        sPrimaryDescription = ImportTimeColumnDescription
    End Select

    Return sPrimaryDescription

  End Function

  ''' <summary>
  ''' Codes for the choices offered when the detect column has problems during import.
  ''' </summary>
  Public Const StopImportProcess As Integer = 1
  Public Const PopulateDetectColumnWithDetects As Integer = 2
  Public Const PopulateDetectColumnwithNondetects As Integer = 3

  ''' <summary>
  ''' Codes for the value given to a non-detect relative to its reporting limit.
  ''' </summary>
  Public Const NonDetectsAreZero As Integer = 0
  Public Const NonDetectsAreHalfTheLimit As Integer = 1
  Public Const NonDetectsAreTheFullLimit As Integer = 2

  ''' <summary>
  ''' Duplicate selection codes 0 to 3; NumberOfDuplicateOptions counts these four.
  ''' </summary>
  Public Const UseAllDuplicates As Integer = 0
  Public Const UseOnlyDetectedDuplicates As Integer = 1
  Public Const UseMostRecentDetectedValue As Integer = 2
  Public Const UseMostRecentValues As Integer = 3
  Public Const NumberOfDuplicateOptions As Integer = 4

  ''' <summary>
  ''' Codes for combining the kept duplicate values into one.
  ''' </summary>
  Public Const UseMaximumOfDuplicates As Integer = 0
  Public Const UseAverageOfDuplicates As Integer = 1
  Public Const UseMinimumOfDuplicates As Integer = 2

  Public Const DepthBelowSurface As Integer = 1
  Public Const Elevation As Integer = 2

  Public Const ReturnToColumnMatching As Integer = 1
  Public Const ContinueWithImport As Integer = 0
  Public Const CancelColumnMatching As Integer = 2

  Public Const NumberOfUtilityFieldsInDataTable As Integer = 3

  ''' <summary>
  ''' Text placed in a metadata field when merged duplicates disagree on that field.
  ''' </summary>
  Public ValueToUseWhenMetaDataForDupsAreNotSame As String = "***"

  Public MaximumNumberOfUserCategories As Integer = 10

  Public MinimumNumberOfDuplicateIdsToShowProgressForm As Integer = 10

End Class

Public Class clsCustomTitle

  Private msMainTitle As String

  Public Sub New()
  End Sub

  Public Property Maintitle() As String
    Get

      Maintitle = msMainTitle

    End Get
    Set(ByVal Value As String)

      msMainTitle = Value

    End Set
  End Property

End Class

''' <summary>
''' Accumulates summary statistics of cross-validation errors and stores the user's choices for
''' reporting and plotting them.
''' </summary>
Public Class clsCrossValidationInformation

  Private mbReportCrossValidationResults As Boolean
  Private mdMeanError As Double
  Private mdAbsoluteMeanError As Double
  Private mdMeanSquaredError As Double
  Private mlUnestimatedPoints As Integer

  Private mbPlotError As Boolean
  Private mbPlotAbsoluteError As Boolean
  Private mbPlotPercentageError As Boolean

  ''' <summary>
  ''' Treats the array as 1-based, so UBound gives the record count, and skips entries equal to the
  ''' -1.0E+20 sentinel when summing, counting them as unestimated instead. Each sum is divided by
  ''' the full record count, including unestimated points. Example: errors 2, -1, sentinel, 3 give
  ''' sums 4, 6 and 14 over 4 records, so mean 1, absolute mean 1.5, mean squared 3.5, with one
  ''' unestimated point.
  ''' </summary>
  Public Sub CalculateErrorSummaries(ByRef adCrossValidationResults() As Double)

    ' With errors resumed, an unallocated array makes UBound fail, the assignment is skipped and
    ' the count stays 0, so that case falls into the sentinel branch below.
    On Error Resume Next

    Dim lCounter As Integer
    Dim lNumberOfRecords As Integer

    lNumberOfRecords = UBound(adCrossValidationResults)

    ' No records: every statistic is set to the same -1.0E+20 sentinel that marks unestimated
    ' points.
    If lNumberOfRecords = 0 Then
      mdMeanError = -1.0E+20
      mdAbsoluteMeanError = -1.0E+20
      mdMeanSquaredError = -1.0E+20
      mlUnestimatedPoints = 0
    Else
      mdMeanError = 0
      mdAbsoluteMeanError = 0
      mdMeanSquaredError = 0
      mlUnestimatedPoints = 0

      For lCounter = 1 To lNumberOfRecords

        If adCrossValidationResults(lCounter) <> -1.0E+20 Then
          mdMeanError = mdMeanError + adCrossValidationResults(lCounter)
          mdAbsoluteMeanError = mdAbsoluteMeanError + Math.Abs(adCrossValidationResults(lCounter))
          mdMeanSquaredError = mdMeanSquaredError + (adCrossValidationResults(lCounter) ^ 2)
        Else
          mlUnestimatedPoints = mlUnestimatedPoints + 1
        End If

      Next lCounter

      mdMeanError = mdMeanError / lNumberOfRecords
      mdAbsoluteMeanError = mdAbsoluteMeanError / lNumberOfRecords
      mdMeanSquaredError = mdMeanSquaredError / lNumberOfRecords

    End If


  End Sub

  Public ReadOnly Property Mean() As Double
    Get

      Mean = mdMeanError

    End Get
  End Property
  Public ReadOnly Property AbsoluteMeanError() As Double
    Get

      AbsoluteMeanError = mdAbsoluteMeanError

    End Get
  End Property
  Public ReadOnly Property MeanSquaredError() As Double
    Get

      MeanSquaredError = mdMeanSquaredError

    End Get
  End Property
  Public Property PlotError() As Boolean
    Get

      PlotError = mbPlotError

    End Get
    Set(ByVal Value As Boolean)

      mbPlotError = Value

    End Set
  End Property

  Public Property PlotAbsoluteError() As Boolean
    Get

      PlotAbsoluteError = mbPlotAbsoluteError

    End Get
    Set(ByVal Value As Boolean)

      mbPlotAbsoluteError = Value

    End Set
  End Property

  Public Property PlotPercentageError() As Boolean
    Get

      PlotPercentageError = mbPlotPercentageError

    End Get
    Set(ByVal Value As Boolean)

      mbPlotPercentageError = Value

    End Set
  End Property

  Public Property ReportCrossValidationResults() As Boolean
    Get

      ReportCrossValidationResults = mbReportCrossValidationResults

    End Get
    Set(ByVal Value As Boolean)

      mbReportCrossValidationResults = Value

    End Set
  End Property

  Public ReadOnly Property UnestimatedPoints() As Integer
    Get

      UnestimatedPoints = mlUnestimatedPoints

    End Get
  End Property
  ''' <summary>
  ''' Plotting the signed error is on by default; the absolute and percentage plots start off.
  ''' </summary>
  Private Sub Class_Initialize_Renamed()

    mbPlotError = True

  End Sub
  Public Sub New()
    MyBase.New()

    Class_Initialize_Renamed()
  End Sub
End Class

''' <summary>
''' Holds cost curves sampled at CostLineResolution + 1 points, indices 0 to the resolution, with
''' one array per cost component.
''' </summary>
Public Class clsCostingClass

  Public CostPerContaminatedUnit() As Double
  Public CostPerOverBurdenUnit() As Double
  Public GraphType As Integer

  Public mlCostLineResolution As Integer
  Public CostIntervals() As Double
  Public ContaminatedCost() As Double
  Public MightBeContaminatedCost() As Double
  Public MightBeCleanCost() As Double
  Public OverburdenCost() As Double

  ''' <summary>
  ''' Sums the four components point by point into a new array sized to the resolution. Loop starts
  ''' at 1, so index 0 of the result stays 0 even if the components hold values there.
  ''' </summary>
  Public Sub ReturnTotalCostAsAnArray(ByRef adTotalCost() As Double)

    Dim lCounter As Integer

    ReDim adTotalCost(mlCostLineResolution)

    For lCounter = 1 To mlCostLineResolution
      adTotalCost(lCounter) = ContaminatedCost(lCounter) + OverburdenCost(lCounter) + MightBeContaminatedCost(lCounter) + MightBeCleanCost(lCounter)
    Next lCounter

  End Sub

  ''' <summary>
  ''' Total of the four components at one index. For example, contaminated 10, overburden 2,
  ''' might-be-contaminated 3 and might-be-clean 1 give 16.
  ''' </summary>
  Public Function TotalCost(ByRef alIndex As Integer)
    Return ContaminatedCost(alIndex) + OverburdenCost(alIndex) + MightBeContaminatedCost(alIndex) + MightBeCleanCost(alIndex)
  End Function

  ''' <summary>
  ''' Setting CostLineResolution on the copy allocates its five curve arrays first, so each
  ''' Array.Copy of resolution + 1 elements has a destination of the right size.
  ''' </summary>
  Public Function Clone() As clsCostingClass

    Dim lNewCosting As New clsCostingClass

    lNewCosting.CostLineResolution = mlCostLineResolution

    Array.Copy(CostIntervals, lNewCosting.CostIntervals, mlCostLineResolution + 1)
    Array.Copy(ContaminatedCost, lNewCosting.ContaminatedCost, mlCostLineResolution + 1)
    Array.Copy(OverburdenCost, lNewCosting.OverburdenCost, mlCostLineResolution + 1)
    Array.Copy(MightBeContaminatedCost, lNewCosting.MightBeContaminatedCost, mlCostLineResolution + 1)
    Array.Copy(MightBeCleanCost, lNewCosting.MightBeCleanCost, mlCostLineResolution + 1)

    ' These first assignments share the source arrays; the branches below then swap in independent
    ' copies whenever the source arrays exist.
    lNewCosting.CostPerContaminatedUnit = CostPerContaminatedUnit
    lNewCosting.CostPerOverBurdenUnit = CostPerOverBurdenUnit
    lNewCosting.GraphType = GraphType
    If CostPerContaminatedUnit Is Nothing = False Then
      ReDim lNewCosting.CostPerContaminatedUnit(CostPerContaminatedUnit.GetUpperBound(0))
      Array.Copy(CostPerContaminatedUnit, lNewCosting.CostPerContaminatedUnit, CostPerContaminatedUnit.GetUpperBound(0) + 1)
    End If
    If CostPerOverBurdenUnit Is Nothing = False Then
      ReDim lNewCosting.CostPerOverBurdenUnit(CostPerOverBurdenUnit.GetUpperBound(0))
      Array.Copy(CostPerOverBurdenUnit, lNewCosting.CostPerOverBurdenUnit, CostPerOverBurdenUnit.GetUpperBound(0) + 1)
    End If
    Return lNewCosting

  End Function

  ''' <summary>
  ''' Changing the resolution reallocates all five curve arrays without preserving them, so any
  ''' stored costs are cleared and must be recomputed.
  ''' </summary>
  Public Property CostLineResolution() As Integer
    Get

      CostLineResolution = mlCostLineResolution

    End Get
    Set(ByVal Value As Integer)

      mlCostLineResolution = Value

      ReDim CostIntervals(mlCostLineResolution)
      ReDim ContaminatedCost(mlCostLineResolution)
      ReDim OverburdenCost(mlCostLineResolution)
      ReDim MightBeCleanCost(mlCostLineResolution)
      ReDim MightBeContaminatedCost(mlCostLineResolution)

    End Set
  End Property
  Public Sub New()
    MyBase.New()

    ' Default of 100 gives 101 points per curve.
    CostLineResolution = 100

  End Sub

End Class

''' <summary>
''' Describes one nested structure of a correlation model: ranges, angles, contribution and a model
''' type ID, with a missing-value marker used to test completeness.
''' </summary>
Public Class clsCorrelationStructure
  Private mdAnisotropy As Double
  Private mdStructureID As Double
  Private mdMajorRange As Double
  Private mdMinorRange As Double
  Private mdHorizontalAngle As Double
  Private mdContribution As Double
  Private mdZAnisotropy As Double
  Private mdZRange As Double
  Private mdVerticalAngle As Double
  Private mdRotationAboutMajorAxis As Double
  Private mbThreeDimensionalModel As Boolean
  Private mdMissingVal As Double
  ''' <summary>
  ''' Model type names indexed by StructureID 1 to 3; slot 0 is not given a name.
  ''' </summary>
  Private msStructureName() As String

  ''' <summary>
  ''' The copy's missing-value marker and name table come from its own constructor, not from this
  ''' instance.
  ''' </summary>
  Public Function Clone() As clsCorrelationStructure

    Dim lNewStructure As New clsCorrelationStructure

    With lNewStructure
      .Anisotropy = mdAnisotropy
      .Contribution = mdContribution
      .HorizontalAngle = mdHorizontalAngle
      .MajorRange = mdMajorRange
      .MinorRange = mdMinorRange
      .RotationAboutMajorAxis = mdRotationAboutMajorAxis
      .StructureID = mdStructureID
      .VerticalAngle = mdVerticalAngle
      .ZRange = mdZRange
      .ThreeDimensionalModel = mbThreeDimensionalModel
    End With

    Clone = lNewStructure

  End Function

  ''' <summary>
  ''' Returns False if any required field still equals the missing-value marker given to ReSetClass.
  ''' Vertical angle and Z range are required only for a three-dimensional model, while anisotropy
  ''' and rotation are not checked. StructureID is reset to 0 rather than to the marker, so its
  ''' check fails only when the marker itself is 0.
  ''' </summary>
  Public Function IsComplete() As Boolean
    Dim lReturnBoolean As Boolean

    lReturnBoolean = True

    If mdStructureID = mdMissingVal Then
      lReturnBoolean = False
    End If
    If mdMajorRange = mdMissingVal Then
      lReturnBoolean = False
    End If
    If mdMinorRange = mdMissingVal Then
      lReturnBoolean = False
    End If
    If mdHorizontalAngle = mdMissingVal Then
      lReturnBoolean = False
    End If
    If mdContribution = mdMissingVal Then
      lReturnBoolean = False
    End If
    If mbThreeDimensionalModel Then
      If mdVerticalAngle = mdMissingVal Then
        lReturnBoolean = False
      End If
      If mdZRange = mdMissingVal Then
        lReturnBoolean = False
      End If
    End If

    Return lReturnBoolean

  End Function

  ''' <summary>
  ''' Converts the ID with CInt and indexes the name table. An ID outside 0 to 3 raises an error
  ''' that is resumed past, leaving an empty string; ID 0 gives the unnamed slot.
  ''' </summary>
  Public ReadOnly Property StructureName() As String
    Get
      Dim sReturnString As String = ""
      On Error Resume Next
      sReturnString = msStructureName(CInt(mdStructureID))
      StructureName = sReturnString

    End Get
  End Property

  Public Property ThreeDimensionalModel() As Boolean
    Get

      ThreeDimensionalModel = mbThreeDimensionalModel

    End Get
    Set(ByVal Value As Boolean)

      mbThreeDimensionalModel = Value

    End Set
  End Property

  Public Property Contribution() As Double
    Get

      Contribution = mdContribution

    End Get
    Set(ByVal Value As Double)

      mdContribution = Value

    End Set
  End Property

  ''' <summary>
  ''' The getter derives the ratio from the ranges instead of returning the value stored by the
  ''' setter. Minor 50 and major 200 give 0.25; a zero in either range gives 1. Just after a reset
  ''' both ranges hold the marker, so the ratio is 1.
  ''' </summary>
  Public Property Anisotropy() As Double
    Get
      If mdMinorRange = 0 Or mdMajorRange = 0 Then
        Anisotropy = 1
      Else
        Anisotropy = mdMinorRange / mdMajorRange
      End If
    End Get
    Set(ByVal Value As Double)

      mdAnisotropy = Value

    End Set
  End Property

  ''' <summary>
  ''' Vertical-to-major range ratio, or -999 when the major range is not positive, including after a
  ''' reset to a negative marker.
  ''' </summary>
  Public ReadOnly Property ZAnisotropy() As Double
    Get
      If mdMajorRange > 0 Then
        ZAnisotropy = mdZRange / mdMajorRange
      Else
        ZAnisotropy = -999
      End If
    End Get
  End Property

  Public Property StructureID() As Double
    Get

      StructureID = mdStructureID

    End Get
    Set(ByVal Value As Double)

      mdStructureID = Value

    End Set
  End Property

  Public Property HorizontalAngle() As Double
    Get

      HorizontalAngle = mdHorizontalAngle

    End Get
    Set(ByVal Value As Double)

      mdHorizontalAngle = Value

    End Set
  End Property

  Public Property MajorRange() As Double
    Get

      MajorRange = mdMajorRange

    End Get
    Set(ByVal Value As Double)

      mdMajorRange = Value

    End Set
  End Property

  Public Property MinorRange() As Double
    Get

      MinorRange = mdMinorRange

    End Get
    Set(ByVal Value As Double)

      mdMinorRange = Value

    End Set
  End Property

  Public Property RotationAboutMajorAxis() As Double
    Get

      RotationAboutMajorAxis = mdRotationAboutMajorAxis

    End Get
    Set(ByVal Value As Double)

      mdRotationAboutMajorAxis = Value

    End Set
  End Property

  Public Property VerticalAngle() As Double
    Get

      VerticalAngle = mdVerticalAngle

    End Get
    Set(ByVal Value As Double)

      mdVerticalAngle = Value

    End Set
  End Property

  Public Property ZRange() As Double
    Get

      ZRange = mdZRange

    End Get
    Set(ByVal Value As Double)

      mdZRange = Value

    End Set
  End Property

  ''' <summary>
  ''' Sets every numeric field to the given missing-value marker except StructureID, which becomes
  ''' 0, and switches the model to two dimensions. The marker is also remembered for later
  ''' IsComplete checks.
  ''' </summary>
  Public Sub ReSetClass(ByRef adMissingVal As Double)

    mdAnisotropy = adMissingVal
    mdContribution = adMissingVal
    mdHorizontalAngle = adMissingVal
    mdMajorRange = adMissingVal
    mdMinorRange = adMissingVal
    mdRotationAboutMajorAxis = adMissingVal
    mdStructureID = 0
    mdVerticalAngle = adMissingVal
    mdZAnisotropy = adMissingVal
    mdZRange = adMissingVal
    mbThreeDimensionalModel = False
    mdMissingVal = adMissingVal

  End Sub

  ''' <summary>
  ''' Copies another structure's values through its properties, so Anisotropy and ZAnisotropy arrive
  ''' as ratios computed from that structure's ranges. The missing-value marker is not taken from
  ''' it.
  ''' </summary>
  Public Sub SetClass(ByRef aclsNew As clsCorrelationStructure)

    With aclsNew

      mdAnisotropy = .Anisotropy
      mdContribution = .Contribution
      mdHorizontalAngle = .HorizontalAngle
      mdMajorRange = .MajorRange
      mdMinorRange = .MinorRange
      mdRotationAboutMajorAxis = .RotationAboutMajorAxis
      mdStructureID = .StructureID
      mdVerticalAngle = .VerticalAngle
      mdZAnisotropy = .ZAnisotropy
      mdZRange = .ZRange
      mbThreeDimensionalModel = .ThreeDimensionalModel
      
    End With

  End Sub

  Public Sub New()
    MyBase.New()

    ' Starts every field at -999, the marker used by IsComplete, before filling the name table.
    ReSetClass(-999)

    ReDim msStructureName(3)
    msStructureName(1) = "Spherical"
    msStructureName(2) = "Exponential"
    msStructureName(3) = "Gaussian"

  End Sub

End Class
