' Holds the settings and sample coordinates of one MARSSIM sample design, and keeps that design in
' step with a DAO database and with the layer design and polygon level it is tied to. Most members
' are plain properties over private fields, so callers fill the design field by field. Coordinates
' live in three parallel 1-based arrays that are filled by SetSampleDesign or ReadSampleDesign and
' read back by RetrieveSampleDesign. LockTheDesign writes the arrays to a "<Name> Sample Results"
' table and only then marks the design locked, while UnlockTheDesign clears the flags and drops
' that table. SADAFile and Name must be set before either call, because the table name is built
' from Name.
Option Strict Off
Option Explicit On
Public Class clsMARSSIMSampleDesign

    ''' <summary>
    ''' Not read or written by any member of this class; LayerDesignName reads its value from
    ''' mclsLayerDesign instead.
    ''' </summary>
    Private msLayerDesignName As String
    Public AllowUserToSpecifyArea As Boolean
    ''' <summary>
    ''' Shared with other code, not copied: LockTheDesign and UnlockTheDesign change its Editable
    ''' flags, so it must be set before either is called.
    ''' </summary>
    Private mclsLayerDesign As clsLayerDesign
    Private mlClass As Integer
    Private mlStatisticalTest As Integer
    Private mlGridType As Integer
    ''' <summary>
    ''' Set only after the sample table has been written, so a true value means the "&lt;Name&gt;
    ''' Sample Results" table was built without an error.
    ''' </summary>
    Private mbMARSSIMDesignWasLocked As Boolean
    Private mbRemindUserMARSSIMDesignWasLocked As Boolean
    Private mdAlpha As Double
    Private mdBeta As Double
    Private mdDCGL As Double
    Private mdMDC As Double
    Private mdAreaFactor As Double
    Private mdRESRADGridArea As Double
    Private mdLBGR As Double
    Private mdSigma As Double
    Private mlNumberOfSamples As Integer
    Private mdDCGLemc As Double
    Private mdRevisedDCGLemc As Double
    Private mbInstrumentSensitivityPassed As Boolean

    ''' <summary>
    ''' Keeps the polygon level's name even when mclsPolygonLevel is Nothing, so a copy made by
    ''' Clone can carry the name without the object.
    ''' </summary>
    Private msPolygonLevelName As String
    Private mlChemicalId As Integer
    Private msName As String

    ''' <summary>
    ''' All table work in this class goes through this database; nothing here opens or closes it.
    ''' </summary>
    Private mdbSADAFile As DAO.Database
    'Imported design
    Private mclsPolygonLevel As clsPolygonLevel
    ''' <summary>
    ''' Easting, northing and depth are parallel arrays indexed 1 to mlNumberOfSamples, and slot 0
    ''' is never used. For example, 3 samples give arrays of 4 slots with data in slots 1 to 3.
    ''' </summary>
    Private mdEasting() As Double
    Private mdNorthing() As Double
    Private mdDepth() As Double

    Private mclsSiteBoundaries As clsDataSpatialExtent
    Private msUnits As String

    Private msInstrumentType As String
    Private msInstrumentRad As String

    Private mdGridArea As Double
    Private mdGridAreaUsed As Double
    Private mdSurveyArea As Double
    Private mlOriginalNumberOfSamples As Integer
    Private mlAlternativeNumberOfSamples As Integer
    ''' <summary>
    ''' Rebuilds the "&lt;Name&gt; Sample Results" table from the coordinate arrays, one row per
    ''' sample, and reports through abOk whether any error was raised along the way. LockTheDesign
    ''' depends on that flag to decide whether to lock.
    ''' </summary>
    Public Sub AddSamplesTableToDatabase(ByRef abOk As Boolean)
        Dim llIndex As Integer
        Dim ldbNewTableDef As DAO.TableDef
        Dim ldbNewField As DAO.Field
        Dim ldbNewIndex As DAO.Index
        Dim lrecDesignTable As DAO.Recordset
        abOk = False
        ' From here on, errors do not stop the method; each later step still runs, and only the
        ' Err.Number test at the end decides the result.
        On Error Resume Next
        ' Drops any table left by an earlier lock. If none exists, the error from Delete is
        ' cleared on the next line so it does not make abOk false.
        mdbSADAFile.TableDefs.Delete(Name & " Sample Results")
        Err.Clear()

        'Create the Table
        ldbNewTableDef = mdbSADAFile.CreateTableDef(Name & " Sample Results")

        ldbNewField = ldbNewTableDef.CreateField("Easting", DAO.DataTypeEnum.dbDouble)
        ldbNewTableDef.Fields.Append(ldbNewField)

        ldbNewField = ldbNewTableDef.CreateField("Northing", DAO.DataTypeEnum.dbDouble)
        ldbNewTableDef.Fields.Append(ldbNewField)

        ldbNewField = ldbNewTableDef.CreateField("Depth", DAO.DataTypeEnum.dbDouble)
        ldbNewTableDef.Fields.Append(ldbNewField)

        ldbNewField = ldbNewTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        ldbNewTableDef.Fields.Append(ldbNewField)
        ' TableIndexer becomes the unique primary key and holds the sample's array position, so
        ' each row maps back to one slot of the arrays.
        ldbNewIndex = ldbNewTableDef.CreateIndex("TableIndexer")
        ldbNewIndex.Primary = True
        ldbNewIndex.Unique = True
        ldbNewField = ldbNewTableDef.CreateField("TableIndexer")
        ldbNewIndex.Fields.Append(ldbNewField)
        ldbNewTableDef.Indexes.Append(ldbNewIndex)
        mdbSADAFile.TableDefs.Append(ldbNewTableDef)

        lrecDesignTable = mdbSADAFile.OpenRecordset(Name & " Sample Results")
        ' Writes samples 1 to mlNumberOfSamples. With zero samples the loop does not run, and the
        ' table is created empty.
        For llIndex = 1 To mlNumberOfSamples
            lrecDesignTable.AddNew()
            lrecDesignTable.Fields("Easting").Value = mdEasting(llIndex)
            lrecDesignTable.Fields("Northing").Value = mdNorthing(llIndex)
            lrecDesignTable.Fields("Depth").Value = mdDepth(llIndex)
            lrecDesignTable.Fields("TableIndexer").Value = llIndex
            lrecDesignTable.Update()
        Next llIndex
        lrecDesignTable.Close()
        ' True only if no step since the Err.Clear above raised an error.
        abOk = (Err.Number = 0)
    End Sub
    Property AlternativeNumberOfSamples() As Integer
        Get
            AlternativeNumberOfSamples = mlAlternativeNumberOfSamples
        End Get
        Set(ByVal Value As Integer)
            mlAlternativeNumberOfSamples = Value
        End Set
    End Property
    Property GridArea() As Double
        Get
            GridArea = mdGridArea
        End Get
        Set(ByVal Value As Double)
            mdGridArea = Value
        End Set
    End Property

    Property GridAreaUsed() As Double
        Get
            GridAreaUsed = mdGridAreaUsed
        End Get
        Set(ByVal Value As Double)
            mdGridAreaUsed = Value
        End Set
    End Property

    ReadOnly Property GridTypeName() As String
        Get
            Dim lclsSADAConstants As New clsSADAConstants
            If mlClass = clsSampleDesigns.MARSSIMClassIII Then
                GridTypeName = "Random"
            End If
            If mlClass = clsSampleDesigns.MARSSIMClassI Or mlClass = clsSampleDesigns.MARSSIMClassII Then
                If mlGridType = clsSampleDesigns.SimpleGridStyleSquare Then
                    GridTypeName = "Square Grid"
                End If
                If mlGridType = clsSampleDesigns.SimpleGridStyleTriangular Then
                    GridTypeName = "Triangular Grid"
                End If
            End If
        End Get
    End Property


    Property InstrumentRad() As String
        Get
            InstrumentRad = msInstrumentRad
        End Get
        Set(ByVal Value As String)
            msInstrumentRad = Value
        End Set
    End Property

    Property InstrumentType() As String
        Get
            InstrumentType = msInstrumentType
        End Get
        Set(ByVal Value As String)
            msInstrumentType = Value
        End Set
    End Property

    Property LayerDesign() As clsLayerDesign
        Get
            LayerDesign = mclsLayerDesign
        End Get
        Set(ByVal Value As clsLayerDesign)
            mclsLayerDesign = Value
        End Set
    End Property

    ReadOnly Property LayerDesignName() As String
        Get
            If Not mclsLayerDesign Is Nothing Then
                LayerDesignName = mclsLayerDesign.Name
            End If
        End Get
    End Property

    Property OriginalNumberOfSamples() As Integer
        Get
            OriginalNumberOfSamples = mlOriginalNumberOfSamples
        End Get
        Set(ByVal Value As Integer)
            mlOriginalNumberOfSamples = Value
        End Set
    End Property

    Property PolygonLevel() As clsPolygonLevel
        Get
            PolygonLevel = mclsPolygonLevel
        End Get
        Set(ByVal Value As clsPolygonLevel)
            ' Setting the object also sets the stored name, and Nothing clears the name to an
            ' empty string, so both stay in step.
            mclsPolygonLevel = Value
            If Not Value Is Nothing Then
                msPolygonLevelName = Value.Name
            Else
                msPolygonLevelName = ""
            End If
        End Set
    End Property

    Property PolygonLevelName() As String
        Get
            PolygonLevelName = msPolygonLevelName
        End Get
        Set(ByVal Value As String)
            msPolygonLevelName = Value
        End Set
    End Property

    Property SiteBoundaries() As clsDataSpatialExtent
        Get
            SiteBoundaries = mclsSiteBoundaries
        End Get
        Set(ByVal Value As clsDataSpatialExtent)
            mclsSiteBoundaries = Value
        End Set
    End Property

    ''' <summary>
    ''' Maps 1 to "Sign Test" and 2 to "Wilcoxon Rank Sum"; any other value returns Nothing. The
    ''' constructor sets 1, so a new design reports "Sign Test".
    ''' </summary>
    ReadOnly Property StatisticalTestName() As String
        Get
            Dim lclsSADAConstants As New clsSADAConstants
            If mlStatisticalTest = 1 Then
                StatisticalTestName = "Sign Test"
            End If
            If mlStatisticalTest = 2 Then
                StatisticalTestName = "Wilcoxon Rank Sum"
            End If
            lclsSADAConstants = Nothing
        End Get
    End Property


    Property SurveyArea() As Double
        Get
            SurveyArea = mdSurveyArea
        End Get
        Set(ByVal Value As Double)
            mdSurveyArea = Value
        End Set
    End Property


    Property Units() As String
        Get
            Units = msUnits
        End Get
        Set(ByVal Value As String)
            msUnits = Value
        End Set
    End Property

    Property NumberOfSamples() As Integer
        Get
            NumberOfSamples = mlNumberOfSamples
        End Get
        Set(ByVal Value As Integer)
            mlNumberOfSamples = Value
        End Set
    End Property
    Property ChemicalID() As Integer
        Get
            ChemicalID = mlChemicalId
        End Get
        Set(ByVal Value As Integer)
            mlChemicalId = Value
        End Set
    End Property
    Property GridType() As Integer
        Get
            GridType = mlGridType
        End Get
        Set(ByVal Value As Integer)
            mlGridType = Value
        End Set
    End Property
    Property InstrumentSensitivityPassed() As Boolean
        Get
            InstrumentSensitivityPassed = mbInstrumentSensitivityPassed
        End Get
        Set(ByVal Value As Boolean)
            mbInstrumentSensitivityPassed = Value
        End Set
    End Property
    Property alpha() As Double
        Get
            alpha = mdAlpha
        End Get
        Set(ByVal Value As Double)
            mdAlpha = Value
        End Set
    End Property
    Property AreaFactor() As Double
        Get
            AreaFactor = mdAreaFactor
        End Get
        Set(ByVal Value As Double)
            mdAreaFactor = Value
        End Set
    End Property
    Property beta() As Double
        Get
            beta = mdBeta
        End Get
        Set(ByVal Value As Double)
            mdBeta = Value
        End Set
    End Property
    Property Classification() As Integer
        Get
            Classification = mlClass
        End Get
        Set(ByVal Value As Integer)
            mlClass = Value
        End Set
    End Property
    Property DCGL() As Double
        Get
            DCGL = mdDCGL
        End Get
        Set(ByVal Value As Double)
            mdDCGL = Value
        End Set
    End Property
    Property DCGLemc() As Double
        Get
            DCGLemc = mdDCGLemc
        End Get
        Set(ByVal Value As Double)
            mdDCGLemc = Value
        End Set
    End Property
    Property LBGR() As Double
        Get
            LBGR = mdLBGR
        End Get
        Set(ByVal Value As Double)
            mdLBGR = Value
        End Set
    End Property
    Property MDC() As Double
        Get
            MDC = mdMDC
        End Get
        Set(ByVal Value As Double)
            mdMDC = Value
        End Set
    End Property
    Property RESRADGridArea() As Double
        Get
            RESRADGridArea = mdRESRADGridArea
        End Get
        Set(ByVal Value As Double)
            mdRESRADGridArea = Value
        End Set
    End Property
    Property RevisedDCGLemc() As Double
        Get
            RevisedDCGLemc = mdRevisedDCGLemc
        End Get
        Set(ByVal Value As Double)
            mdRevisedDCGLemc = Value
        End Set
    End Property
    Property SADAFile() As DAO.Database
        Get
            SADAFile = mdbSADAFile
        End Get
        Set(ByVal Value As DAO.Database)
            mdbSADAFile = Value
        End Set
    End Property
    Property Sigma() As Double
        Get
            Sigma = mdSigma
        End Get
        Set(ByVal Value As Double)
            mdSigma = Value
        End Set
    End Property
    Property MARSSIMDesignWasLocked() As Boolean
        Get
            MARSSIMDesignWasLocked = mbMARSSIMDesignWasLocked
        End Get
        Set(ByVal Value As Boolean)
            mbMARSSIMDesignWasLocked = Value
        End Set
    End Property
    Property Name() As String
        Get
            Name = msName
        End Get
        Set(ByVal Value As String)
            msName = Value
        End Set
    End Property
    Property RemindUserMARSSIMDesignWasLocked() As Boolean
        Get
            RemindUserMARSSIMDesignWasLocked = mbRemindUserMARSSIMDesignWasLocked
        End Get
        Set(ByVal Value As Boolean)
            mbRemindUserMARSSIMDesignWasLocked = Value
        End Set
    End Property
    Property StatisticalTest() As Integer
        Get
            StatisticalTest = mlStatisticalTest
        End Get
        Set(ByVal Value As Integer)
            mlStatisticalTest = Value
        End Set
    End Property
    ''' <summary>
    ''' The sample table is written first; if that fails, the method exits with no flag, editability
    ''' or lock count changed. On success it marks the design locked, makes the layer design fully
    ''' read-only and adds one lock to the polygon level.
    ''' </summary>
    Public Sub LockTheDesign()
        Dim lbOk As Boolean
        AddSamplesTableToDatabase(lbOk)
        If Not lbOk Then Exit Sub
        mbMARSSIMDesignWasLocked = True
        mbRemindUserMARSSIMDesignWasLocked = True
        mclsLayerDesign.Editable = False
        mclsLayerDesign.PartiallyEditable = False
        If Not mclsPolygonLevel Is Nothing Then
            ' Raises the count by one for each successful lock; UnlockTheDesign lowers it by one,
            ' so calls must be paired for the count to return to its starting value.
            mclsPolygonLevel.NumberOfLocks = mclsPolygonLevel.NumberOfLocks + 1
            msPolygonLevelName = mclsPolygonLevel.Name
        Else
            msPolygonLevelName = ""
        End If
    End Sub
    ''' <summary>
    ''' Undoes LockTheDesign in the opposite order. Flags and editability are reset and the lock
    ''' count is lowered first, then the sample table is dropped. There is no check that the design
    ''' was locked, so a second call lowers the count again.
    ''' </summary>
    Public Sub UnlockTheDesign()
        mbMARSSIMDesignWasLocked = False
        mbRemindUserMARSSIMDesignWasLocked = False
        mclsLayerDesign.Editable = True
        mclsLayerDesign.PartiallyEditable = True
        If Not mclsPolygonLevel Is Nothing Then
            mclsPolygonLevel.NumberOfLocks = mclsPolygonLevel.NumberOfLocks - 1
        End If
        DeletePreviousMARSSIMDesignSampleTable(mdbSADAFile, msName)
    End Sub

    ''' <summary>
    ''' Errors are passed over, so a missing table or an unset database does not raise to the
    ''' caller. Refresh updates the TableDefs collection after the delete.
    ''' </summary>
    Public Sub DeletePreviousMARSSIMDesignSampleTable(ByRef adbSADAFile As DAO.Database, ByRef asMARSSIMDesignName As String)
        On Error Resume Next
        adbSADAFile.TableDefs.Delete(asMARSSIMDesignName & " Sample Results")
        adbSADAFile.TableDefs.Refresh()
    End Sub
    ''' <summary>
    ''' Copies the stored coordinates into the caller's arrays. These are re-created with
    ''' mlNumberOfSamples + 1 slots and filled at 1 to n, so the caller gets its own copy. For
    ''' example, 0 samples give one-slot arrays with nothing copied.
    ''' </summary>
    Public Sub RetrieveSampleDesign(ByRef alNumberOfSamples As Integer, ByRef adEasting() As Double, ByRef adNorthing() As Double, ByRef adDepth() As Double, ByRef abOk As Boolean)
        Dim llIndex As Integer
        abOk = False
        On Error Resume Next
        alNumberOfSamples = mlNumberOfSamples
        ReDim adEasting(mlNumberOfSamples), adNorthing(mlNumberOfSamples), adDepth(mlNumberOfSamples)
        For llIndex = 1 To mlNumberOfSamples
            adEasting(llIndex) = mdEasting(llIndex)
            adNorthing(llIndex) = mdNorthing(llIndex)
            adDepth(llIndex) = mdDepth(llIndex)
        Next llIndex
        ' Set once the loop has run; errors inside the copy are passed over by On Error Resume
        ' Next and do not reach this flag.
        abOk = True
    End Sub
    ''' <summary>
    ''' Loads the coordinates back from the "&lt;Name&gt; Sample Results" table, replacing the
    ''' arrays and the sample count.
    ''' </summary>
    Public Sub ReadSampleDesign()
        Dim llIndex, llCount As Integer
        Dim lrecDesignTable As DAO.Recordset

        On Error Resume Next

        lrecDesignTable = mdbSADAFile.OpenRecordset(Name & " Sample Results")
        ' The count decides the array size before any row is read, so the arrays are sized once
        ' and not grown during the loop.
        llCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(lrecDesignTable)
        mlNumberOfSamples = llCount
        ReDim mdEasting(mlNumberOfSamples), mdNorthing(mlNumberOfSamples), mdDepth(mlNumberOfSamples)
        lrecDesignTable.MoveFirst()
        llIndex = 0
        ' With no rows the loop is skipped, and the arrays hold only their unused slot 0.
        If mlNumberOfSamples > 0 Then
            Do While Not lrecDesignTable.EOF
                ' Rows are placed at 1, 2, 3 and so on in the order the recordset returns them;
                ' TableIndexer is not read.
                llIndex = llIndex + 1
                mdEasting(llIndex) = lrecDesignTable.Fields("Easting").Value
                mdNorthing(llIndex) = lrecDesignTable.Fields("Northing").Value
                mdDepth(llIndex) = lrecDesignTable.Fields("Depth").Value
                lrecDesignTable.MoveNext()
            Loop
        End If
        lrecDesignTable.Close()
    End Sub

    ''' <summary>
    ''' Fills an existing design with this design's settings under a new name. The target must
    ''' already have its SiteBoundaries object, as the constructor creates, because the extent
    ''' values are written into it one by one. The database, layer design and polygon level are the
    ''' same objects as here, not copies. The locked flags are copied, but the polygon level's
    ''' NumberOfLocks is not raised.
    ''' </summary>
    Public Sub Clone(ByRef aclsMARSSIMSampleDesignCopy As clsMARSSIMSampleDesign, ByRef asNewName As String)

        aclsMARSSIMSampleDesignCopy.AllowUserToSpecifyArea = AllowUserToSpecifyArea
        aclsMARSSIMSampleDesignCopy.alpha = alpha
        aclsMARSSIMSampleDesignCopy.AreaFactor = AreaFactor
        aclsMARSSIMSampleDesignCopy.beta = beta
        aclsMARSSIMSampleDesignCopy.ChemicalID = ChemicalID
        aclsMARSSIMSampleDesignCopy.Classification = Classification
        aclsMARSSIMSampleDesignCopy.DCGL = DCGL
        aclsMARSSIMSampleDesignCopy.DCGLemc = DCGLemc
        aclsMARSSIMSampleDesignCopy.GridType = GridType
        aclsMARSSIMSampleDesignCopy.InstrumentSensitivityPassed = InstrumentSensitivityPassed
        aclsMARSSIMSampleDesignCopy.LBGR = LBGR
        aclsMARSSIMSampleDesignCopy.MARSSIMDesignWasLocked = MARSSIMDesignWasLocked
        aclsMARSSIMSampleDesignCopy.MDC = MDC
        aclsMARSSIMSampleDesignCopy.Name = asNewName
        aclsMARSSIMSampleDesignCopy.PolygonLevelName = PolygonLevelName
        aclsMARSSIMSampleDesignCopy.RemindUserMARSSIMDesignWasLocked = RemindUserMARSSIMDesignWasLocked
        aclsMARSSIMSampleDesignCopy.RESRADGridArea = RESRADGridArea
        aclsMARSSIMSampleDesignCopy.RevisedDCGLemc = RevisedDCGLemc
        aclsMARSSIMSampleDesignCopy.Sigma = Sigma
        aclsMARSSIMSampleDesignCopy.StatisticalTest = StatisticalTest
        aclsMARSSIMSampleDesignCopy.SiteBoundaries.EastingMaximum = SiteBoundaries.EastingMaximum
        aclsMARSSIMSampleDesignCopy.SiteBoundaries.EastingMinimum = SiteBoundaries.EastingMinimum
        aclsMARSSIMSampleDesignCopy.SiteBoundaries.NorthingMaximum = SiteBoundaries.NorthingMaximum
        aclsMARSSIMSampleDesignCopy.SiteBoundaries.NorthingMinimum = SiteBoundaries.NorthingMinimum
        aclsMARSSIMSampleDesignCopy.SiteBoundaries.VerticalMaximum = SiteBoundaries.VerticalMaximum
        aclsMARSSIMSampleDesignCopy.SiteBoundaries.VerticalMinimum = SiteBoundaries.VerticalMinimum
        aclsMARSSIMSampleDesignCopy.Units = Units
        aclsMARSSIMSampleDesignCopy.InstrumentRad = InstrumentRad
        aclsMARSSIMSampleDesignCopy.InstrumentType = InstrumentType
        aclsMARSSIMSampleDesignCopy.GridArea = GridArea
        aclsMARSSIMSampleDesignCopy.GridAreaUsed = GridAreaUsed
        aclsMARSSIMSampleDesignCopy.SurveyArea = SurveyArea
        aclsMARSSIMSampleDesignCopy.AlternativeNumberOfSamples = AlternativeNumberOfSamples
        aclsMARSSIMSampleDesignCopy.OriginalNumberOfSamples = OriginalNumberOfSamples
        aclsMARSSIMSampleDesignCopy.SADAFile = SADAFile
        ' Goes through the PolygonLevel setter, which also rewrites the copy's PolygonLevelName
        ' from the object, or to an empty string when it is Nothing. This overrides the name
        ' copied earlier.
        If PolygonLevel Is Nothing Then
            aclsMARSSIMSampleDesignCopy.PolygonLevel = Nothing
        Else
            aclsMARSSIMSampleDesignCopy.PolygonLevel = PolygonLevel
        End If
        aclsMARSSIMSampleDesignCopy.LayerDesign = LayerDesign
        ' Coordinates are copied only when there are samples and the easting array exists;
        ' otherwise the copy keeps whatever arrays and count it had.
        If mlNumberOfSamples > 0 Then
            If Not IsNothing(mdEasting) Then
                aclsMARSSIMSampleDesignCopy.SetSampleDesign(mlNumberOfSamples, mdEasting, mdNorthing, mdDepth)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Copies slots 1 to alNumberOfSamples from the caller's arrays into new arrays owned by this
    ''' design. Later changes to the caller's arrays therefore do not reach it. The caller's arrays
    ''' need at least alNumberOfSamples + 1 slots.
    ''' </summary>
    Public Sub SetSampleDesign(ByRef alNumberOfSamples As Integer, ByRef adEasting() As Double, ByRef adNorthing() As Double, ByRef adDepth() As Double)
        Dim llIndex As Integer
        ReDim mdEasting(alNumberOfSamples), mdNorthing(alNumberOfSamples), mdDepth(alNumberOfSamples)
        mlNumberOfSamples = alNumberOfSamples
        For llIndex = 1 To alNumberOfSamples
            mdEasting(llIndex) = adEasting(llIndex)
            mdNorthing(llIndex) = adNorthing(llIndex)
            mdDepth(llIndex) = adDepth(llIndex)
        Next llIndex
    End Sub
    Sub New()
        Dim lclsSADAConstants As New clsSADAConstants
        mlStatisticalTest = 1
        mlClass = 0
        ' Created here so that Clone can write extent values into a new design's SiteBoundaries
        ' right after construction.
        mclsSiteBoundaries = New clsDataSpatialExtent
        lclsSADAConstants = Nothing
    End Sub


End Class
