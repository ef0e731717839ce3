' Keyed collection wrappers for the rest of the program, holding space definitions, simulation
' results, simple spatial model results, rose parameter sets, results, result documentation and
' polygons. Each class keeps a private VB Collection that its constructor creates. Items are
' added, looked up and removed by a string key taken from the item, such as a name, a model
' results name, a chemical id as text, or a picture key. The inner collection's enumerator is
' exposed so callers can use For Each. The two simulation-result collections can be filled from a
' DAO database, reading each item's basic parameters first, then its grid definition, then its
' layers from a passed layer-design collection. Name lists come back in arrays filled from index 1
' upward, and several lookups swallow errors so that a missing key yields Nothing.
Option Strict Off
Option Explicit On
''' <summary>
''' Space definitions keyed by their Name, so two definitions with the same Name cannot both be
''' held.
''' </summary>
Public Class colSpaceDefinitions
	Implements IEnumerable
	Dim mCol As Collection
	''' <summary>
	''' Stores the caller's object itself under its Name and hands the same reference back; adding a
	''' second definition with an existing Name raises an error from Collection.Add.
	''' </summary>
	Public Function AddExistingSpaceDefinition(ByRef aclsSpaceDefinition As clsSpaceDefinition) As clsSpaceDefinition
		mCol.Add(aclsSpaceDefinition, aclsSpaceDefinition.Name)
		AddExistingSpaceDefinition = aclsSpaceDefinition
	End Function
	''' <summary>
	''' Looks up by Name only; there is no error handler here, so an unknown name raises an error to
	''' the caller.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal asName As String) As clsSpaceDefinition
		Get 
			Item = mCol.Item((asName))
		End Get 
	End Property
	Public ReadOnly Property Count() As Integer
		Get 
			Count = mCol.Count
		End Get 
	End Property
	Public Function [GetEnumerator]() As IEnumerator Implements IEnumerable.GetEnumerator
		[GetEnumerator] = mCol.GetEnumerator
	End Function
	''' <summary>
	''' Gives the same value as Count, offered as a method.
	''' </summary>
	Public Function NumberOfSpaceDefinitions() As Integer
		NumberOfSpaceDefinitions = mCol.Count
	End Function
	Public Sub Remove(ByRef asName As String)
		mCol.Remove(asName)
	End Sub
	''' <summary>
	''' Returns names in a 1-based array: ReDim to Count gives bounds 0..Count, and the loop fills
	''' 1..Count, so with three definitions the names land in elements 1, 2 and 3 and element 0
	''' stays empty.
	''' </summary>
	Public Sub SpaceDefinitionNames(ByRef asSpaceDefinitionNames() As String)
		Dim lnCount As Integer
		Dim aclsSpaceDefinition As clsSpaceDefinition
		' Any previous contents of the caller's array are discarded here because there is no
		' Preserve.
		ReDim asSpaceDefinitionNames(mCol.Count)
		For Each aclsSpaceDefinition In mCol
			lnCount = lnCount + 1
			asSpaceDefinitionNames(lnCount) = aclsSpaceDefinition.Name
		Next aclsSpaceDefinition
	End Sub
	Private Sub Class_Initialize_Renamed()
		mCol = New Collection
	End Sub
	''' <summary>
	''' The Collection must exist before any member is called, so construction routes through the
	''' initializer.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
End Class
''' <summary>
''' Simulation results keyed by ModelResultsName, plus a remembered current result that callers
''' select by name.
''' </summary>
Public Class colSimulationResults
	Implements IEnumerable
	Dim mCol As Collection
	''' <summary>
	''' Holds the result last chosen by SetCurrentSimulationResults; it stays Nothing until a lookup
	''' succeeds.
	''' </summary>
	Dim mclsCurrentSimulationResult As clsSimulationResult
	''' <summary>
	''' Selects the current result by model results name. Under Resume Next a missing name makes the
	''' Item call fail before the assignment happens, so the previously selected result is kept
	''' unchanged.
	''' </summary>
	Public Sub SetCurrentSimulationResults(ByVal asName As String)
		On Error Resume Next
		mclsCurrentSimulationResult = mCol.Item((asName))
	End Sub
	Public ReadOnly Property CurrentSimulationResult() As clsSimulationResult
		Get 

            If mclsCurrentSimulationResult Is Nothing Then
                CurrentSimulationResult = Nothing
            Else
                CurrentSimulationResult = mclsCurrentSimulationResult
            End If

		End Get 
	End Property
	''' <summary>
	''' Lists every result's ModelResultsName in 1-based order. The array grows by one with ReDim
	''' Preserve per item, so three results give bounds 0..3 with names in 1..3.
	''' </summary>
	Public Sub ReturnListOfResultNames(ByRef asNames() As String)
		Dim lnCount As Integer
		Dim aclsSimulationResult As clsSimulationResult
		
		' Starting from Nothing means that an empty collection returns Nothing rather than an
		' empty array, so callers must check for Nothing before taking UBound.
		asNames = Nothing
		For Each aclsSimulationResult In mCol
			lnCount = lnCount + 1
			ReDim Preserve asNames(lnCount)
			asNames(lnCount) = aclsSimulationResult.BasicParameters.ModelResultsName
		Next aclsSimulationResult
	End Sub
    ''' <summary>
    ''' Same 1-based list, but only for results whose ChemicalId equals the passed id and which are
    ''' not flagged temporary; if nothing qualifies the array is left as Nothing.
    ''' </summary>
    Public Sub ReturnListOfResultNamesForAGivenChemicalID(ByRef asNames() As String, ByRef alChemicalId As Integer)
		Dim lnCount As Integer
		Dim aclsSimulationResult As clsSimulationResult
		
		asNames = Nothing
		For Each aclsSimulationResult In mCol
            If aclsSimulationResult.BasicParameters.ChemicalId = alChemicalId Then
                'Assume that we only reportback non temporary simulations
                If Not aclsSimulationResult.BasicParameters.IsATemporaryResult Then
                    lnCount = lnCount + 1
                    ReDim Preserve asNames(lnCount)
                    asNames(lnCount) = aclsSimulationResult.BasicParameters.ModelResultsName
                End If
            End If
        Next aclsSimulationResult
    End Sub
    ''' <summary>
    ''' Deletes the numbered output files of every held result. For a result named Run with
    ''' NumberOfSimulations 2, it removes Run1.out and Run2.out.
    ''' </summary>
    Public Sub CleanUpTheWorkingDirectoryForSimulationResults()
        On Error Resume Next
        ' Clean-up directory location of unwanted files storing SADA generated
        ' simulation results
        GotoApplicationDirectory()
		Dim loSimulationResult As clsSimulationResult
        Dim iLoopIndex As Integer, iLoopMax As Integer
        For Each loSimulationResult In mCol
            ' A result with zero simulations runs no iterations, so nothing is deleted for it.
            For iLoopIndex = 1 To loSimulationResult.BasicParameters.NumberOfSimulations
                ' Kill is given a relative name, so it resolves against the current directory at
                ' call time; missing or locked files raise errors that Resume Next skips.
                Kill(loSimulationResult.BasicParameters.ModelResultsName & CStr(iLoopIndex) & ".out")
            Next iLoopIndex
        Next loSimulationResult
        ' Clears any error left from a failed Kill so the caller does not see it.
        Err.Number = 0
    End Sub
    ''' <summary>
    ''' Adds one result per entry in the database's simulation list, and each result is filled in a
    ''' fixed order. The basic parameters are read first because the layer lookup and the grid
    ''' recall both use LayerName and ModelResultsName, which come from that read.
    ''' </summary>
    Public Sub BuildCollectionOfSimulationResults(ByRef adbDatabase As DAO.Database, ByRef acolLayerDesigns As colLayerDesigns)
        ' Purpose
        '   Populate the collection with all of the different simulation results
        '   stored and referenced in this database of past simulation activity

        Dim lnCount As Integer
		Dim vaSimulationResultsList() As String
        Dim aclsSimulationResult As clsSimulationResult
        Dim aclsErrorReport As New clsErrorReport
        Dim aclsSADAConstants As New clsSADAConstants
        Dim loDB As New clsModelResultDatabaseSupport
        Dim lnNumberOfSimulationResultsInDatabase As Integer

        ' From here on every failure is skipped. A failed read, an unknown layer name or a
        ' duplicate key silently leaves that entry incomplete or unadded, and the loop moves on.
        On Error Resume Next
        ' Go to the database and extract the list of simulations stored there
        loDB.ReadTheListOfSimulationResultsFromABasicParametersTable(adbDatabase, vaSimulationResultsList, aclsErrorReport)
        ' If the read left the list unassigned, UBound fails and the count keeps its default 0, so
        ' nothing is added; entries are taken from 1..UBound and element 0 is ignored.
        lnNumberOfSimulationResultsInDatabase = UBound(vaSimulationResultsList)
        If lnNumberOfSimulationResultsInDatabase > 0 Then
            For lnCount = 1 To lnNumberOfSimulationResultsInDatabase
                ' A fresh object is needed for each entry, otherwise every key would refer to the
                ' same instance.
                aclsSimulationResult = New clsSimulationResult
                ' Read in all simulation data
                aclsSimulationResult.BasicParameters.ModelResultDatabaseSupport.ReadSimulationResultsInBasicParametersTable(adbDatabase, aclsSimulationResult.BasicParameters, vaSimulationResultsList(lnCount), aclsErrorReport)
                ' Copies the simulation count from the basic parameters onto the result itself.
                aclsSimulationResult.NumberOfSimulations = aclsSimulationResult.BasicParameters.NumberOfSimulations
                ' The layers are shared from the matching layer design in the passed collection,
                ' looked up by the result's LayerName.
                aclsSimulationResult.BasicParameters.Layers = acolLayerDesigns.Item(aclsSimulationResult.BasicParameters.LayerName).Layers
                ' Read in the grid definition data table but don't do any calculation, spatial
                ' linkage, or anything else at this point
                Call aclsSimulationResult.BasicParameters.ModelResultDatabaseSupport.RecallAGridDefinitionFromAStandardGridTableFormat(adbDatabase, aclsSimulationResult.BasicParameters.GridDefinition, aclsSADAConstants.ModelResultsGrideTableName, aclsSimulationResult.BasicParameters.ModelResultsName, aclsErrorReport)
                ' Keyed by ModelResultsName, the same key that Item and
                ' SetCurrentSimulationResults look up.
                Call mCol.Add(aclsSimulationResult, aclsSimulationResult.BasicParameters.ModelResultsName)
            Next lnCount
        End If

        ' Prepare to leave
        aclsSADAConstants = Nothing
    End Sub
    ''' <summary>
    ''' Adds a result keyed by its ModelResultsName. At most one result named TemporarySimulation is
    ''' kept: a new temporary result replaces the old one instead of failing on a duplicate key.
    ''' </summary>
    Public Sub Add(ByRef aclsSimulationResult As clsSimulationResult)
        Dim loSADAConstants As New clsSADAConstants
        ' Purpose:
        '   Add a particular simulation result to the collection accounting
        '   for details of the item precidence logic

        ' Take care of precidence logic
        If aclsSimulationResult.BasicParameters.ModelResultsName = "TemporarySimulation" Then
            ' If we are adding a temporary simulation results to the collection, there
            ' is no reason to keep any prior temporary simulation results around

            ' Any errors?  Not important.  
            On Error Resume Next
            ' Fails harmlessly when no temporary result is present yet.
            mCol.Remove("TemporarySimulation")
        End If
        mCol.Add(aclsSimulationResult, aclsSimulationResult.BasicParameters.ModelResultsName)
        loSADAConstants = Nothing
    End Sub
    Default Public ReadOnly Property Item(ByVal asModelResultsName As String) As clsSimulationResult
		Get 
			' Find a simulation stored in this collection of results 
			' using the simulations naming convention
			Dim lclsSimulationResult As clsSimulationResult = Nothing
			
            ' An unknown name makes the lookup fail, and the error check below turns that into
            ' Nothing instead of an exception.
            On Error Resume Next
            lclsSimulationResult = mCol.Item(asModelResultsName)
            If Err.Number <> 0 Then lclsSimulationResult = Nothing
            Item = lclsSimulationResult
			
        End Get
    End Property
	Public ReadOnly Property Count() As Integer
		Get 
			Count = mCol.Count
		End Get 
	End Property
	Public Function [GetEnumerator]() As IEnumerator Implements IEnumerable.GetEnumerator
		[GetEnumerator] = mCol.GetEnumerator
	End Function
	''' <summary>
	''' Accepts either a 1-based position or a key, as Collection.Remove does.
	''' </summary>
	Public Sub Remove(ByRef vntIndexKey As Object)
		mCol.Remove(vntIndexKey)
	End Sub
	Public Sub New()
		MyBase.New()
		'creates the collection when this class is created
		mCol = New Collection
	End Sub
End Class
''' <summary>
''' Simple spatial model results keyed by their chemical id converted to text, so the collection
''' holds at most one result per chemical id.
''' </summary>
Public Class colSimpleSpatialModelResults
    Implements IEnumerable
    Dim mCol As Collection
    ''' <summary>
    ''' Returns two parallel 1-based arrays, so element n of the names matches element n of the ids.
    ''' Two results give bounds 0..2 in both arrays.
    ''' </summary>
    Public Sub ReturnListOfResultNames(ByRef asNames() As String, ByRef alChemicalIDs() As Integer)
        ' Purpose
        '   Return the list of SimpleSpatialModel results
        Dim lnCount As Integer
        Dim aclsSimpleSpatialModelResult As clsSimpleSpatialModelResult

        ' Erase empties both output arrays first, so an empty collection returns them with no
        ' elements assigned.
        Erase asNames
        Erase alChemicalIDs
        For Each aclsSimpleSpatialModelResult In mCol
            lnCount = lnCount + 1
            ReDim Preserve asNames(lnCount)
            ReDim Preserve alChemicalIDs(lnCount)
            asNames(lnCount) = aclsSimpleSpatialModelResult.BasicParameters.ModelResultsName
            alChemicalIDs(lnCount) = aclsSimpleSpatialModelResult.BasicParameters.ChemicalId
        Next aclsSimpleSpatialModelResult
	End Sub
	''' <summary>
	''' Scans by ModelResultsName rather than by key, because the key is the chemical id; it returns
	''' True on the first match.
	''' </summary>
	Public Function CheckForNewModelNameAlreadyInCollection(ByRef asCandidateName As String) As Boolean
		Dim aclsSimpleSpatialModelResults As clsSimpleSpatialModelResult
		
		CheckForNewModelNameAlreadyInCollection = False
		
		' Step thru the collection of you-know-whats and see if there is one with
		' this model name
		For Each aclsSimpleSpatialModelResults In mCol
			If StrComp(asCandidateName, aclsSimpleSpatialModelResults.BasicParameters.ModelResultsName) = 0 Then
				' A match!
				CheckForNewModelNameAlreadyInCollection = True
				Exit For
			End If
		Next aclsSimpleSpatialModelResults
		
	End Function
    ''' <summary>
    ''' Sets asName to the ModelResultsName of the result with this chemical id. Because Add keys
    ''' each item by chemical id, normally at most one matches; if none does, asName keeps whatever
    ''' the caller passed in.
    ''' </summary>
    Public Sub ReturnResultNameForGivenChemicalID(ByRef alChemicalID As Integer, ByRef asName As String)
        ' Purpose:
        '   Return the name of a simple polygonal result 
        ' Inputs:
        '   The routine accepts the chemical ID for result.
        ' Outputs:
        '   The name of the surface linked to the chemical id
        '

        Dim aclsSimpleSpatialModelResult As clsSimpleSpatialModelResult

        ' The loop runs to the end without exiting, so if several items share the id the last one
        ' in enumeration order wins.
        For Each aclsSimpleSpatialModelResult In mCol
            If aclsSimpleSpatialModelResult.BasicParameters.ChemicalId = alChemicalID Then
                asName = aclsSimpleSpatialModelResult.BasicParameters.ModelResultsName
            End If
        Next aclsSimpleSpatialModelResult
    End Sub
    ''' <summary>
    ''' Same lookup, and it also reports the name for display when the matching result is not
    ''' temporary. If the match is temporary, asNonTemporaryNamesForDisplayToUse is left as the
    ''' caller supplied it.
    ''' </summary>
    Public Sub ReturnResultNameForGivenChemicalID(ByRef alChemicalID As Integer, ByRef asName As String, ByRef asNonTemporaryNamesForDisplayToUse As String)
        ' Purpose:
        '   Return the name of a simple polygonal result 
        ' Inputs:
        '   The routine accepts the chemical ID for result.
        ' Outputs:
        '   The name of the surface linked to the chemical id and the name of
        '   the non temporary surface linked to it
        '
        Dim aclsSimpleSpatialModelResult As clsSimpleSpatialModelResult
        Dim lnFound As Integer, lnTrueIndex As Integer

        lnFound = 0
        lnTrueIndex = 0
        For Each aclsSimpleSpatialModelResult In mCol
            If aclsSimpleSpatialModelResult.BasicParameters.ChemicalId = alChemicalID Then
                asName = aclsSimpleSpatialModelResult.BasicParameters.ModelResultsName
                If Not aclsSimpleSpatialModelResult.BasicParameters.IsATemporaryResult Then asNonTemporaryNamesForDisplayToUse = aclsSimpleSpatialModelResult.BasicParameters.ModelResultsName
            End If
        Next aclsSimpleSpatialModelResult
    End Sub
    ''' <summary>
    ''' Builds one result per chemical id in elements 1..UBound of the passed array. Each result is
    ''' filled by reading its basic parameters for that id, then recalling its grid by the
    ''' ModelResultsName just read, then attaching the layers of the layer design named by
    ''' LayerName.
    ''' </summary>
    Public Sub BuildCollectionOfSimpleSpatialModelResults(ByRef adbDatabase As DAO.Database, ByRef alChemicalIDs() As Integer, ByRef acolLayerDesigns As colLayerDesigns)
        ' Purpose:
        '   Given a list of Simple Polygonal Results in an Array, add details of the set to the
        '   passed collection of simple polygonal results

        Dim lnCount As Integer
        Dim aclsSimpleSpatialModelResult As clsSimpleSpatialModelResult
        Dim aclsErrorReport As New clsErrorReport
        Dim aclsSADAConstants As New clsSADAConstants
        Dim lnNumberOfSimpleSpatialModelResultsInDatabase As Integer
        
        
        ' With errors skipped, an unassigned id array leaves the count at 0, and a duplicate id or
        ' a failed read only affects that one entry.
        On Error Resume Next
        lnNumberOfSimpleSpatialModelResultsInDatabase = UBound(alChemicalIDs)
        If lnNumberOfSimpleSpatialModelResultsInDatabase > 0 Then
            For lnCount = 1 To lnNumberOfSimpleSpatialModelResultsInDatabase
                ' Read in all simulation data
                aclsSimpleSpatialModelResult = New clsSimpleSpatialModelResult
                aclsSimpleSpatialModelResult.BasicParameters.ModelResultDatabaseSupport.ReadModelResultsInBasicParametersTable(adbDatabase, aclsSimpleSpatialModelResult.BasicParameters, alChemicalIDs(lnCount), aclsErrorReport)
                Call aclsSimpleSpatialModelResult.BasicParameters.ModelResultDatabaseSupport.RecallAGridDefinitionFromAStandardGridTableFormat(adbDatabase, aclsSimpleSpatialModelResult.BasicParameters.GridDefinition, aclsSADAConstants.ModelResultsGrideTableName, aclsSimpleSpatialModelResult.BasicParameters.ModelResultsName, aclsErrorReport)
                aclsSimpleSpatialModelResult.BasicParameters.Layers = acolLayerDesigns.Item(aclsSimpleSpatialModelResult.BasicParameters.LayerName).Layers
                ' Adding goes through Me.Add so the item is keyed by chemical id, as Item and
                ' Remove expect.
                Call Me.Add(aclsSimpleSpatialModelResult)
            Next lnCount
        End If
        aclsSADAConstants = Nothing

    End Sub
    Public Sub Add(ByRef aclsSimpleSpatialModelResult As clsSimpleSpatialModelResult)
        ' The integer id becomes the text key: id 12 is stored under "12". A second result with
        ' the same id raises an error from Collection.Add.
        Call mCol.Add(aclsSimpleSpatialModelResult, CStr(aclsSimpleSpatialModelResult.BasicParameters.ChemicalId))
    End Sub
    ''' <summary>
    ''' Converts the id to the same text key used by Add. With Resume Next, a missing id leaves the
    ''' property at its default, Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal alChemicalId As Integer) As clsSimpleSpatialModelResult
        Get
            On Error Resume Next
            Item = mCol.Item(CStr(alChemicalId))
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count
        End Get
    End Property
    Public Function [GetEnumerator]() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
        [GetEnumerator] = mCol.GetEnumerator
    End Function
    Public Sub Remove(ByRef alChemicalId As Integer)
        Call mCol.Remove(CStr(alChemicalId))
    End Sub
    Public Sub New()
        mCol = New Collection
    End Sub
End Class
''' <summary>
''' Named rose parameter sets, with a publicly assignable current set.
''' </summary>
Public Class colRoseParameters
    Implements IEnumerable
    Dim mCol As Collection
    ''' <summary>
    ''' Starts as a new empty instance, so it is not Nothing before any set has been selected.
    ''' </summary>
    Public CurrentRoseParameterSet As New clsRoseParameters
    ''' <summary>
    ''' Replaces the current set with the stored one for this key; there is no error handler, so an
    ''' unknown key raises an error and the current set stays as it was.
    ''' </summary>
    Public Function SetCurrentRoseParameterSet(ByRef asKey As String)
        CurrentRoseParameterSet = mCol.Item(asKey)
    End Function
    ''' <summary>
    ''' The caller chooses the key; adding a key that already exists raises an error.
    ''' </summary>
    Public Function Add(ByRef aclsRoseParameters As clsRoseParameters, ByRef sKey As String) As clsRoseParameters
        mCol.Add(aclsRoseParameters, sKey)
        Add = aclsRoseParameters
    End Function
	''' <summary>
	''' Accepts either a 1-based position or a key.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsRoseParameters
		Get 
			'used when referencing an element in the collection
			'vntIndexKey contains either the Index or Key to the collection,
			'this is why it is declared as a Variant
			Item = mCol.Item((vntIndexKey))
		End Get 
	End Property
	Public ReadOnly Property Count() As Integer
		Get 
			Count = mCol.Count
		End Get 
	End Property
	Public Function [GetEnumerator]() As IEnumerator Implements IEnumerable.GetEnumerator
		[GetEnumerator] = mCol.GetEnumerator
	End Function
	Public Sub Remove(ByRef asKey As String)
		mCol.Remove(asKey)
	End Sub
	Public Sub New()
		MyBase.New()
		mCol = New Collection
	End Sub
End Class
''' <summary>
''' Results keyed by their Name.
''' </summary>
Public Class colResults
	Implements IEnumerable
	Dim mCol As Collection
	''' <summary>
	''' Adding a result whose Name is already present raises an error from Collection.Add.
	''' </summary>
	Public Sub AddExistingResult(ByRef aclsResult As clsResult)
		mCol.Add(aclsResult, aclsResult.Name)
	End Sub
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsResult
		Get 
			Item = mCol.Item((vntIndexKey))
		End Get 
	End Property
	Public ReadOnly Property Count() As Integer
		Get 
			Count = mCol.Count
		End Get 
	End Property
	Public Function [GetEnumerator]() As IEnumerator Implements IEnumerable.GetEnumerator
		[GetEnumerator] = mCol.GetEnumerator
	End Function
	Public Sub Remove(ByRef vntIndexKey As Object)
		mCol.Remove(vntIndexKey)
	End Sub
	Private Sub Class_Initialize_Renamed()
		mCol = New Collection
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
End Class
''' <summary>
''' Documentation objects keyed by a picture key string. The constructor fills the collection at
''' once, so a new instance already holds one entry per listed key plus the summary entry.
''' </summary>
Public Class colResultDocumentation
    Implements IEnumerable
    Dim mCol As Collection
    ''' <summary>
    ''' Builds each document from two directory locations read at the time of the call. The key is
    ''' stored both as PictureID and as the collection key, so Item finds the document by the same
    ''' string it was created with; a repeated key raises an error.
    ''' </summary>
    Public Function Add(ByVal asPictureContent As String) As clsResultDocumentation
        Dim aclsResultDocumentations As clsResultDocumentation
        Dim lsStartup As String
        Dim lsRiskModels As String
        lsStartup = SADADirectoryLocation()
        lsRiskModels = DirectoryLocationWhereRiskModelsAreFound()
        aclsResultDocumentations = New clsResultDocumentation(lsStartup, lsRiskModels)
        aclsResultDocumentations.PictureID = asPictureContent
        'add the new object to the collection
        mCol.Add(aclsResultDocumentations, asPictureContent)
        Add = aclsResultDocumentations
    End Function
	''' <summary>
	''' Builds the log path from the SADA directory at each access; for example, a directory of
	''' C:\SADA gives C:\SADA\Logfile.html.
	''' </summary>
	Public ReadOnly Property TemporaryLogFile() As String
		Get 
			TemporaryLogFile = SADADirectoryLocation & "\Logfile.html"
		End Get 
	End Property
    ''' <summary>
    ''' A missing key leaves the property at its default, Nothing, because the lookup error is
    ''' skipped.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal asPictureContent As String) As clsResultDocumentation
        Get
            On Error Resume Next
            Item = mCol.Item(asPictureContent)
        End Get
    End Property
	Public ReadOnly Property Count() As Integer
		Get 
			Count = mCol.Count
		End Get 
	End Property
	Public Function [GetEnumerator]() As IEnumerator Implements IEnumerable.GetEnumerator
		[GetEnumerator] = mCol.GetEnumerator
	End Function
    Public Sub Remove(ByRef asPictureContent As String)
        mCol.Remove(asPictureContent)
    End Sub
    Public Sub New()
        MyBase.New()
        'creates the collection when this class is created
        mCol = New Collection
        ' Must run after the Collection is created, because every Add inside it stores into mCol.
        CreatePictureBasedDocuments()
    End Sub
    ''' <summary>
    ''' Adds one document per integer in the list below, each converted to text so that 47 becomes
    ''' key "47". The listed order is the order in which For Each later returns the documents.
    ''' </summary>
    Private Sub CreatePictureBasedDocuments()
        ' Purpose:
        '   Create new doc. objects and link them to distinct strings linked to available
        '   surface pictures.
        '
        Dim aclsPictureTypes As clsPictureTypes
        Dim aclsSADAConstants As New clsSADAConstants

        aclsPictureTypes = aclsSADAConstants.PictureTypes

        Me.Add(CStr(47))
        Me.Add(CStr(45))
        Me.Add(CStr(23))
        Me.Add(CStr(24))
        Me.Add(CStr(38))
        Me.Add(CStr(43))
        Me.Add(CStr(44))
        Me.Add(CStr(17))
        Me.Add(CStr(3))
        Me.Add(CStr(12))
        Me.Add(CStr(36))
        Me.Add(CStr(1))
        Me.Add(CStr(33))
        Me.Add(CStr(16))
        Me.Add(CStr(54))
        Me.Add(CStr(55))
        Me.Add(CStr(56))
        Me.Add(CStr(57))
        Me.Add(CStr(58))
        Me.Add(CStr(59))
        Me.Add(CStr(60))
        Me.Add(CStr(61))
        Me.Add(CStr(11))
        Me.Add(CStr(8))
        Me.Add(CStr(46))
        Me.Add(CStr(7))
        Me.Add(CStr(6))
        Me.Add(CStr(2))
        Me.Add(CStr(37))
        Me.Add(CStr(49))
        Me.Add(CStr(42))
        Me.Add(CStr(53))
        Me.Add(CStr(13))
        Me.Add(CStr(27))
        Me.Add(CStr(28))
        Me.Add(CStr(25))
        Me.Add(CStr(26))
        Me.Add(CStr(30))
        Me.Add(CStr(31))
        Me.Add(CStr(29))
        Me.Add(CStr(5))
        Me.Add(CStr(41))
        Me.Add(CStr(32))
        Me.Add(CStr(18))
        Me.Add(CStr(50))
        Me.Add(CStr(9))
        Me.Add(CStr(10))
        Me.Add(CStr(34))
        Me.Add(CStr(19))
        Me.Add(CStr(20))
        Me.Add(CStr(52))
        Me.Add(CStr(39))
        Me.Add(CStr(40))
        Me.Add(CStr(15))
        Me.Add(CStr(4))
        Me.Add(CStr(48))
        Me.Add(CStr(51))
        Me.Add(CStr(14))

        ' Add a dummy placeholder doc to serve as the summary of all preceding
        ' simulation results
        Me.Add(aclsSADAConstants.SummaryTypeConstants.SimulationPostProcessingSummaries)

        aclsPictureTypes = Nothing
    End Sub
End Class
''' <summary>
''' Polygon structures keyed by a name that is made unique at insertion time, with helpers for area
''' totals and the bounding extents over all nodes.
''' </summary>
Public Class colPolygons
    Implements IEnumerable
    Dim mCol As Collection
    ''' <summary>
    ''' Sums the areas of polygons not flagged Exclude, split by their Exclusionary flag, and passes
    ''' the accuracy setting to each area calculation. For example, inclusive areas of 60 and 40
    ''' with one exclusionary area of 30 give inclusive 100, exclusive 30 and total 130, because the
    ''' total adds the two parts.
    ''' </summary>
    Public Sub PolygonAreaTotals(ByRef adInclusiveArea As Double, ByRef adExclusiveArea As Double, ByRef adTotalArea As Double, ByRef adNumericalAccuracy As Double)
        ' Purpose:
        '   To provde stat values: area summary


        Dim loPolygon As clsPolygonStructure
        Dim aclsSADAConstants As New clsSADAConstants

        ' The outputs are reset first, so an empty collection returns zeros for all three.
        adInclusiveArea = 0
        adExclusiveArea = 0
        adTotalArea = 0

        For Each loPolygon In mCol
            If Not loPolygon.Exclude Then
                If loPolygon.Exclusionary Then
                    adExclusiveArea = adExclusiveArea + loPolygon.AreaOfThisStructure(adNumericalAccuracy)
                Else
                    adInclusiveArea = adInclusiveArea + loPolygon.AreaOfThisStructure(adNumericalAccuracy)
                End If
            End If
        Next loPolygon

        adTotalArea = adExclusiveArea + adInclusiveArea
    End Sub
    ''' <summary>
    ''' Takes the minimum of each polygon's smallest easting. A sentinel of 1e20 marks the case
    ''' where nothing was seen, so an empty collection returns 0. A polygon whose property raises is
    ''' skipped under Resume Next.
    ''' </summary>
    Public Function SmallestEastingOverAllPolygons() As Double
        ' Purpose:
        '	Find the smallest easting value of all nodes in all polygons and return
        On Error Resume Next
		Dim aclsPolygon As clsPolygonStructure
        Dim dSmallest As Double
        dSmallest = 1.0E+20
        For Each aclsPolygon In mCol
            dSmallest = System.Math.Min(aclsPolygon.SmallestEasting, dSmallest)
        Next aclsPolygon
        If dSmallest = 1.0E+20 Then dSmallest = 0
        SmallestEastingOverAllPolygons = dSmallest
    End Function
    ''' <summary>
    ''' The same sentinel scheme as the easting minimum, applied to northings; an empty collection
    ''' gives 0.
    ''' </summary>
    Public Function SmallestNorthingOverAllPolygons() As Double
        ' Purpose:
        '	Find the smallest northing value of all nodes in all polygons and return
        On Error Resume Next
		Dim aclsPolygon As clsPolygonStructure
        Dim dSmallest As Double
        dSmallest = 1.0E+20
        For Each aclsPolygon In mCol
            dSmallest = System.Math.Min(aclsPolygon.SmallestNorthing, dSmallest)
        Next aclsPolygon
        If dSmallest = 1.0E+20 Then dSmallest = 0
        SmallestNorthingOverAllPolygons = dSmallest

    End Function
    ''' <summary>
    ''' Maximum northing over all polygons, starting from the sentinel -1e20; an empty collection
    ''' yields 0.
    ''' </summary>
    Public Function LargestNorthingOverAllPolygons() As Double
        On Error Resume Next
		Dim dLargest As Double
        Dim aclsPolygon As clsPolygonStructure

        dLargest = -1.0E+20
        For Each aclsPolygon In mCol
            dLargest = System.Math.Max(aclsPolygon.LargestNorthing, dLargest)
        Next aclsPolygon
        If dLargest = -1.0E+20 Then dLargest = 0
        LargestNorthingOverAllPolygons = dLargest

    End Function
    ''' <summary>
    ''' Maximum easting over all polygons, using the same -1e20 sentinel, which is mapped to 0 when
    ''' nothing was seen.
    ''' </summary>
    Public Function LargestEastingOverAllPolygons() As Double
        On Error Resume Next
		Dim dLargest As Double
        Dim aclsPolygon As clsPolygonStructure

        dLargest = -1.0E+20
        For Each aclsPolygon In mCol
            dLargest = System.Math.Max(aclsPolygon.LargestEasting, dLargest)
        Next aclsPolygon
        If dLargest = -1.0E+20 Then dLargest = 0
        LargestEastingOverAllPolygons = dLargest

    End Function
    ''' <summary>
    ''' Renames the polygon where needed before adding it, so its key is not already used by another
    ''' polygon's name, and returns the same object.
    ''' </summary>
    Public Function AddAnExistingPolygonStructureToTheCollection(ByRef aclsPolygonStructure As clsPolygonStructure) As clsPolygonStructure
        ' Purpose:
        '   Given an existing polygon structure, add it to the collection
        AssignAPolygonName(aclsPolygonStructure)
        mCol.Add(aclsPolygonStructure, aclsPolygonStructure.Name)
        AddAnExistingPolygonStructureToTheCollection = aclsPolygonStructure
    End Function
    ''' <summary>
    ''' Writes a non-colliding name back onto the passed polygon, comparing against every name
    ''' already held. An unnamed polygon always gets a numbered base name, while a named one keeps
    ''' its name unless that name is taken.
    ''' </summary>
    Private Sub AssignAPolygonName(ByRef aclsPolygonStructure As clsPolygonStructure)
        ' Purpose:
        '	Create a unique name for the polygon.  If the polygon has a name, then
        '	keep using that name and make sure that it is unique

        Dim lnLoopCounter As Integer
        Dim lbNewNameCandidateCollidesWithAnExistingName As Boolean
        Dim aclsPolygonStructure2 As clsPolygonStructure
        Dim lsCandidateName As String
        Dim lsPolygonInputName As String

        With aclsPolygonStructure
            ' The base name follows Style: 2 gives Ellipse, 1 Polygon and 3 Rectangle. Any other
            ' style leaves the base empty, so the candidates become " 1", " 2" and so on.
            If .Name = "" Then
                If .Style = 2 Then lsPolygonInputName = "Ellipse"
                If .Style = 1 Then lsPolygonInputName = "Polygon"
                If .Style = 3 Then lsPolygonInputName = "Rectangle"
                ' Forcing the collision flag makes unnamed polygons always take a numeric suffix,
                ' even when no polygon uses the bare base name.
                lbNewNameCandidateCollidesWithAnExistingName = True
            Else
                lsPolygonInputName = .Name
                For Each aclsPolygonStructure2 In mCol
                    If StrComp(aclsPolygonStructure2.Name, lsPolygonInputName) = 0 Then
                        lbNewNameCandidateCollidesWithAnExistingName = True
                        Exit For
                    End If
                Next aclsPolygonStructure2
                ' With no collision the existing name is kept as it is and the suffix loop is
                ' skipped.
                If Not lbNewNameCandidateCollidesWithAnExistingName Then
                    lsCandidateName = lsPolygonInputName
                End If
            End If
        End With

        ' Tries the suffixes 1, 2, 3 in turn until a candidate matches no held name. If "Polygon
        ' 1" and "Polygon 2" exist, an unnamed Style 1 polygon becomes "Polygon 3"; a polygon
        ' named "Site" when "Site" exists becomes "Site 1".
        Do While lbNewNameCandidateCollidesWithAnExistingName
            lnLoopCounter = lnLoopCounter + 1
            lsCandidateName = lsPolygonInputName & " " & CStr(lnLoopCounter)
            lbNewNameCandidateCollidesWithAnExistingName = False

            For Each aclsPolygonStructure2 In mCol
                If StrComp(aclsPolygonStructure2.Name, lsCandidateName) = 0 Then
                    lbNewNameCandidateCollidesWithAnExistingName = True
                    Exit For
                End If
            Next aclsPolygonStructure2

        Loop

        aclsPolygonStructure.Name = lsCandidateName
    End Sub
    ''' <summary>
    ''' A missing name raises error 5 from the Collection lookup; it is caught here so the property
    ''' returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal asName As String) As clsPolygonStructure
        Get
            'read the specified polygon
            On Error Resume Next
            Item = mCol.Item(asName)
            If Err.Number = 5 Then Item = Nothing
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count
        End Get
    End Property
    Public Function [GetEnumerator]() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
        [GetEnumerator] = mCol.GetEnumerator
    End Function
    Public Sub Remove(ByRef asName As String)
        mCol.Remove((asName))
    End Sub

    Private Sub Class_Initialize_Renamed()
        'creates the collection when this class is created
        mCol = New Collection
    End Sub
    ''' <summary>
    ''' The collection is created here, so it exists before any member runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mCol = New Collection
        Class_Initialize_Renamed()
    End Sub
End Class
