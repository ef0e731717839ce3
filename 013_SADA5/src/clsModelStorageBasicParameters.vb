''' <summary>
''' Describes one stored model result: its name, chemical id, data subtype, grid definition, layer
''' design name and layers, and some flags. It writes itself to and removes itself from a DAO
''' database through a clsModelResultDatabaseSupport object. The constructor creates that object,
''' and every database method here goes through it, so assigning ModelResultDatabaseSupport
''' redirects all of them. CreateAndStoreModelBasicParameters fills the fields, makes sure a
''' matching layer design exists, then stores the grid and the basic parameters row.
''' CompleteCopyOfBasicParametersGridsAndLayersIncludingDatabaseTables builds a renamed copy and
''' stores it the same way. A data subtype of GeospatialSimulation sends each store or delete to the
''' simulation-table variant, and any other subtype to the model-results variant.
''' </summary>
Public Class clsModelStorageBasicParameters
    Private mcolLayers As colLayer
    Private msLayerName As String
    Private mclsGridDefinition As clsGridDefinition
    Private msModelResultsName As String
    Private mlDataSubType As Integer
    Private mclsModelResultDatabaseSupport As clsModelResultDatabaseSupport

    Private mlChemicalId As Integer

    Private mbIsATemporaryResult As Boolean
    'used for simple spatial results
    '0=old 1=current
    Private mbCurrentElevationChoice As Boolean
    Private mlNumberOfSimulations As Integer
    ''' <summary>
    ''' Copies every value field into a new instance and copies the layers and grid with their own
    ''' Clone methods. The database support object is not copied: the new instance keeps the one its
    ''' own constructor created.
    ''' </summary>
    Public Function Clone() As clsModelStorageBasicParameters
        Dim lModelResults As clsModelStorageBasicParameters

        lModelResults = New clsModelStorageBasicParameters

        lModelResults.DataSubType = Me.DataSubType
        lModelResults.Layers = mcolLayers.Clone
        lModelResults.LayerName = Me.LayerName
        lModelResults.GridDefinition = Me.GridDefinition.Clone

        lModelResults.ModelResultsName = Me.ModelResultsName

        lModelResults.ChemicalId = Me.ChemicalId
        lModelResults.IsATemporaryResult = Me.IsATemporaryResult
        lModelResults.CurrentElevationChoice = Me.CurrentElevationChoice
        lModelResults.NumberOfSimulations = Me.NumberOfSimulations

        Clone = lModelResults
    End Function

    Public Property NumberOfSimulations() As Integer
        Get
            NumberOfSimulations = mlNumberOfSimulations
        End Get
        Set(ByVal lValueIn As Integer)
            mlNumberOfSimulations = lValueIn
        End Set
    End Property


    Public Property CurrentElevationChoice() As Boolean
        Get
            CurrentElevationChoice = mbCurrentElevationChoice
        End Get
        Set(ByVal lValueIn As Boolean)
            mbCurrentElevationChoice = lValueIn
        End Set
    End Property

    Public Property DataSubType() As Integer
        Get
            DataSubType = mlDataSubType
        End Get
        Set(ByVal lValueIn As Integer)
            mlDataSubType = lValueIn
        End Set
    End Property

    Public Property IsATemporaryResult() As Boolean
        Get
            IsATemporaryResult = mbIsATemporaryResult
        End Get
        Set(ByVal lValueIn As Boolean)
            mbIsATemporaryResult = lValueIn
        End Set
    End Property

    ''' <summary>
    ''' Deletes only this result's basic parameters row. The table is chosen by DataSubType. The
    ''' grid and the layer table are removed by the separate methods below.
    ''' </summary>
    Public Sub DeleteMyselfFromDatabase(ByRef adbDatabase As DAO.Database, ByRef aclsSADAConstants As clsSADAConstants)


        If Me.DataSubType = clsDataSubTypes.GeospatialSimulation Then
            mclsModelResultDatabaseSupport.DeleteSimulationResultsFromABasicParametersTable(adbDatabase, Me)
        Else
            mclsModelResultDatabaseSupport.DeleteModelResultsFromABasicParametersTable(adbDatabase, Me)
        End If


    End Sub
    ''' <summary>
    ''' Removes the grid that was stored under ModelResultsName in the model-results grid table. A
    ''' new constants object supplies that table's name.
    ''' </summary>
    Public Sub DeleteMyGridFromDatabase(ByRef adbDatabase As DAO.Database)
        Dim lclsSADAConstants As New clsSADAConstants

        mclsModelResultDatabaseSupport.DeleteAGridDefinitionInAStandardGridTableFormat(adbDatabase, lclsSADAConstants.ModelResultsGrideTableName, Me.ModelResultsName)

        lclsSADAConstants = Nothing


    End Sub


    ''' <summary>
    ''' Drops the database table named by LayerName.
    ''' </summary>
    Public Sub DeleteMyLayerTableFromDatabase(ByRef adbSADAFile As DAO.Database)
        mclsModelResultDatabaseSupport.DeleteALayerTableFromDatabase(adbSADAFile, Me.LayerName)
    End Sub

    Public Sub DeleteMyResultsFromStoredResultsTable(ByRef adbSADAFile As DAO.Database)
        mclsModelResultDatabaseSupport.DeleteMyResultsFromStoredResultsTable(adbSADAFile, Me)
    End Sub


    ''' <summary>
    ''' Returns a copy of this result keyed to asNewModelName and alNewChemicalID, with its own new
    ''' layer design. It writes the copy's basic parameters row and grid to adbDatabase. Me itself
    ''' is left unchanged, and the copy keeps Me's data subtype, flags and simulation count.
    ''' </summary>
    Public Function CompleteCopyOfBasicParametersGridsAndLayersIncludingDatabaseTables(ByRef adbDatabase As DAO.Database, ByRef acolLayerDesigns As colLayerDesigns, ByRef asNewModelName As String, ByRef alNewChemicalID As Integer, ByVal aclsErrorReport As clsErrorReport) As clsModelStorageBasicParameters
        Dim lclsSADAConstants As New clsSADAConstants

        Dim lclsModelResults As clsModelStorageBasicParameters
        Dim lsNewResultNameNewLayerTimeStamp As String

        Dim lclsLayerDesign As clsLayerDesign


        lclsModelResults = Me.Clone

        lclsModelResults.ChemicalId = alNewChemicalID
        lclsModelResults.ModelResultsName = asNewModelName

        ' Adding the time-stamp name to the new model name gives the copy a layer design name that
        ' differs from Me.LayerName. As a result, the copy gets its own cloned and locked design
        ' instead of pointing at the original's.
        lsNewResultNameNewLayerTimeStamp = asNewModelName & AValidLayerTimeStampName()
        acolLayerDesigns.CloneExistingLayerDesignThenLockTheNewLayerDesignAndAddItToThisCollection(Me.LayerName, lsNewResultNameNewLayerTimeStamp, asNewModelName)

        lclsModelResults.LayerName = lsNewResultNameNewLayerTimeStamp
        ' Replaces the layers copied by Clone with those of the new design, so the copy's Layers
        ' match the design its LayerName names.
        lclsModelResults.Layers = acolLayerDesigns.Item(lsNewResultNameNewLayerTimeStamp).Layers

        ' Makes the new design visible in lists, captioned with the new model name rather than the
        ' time-stamped key.
        acolLayerDesigns.Item(lsNewResultNameNewLayerTimeStamp).HideFromList = False
        acolLayerDesigns.Item(lsNewResultNameNewLayerTimeStamp).Caption = asNewModelName

        If Me.DataSubType = clsDataSubTypes.GeospatialSimulation Then
            mclsModelResultDatabaseSupport.StoreSimulationResultsInBasicParametersTable(adbDatabase, lclsModelResults, aclsErrorReport)
        Else
            mclsModelResultDatabaseSupport.StoreModelResultsInBasicParametersTable(adbDatabase, lclsModelResults, aclsErrorReport)
        End If

        ' The grid is keyed by the new model name, so DeleteMyGridFromDatabase called on the copy
        ' finds it through the copy's ModelResultsName.
        mclsModelResultDatabaseSupport.StoreAGridDefinitionInAStandardGridTableFormat(adbDatabase, lclsModelResults.GridDefinition, lclsSADAConstants.ModelResultsGrideTableName, asNewModelName, aclsErrorReport)

        lclsSADAConstants = Nothing

        CompleteCopyOfBasicParametersGridsAndLayersIncludingDatabaseTables = lclsModelResults

    End Function

    Public Property ModelResultDatabaseSupport() As clsModelResultDatabaseSupport
        Get
            ModelResultDatabaseSupport = mclsModelResultDatabaseSupport
        End Get
        Set(ByVal lValueIn As clsModelResultDatabaseSupport)
            mclsModelResultDatabaseSupport = lValueIn
        End Set
    End Property

    Public Property ChemicalId() As Integer
        Get
            ChemicalId = mlChemicalId
        End Get
        Set(ByVal lValueIn As Integer)
            mlChemicalId = lValueIn
        End Set
    End Property

    ''' <summary>
    ''' Fills this object from the arguments, ensures a layer design exists for it, then stores its
    ''' grid and its basic parameters row. Failures are returned through aclsErrorReport: on any
    ''' failure it is replaced by a report whose ErrorID is not 0, and otherwise the caller's report
    ''' is left untouched.
    ''' </summary>
    Public Sub CreateAndStoreModelBasicParameters(ByRef adbDatabase As DAO.Database, ByRef alChemicalID As Integer, ByRef alDataSubtype As Integer, ByRef aclsGridDefinition As clsGridDefinition, ByRef asModelResultName As String, ByRef acolLayerDesigns As colLayerDesigns, ByRef aclsErrorReport As clsErrorReport, ByRef abUseTheLayerISent As Boolean, ByRef asThisIsTheLayerNameIAmSendingYou As String, ByRef abCopyandLockTheLayer As Boolean)
        Dim lclsSADAConstants As New clsSADAConstants
        Dim lclsErrorReport As clsErrorReport

        Dim lLayerName As String

        On Error GoTo errorhandler


        ' Works on a clone whose location has this method's name appended. The caller's report is
        ' therefore replaced only when something fails.
        lclsErrorReport = aclsErrorReport.Clone
        lclsErrorReport.ErrorLocation = lclsErrorReport.ErrorLocation & "\CreateAndStoreModelBasicParameters"
        lclsErrorReport.ErrorID = 0
        lclsErrorReport.ErrorDescription = ""

        'store the grid...
        'the same one can be in the database more than once
        'it  will not store a grid identical to an existing grid in the database
        'so this is safe
        mclsGridDefinition = aclsGridDefinition.Clone

        mlChemicalId = alChemicalID

        Dim lclsLayerDesign As clsLayerDesign

        ' The caller either names the layer design to use or lets one be built from the result
        ' name plus a time-stamp name.
        If abUseTheLayerISent Then
            lLayerName = asThisIsTheLayerNameIAmSendingYou
            ' If a design with that name already exists it is reused unchanged. Otherwise a new
            ' one is cloned, locked, made visible and captioned with the result name.
            If acolLayerDesigns.LayerDesignNameAlreadyExists(lLayerName) Then
            Else

                With acolLayerDesigns
                    ' The new design is always cloned from the collection's current layer design,
                    ' whatever its name.
                    lclsLayerDesign = .CurrentLayerDesign
                    acolLayerDesigns.CloneExistingLayerDesignThenLockTheNewLayerDesignAndAddItToThisCollection(lclsLayerDesign.Name, lLayerName, asModelResultName)

                    acolLayerDesigns.Item(lLayerName).HideFromList = False
                    acolLayerDesigns.Item(lLayerName).Caption = asModelResultName

                End With
            End If
        Else

            ' Here the design name is asModelResultName followed by the time-stamp name, so
            ' repeated calls with the same result name can still give different designs.
            lLayerName = asModelResultName & AValidLayerTimeStampName()
            If acolLayerDesigns.LayerDesignNameAlreadyExists(lLayerName) Then
            Else

                With acolLayerDesigns
                    lclsLayerDesign = .CurrentLayerDesign
                    acolLayerDesigns.CloneExistingLayerDesignThenLockTheNewLayerDesignAndAddItToThisCollection(lclsLayerDesign.Name, lLayerName, asModelResultName)
                    acolLayerDesigns.Item(lLayerName).HideFromList = False
                    acolLayerDesigns.Item(lLayerName).Caption = asModelResultName

                End With
            End If

        End If


        ' After either branch a design named lLayerName is in the collection, so this lookup finds
        ' it. The object's layers and layer name come from that design.
        mcolLayers = acolLayerDesigns.Item(lLayerName).Layers
        'fill in the name as stored
        msLayerName = lLayerName


        ' The grid is stored before the basic parameters row and keyed by the result name, which
        ' is also assigned to msModelResultsName just below.
        mclsModelResultDatabaseSupport.StoreAGridDefinitionInAStandardGridTableFormat(adbDatabase, aclsGridDefinition, lclsSADAConstants.ModelResultsGrideTableName, asModelResultName, lclsErrorReport)
        'fill in the name of the my grid
        msModelResultsName = asModelResultName

        mlChemicalId = alChemicalID
        mlDataSubType = alDataSubtype

        ' A grid-store failure stops the method before any basic parameters row is written, and
        ' the error is passed back to the caller.
        If lclsErrorReport.ErrorID <> 0 Then
            aclsErrorReport = lclsErrorReport.Clone
            Exit Sub
        End If


        ' Me is passed so the row is built from the fields set above. Those assignments must
        ' therefore come before this call.
        If alDataSubtype = clsDataSubTypes.GeospatialSimulation Then
            mclsModelResultDatabaseSupport.StoreSimulationResultsInBasicParametersTable(adbDatabase, Me, lclsErrorReport)
        Else
            mclsModelResultDatabaseSupport.StoreModelResultsInBasicParametersTable(adbDatabase, Me, lclsErrorReport)
        End If


        If lclsErrorReport.ErrorID <> 0 Then
            aclsErrorReport = lclsErrorReport.Clone
            Exit Sub
        End If


        lclsSADAConstants = Nothing

        Exit Sub

' Any runtime error in the method ends here. A message box is shown, and the caller gets a report
' with ErrorID -1 and the error's description.
errorhandler:
        MsgBox("An error occured (" & Err.Description & ") while processing your model results.")
        lclsErrorReport.ErrorDescription = Err.Description
        lclsErrorReport.ErrorID = -1
        aclsErrorReport = lclsErrorReport.Clone


    End Sub
    Public Property ModelResultsName() As String
        Get
            ModelResultsName = msModelResultsName
        End Get
        Set(ByVal lValueIn As String)
            msModelResultsName = lValueIn
        End Set
    End Property
    Public Property GridDefinition() As clsGridDefinition
        Get
            GridDefinition = mclsGridDefinition
        End Get
        Set(ByVal lValueIn As clsGridDefinition)
            mclsGridDefinition = lValueIn
        End Set
    End Property
    Public Property LayerName() As String
        Get
            LayerName = msLayerName
        End Get
        Set(ByVal lValueIn As String)
            msLayerName = lValueIn
        End Set
    End Property
    Public Property Layers() As colLayer
        Get
            Layers = mcolLayers
        End Get
        Set(ByVal lValueIn As colLayer)
            mcolLayers = lValueIn
        End Set
    End Property
    ''' <summary>
    ''' Gives a fresh instance a support object, empty layers and an empty grid. This lets Clone and
    ''' the database methods run without first assigning them.
    ''' </summary>
    Sub New()
        mclsModelResultDatabaseSupport = New clsModelResultDatabaseSupport

        mclsModelResultDatabaseSupport = New clsModelResultDatabaseSupport
        mcolLayers = New colLayer
        mclsGridDefinition = New clsGridDefinition

    End Sub
End Class
