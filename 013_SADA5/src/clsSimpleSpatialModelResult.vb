' Represents one stored model result: grid and layer metadata in a clsModelStorageBasicParameters
' object, and the modeled values in the flat array ModelResults, read from a DAO database through
' clsModelResultDatabaseSupport. Values load lazily: RecoverModelResults fills ModelResults once
' and sets the recovered flag, and ApproximateModeledValuesAtParticularPoints calls it before
' looking up each requested point, moving points outside the grid to the nearest edge cell. The
' Populate methods work in the other direction, storing the basic parameters first and then the
' values, and they report failures by copying a cloned clsErrorReport back to the caller.
' DeleteMySelfFromTheDatabase removes the grid, the parameter record, the layer table and the
' stored results, in that order.
Option Strict Off
Option Explicit On

Imports DAO

Public Class clsSimpleSpatialModelResult
    ''' <summary>
    ''' This becomes True once RecoverModelResults has loaded ModelResults without error, and it
    ''' blocks later reloads; setting it False through the property makes the next lookup read the
    ''' database again.
    ''' </summary>
    Private mbModelResultsHaveBeenRecovered As Boolean
	''' <summary>
	''' Filled by RecoverModelResults and indexed through the grid definition's block location
	''' methods; ApproximateModeledValuesAtParticularPoints treats a location of 0 or less as not
	''' found.
	''' </summary>
	Public ModelResults() As Double
    Public IncludeID() As Boolean
	Private mclsModelResultDatabaseSupport As clsModelResultDatabaseSupport
	Private mclsModelStorageBasicParameters As clsModelStorageBasicParameters
	
    Private msModelResultTableNameSuffix As String = " Store Model Results"

    Public Sub New()
        ' Both helpers exist from construction, so BasicParameters is not Nothing unless a caller
        ' replaces it.
        mclsModelResultDatabaseSupport = New clsModelResultDatabaseSupport
        mclsModelStorageBasicParameters = New clsModelStorageBasicParameters
    End Sub
	
	
	Public Function Clone() As clsSimpleSpatialModelResult
		Clone = New clsSimpleSpatialModelResult
		
		' This runs before On Error Resume Next, so an error while cloning the parameters still
		' reaches the caller.
		Clone.BasicParameters = BasicParameters.Clone
		
		Dim lCount As Integer
		On Error Resume Next
		' If ModelResults is Nothing, GetLength raises, the error is skipped and lCount stays 0,
		' so the clone's array stays Nothing. Otherwise 10 values, for example, give a clone array
		' of 11 slots with the first 10 copied.
		lCount = ModelResults.GetLength(0)
		If lCount > 0 Then
			ReDim Clone.ModelResults(lCount)
			Array.Copy(ModelResults, Clone.ModelResults, lCount)
		End If
		
		' The flag is copied along with the values, so a clone of a loaded result does not reload
		' from the database.
		Clone.ModelResultsHaveBeenRecovered = mbModelResultsHaveBeenRecovered
		
	End Function

	''' <summary>
	''' The output array is sized to the upper bound of adX and filled from index 1, so slot 0 stays
	''' 0, and adY must have at least that upper bound. abOk becomes True only after every point is
	''' done; if adX is Nothing it stays False and adEstimatedModelValue is not touched.
	''' </summary>
	Public Sub ApproximateModeledValuesAtParticularPoints(ByRef adbSADAFile As Database, ByRef adX() As Double, ByRef adY() As Double, ByRef adEstimatedModelValue() As Double, ByRef abCalculateValueEvenIfOutsideExtent As Boolean, ByRef abOk As Boolean)

        Dim i As Integer
        Dim lLocationPointer As Integer

        Dim lNumber As Integer
        Dim lColumnID As Integer
        Dim lRowID As Integer

        abOk = False


        On Error GoTo ErrorHandler

        ' Sets the shared layer parameters to z-order 1 before any lookup, and this setting
        ' remains after the call returns.
        mclsModelStorageBasicParameters.Layers.CurrentLayerZOrder = 1

        'if we have not recovered storage data then lets do so now.
        If mbModelResultsHaveBeenRecovered = False Then
            ' If recovery fails, the flag stays False and the next call tries again; a failing
            ' read below goes to ErrorHandler and leaves abOk False.
            Call RecoverModelResults(adbSADAFile)
        End If

        With mclsModelStorageBasicParameters.GridDefinition

            If Not adX Is Nothing Then

                lNumber = adX.GetUpperBound(0)
                ReDim adEstimatedModelValue(lNumber)
                For i = 1 To lNumber

                    Call .BlockLocationInSingleArrayGivenXAndYAndLayers(adX(i), adY(i), mclsModelStorageBasicParameters.Layers, lLocationPointer, abCalculateValueEvenIfOutsideExtent)
                    ' A positive pointer means the point fell in a stored block; otherwise the row
                    ' and column are computed even outside the grid and then clamped below.
                    If lLocationPointer > 0 Then
                        adEstimatedModelValue(i) = ModelResults(lLocationPointer)
                    Else
                        Call .BlockRowAndColumnGivenXAndY(adX(i), adY(i), lRowID, lColumnID, True)
                        ' A row in range with a column past either side takes the edge column, a
                        ' column in range with a row past either side takes the edge row, and the
                        ' four corner tests cover both being out of range. With 10 columns and 5
                        ' rows, row 3 column 12 reads block (3, 10), and row 0 column 0 reads (1,
                        ' 1). A point whose row and column are both in range but which still has
                        ' no pointer keeps the 0 from ReDim.
                        If lRowID > 0 And lRowID <= .NumberOfY Then
                            If lColumnID < 1 Then
                                adEstimatedModelValue(i) = ModelResults(.BlockLocationInSingleArrayGivenRowAndColumnID(1, lRowID, 1))
                            End If
                            If lColumnID > .NumberOfX Then
                                adEstimatedModelValue(i) = ModelResults(.BlockLocationInSingleArrayGivenRowAndColumnID(1, lRowID, .NumberOfX))
                            End If
                        End If
                        If lColumnID > 0 And lColumnID <= .NumberOfX Then
                            If lRowID < 1 Then
                                adEstimatedModelValue(i) = ModelResults(.BlockLocationInSingleArrayGivenRowAndColumnID(1, 1, lColumnID))
                            End If
                            If lRowID > .NumberOfY Then
                                adEstimatedModelValue(i) = ModelResults(.BlockLocationInSingleArrayGivenRowAndColumnID(1, .NumberOfY, lColumnID))
                            End If
                        End If
                        If lRowID < 1 And lColumnID < 1 Then
                            adEstimatedModelValue(i) = ModelResults(.BlockLocationInSingleArrayGivenRowAndColumnID(1, 1, 1))
                        End If
                        If lRowID < 1 And lColumnID > .NumberOfX Then
                            adEstimatedModelValue(i) = ModelResults(.BlockLocationInSingleArrayGivenRowAndColumnID(1, 1, .NumberOfX))
                        End If
                        If lRowID > .NumberOfY And lColumnID > .NumberOfX Then
                            adEstimatedModelValue(i) = ModelResults(.BlockLocationInSingleArrayGivenRowAndColumnID(1, .NumberOfY, .NumberOfX))
                        End If
                        If lRowID > .NumberOfY And lColumnID < 1 Then
                            adEstimatedModelValue(i) = ModelResults(.BlockLocationInSingleArrayGivenRowAndColumnID(1, .NumberOfY, 1))
                        End If
                    End If
                Next i

                abOk = True
            End If
        End With

        Exit Sub
ErrorHandler:
        abOk = False

    End Sub
    ''' <summary>
    ''' Loads the whole grid once and does nothing while the flag is True; because of On Error
    ''' Resume Next, failures show up only in Err or lError.
    ''' </summary>
    Public Sub RecoverModelResults(ByRef adbSADAFile As Database)
        Dim lCount As Integer
        Dim lError As New clsErrorReport
        On Error Resume Next
        'if the storage has already been filled then skip this process.
        If mbModelResultsHaveBeenRecovered = False Then
            'erase any old data in this array.
            Erase ModelResults

            ' One value is requested per block per layer: 10 columns, 5 rows and 2 layers ask for
            ' 100 values.
            lCount = BasicParameters.GridDefinition.NumberOfX * BasicParameters.GridDefinition.NumberOfY * BasicParameters.Layers.NumberOfLayers


            'obtain results from the data base.
            Call mclsModelResultDatabaseSupport.RecoverModelResultsNew(adbSADAFile, lCount, ModelResults, lError, mclsModelStorageBasicParameters.ChemicalId, IncludeID)

            'if there was no error in obtaining results from the database.
            If lError.ErrorID = 0 And Err.Number = 0 Then
                'assign values to the storage here.
                'thereby keeping the getresults procedure short.
                mbModelResultsHaveBeenRecovered = True
            Else
                ' Both the report and Err must be clear for the flag to be set; otherwise it stays
                ' False, so the next call retries.
                mbModelResultsHaveBeenRecovered = False
            End If
        End If
    End Sub

    Public Property ModelResultsHaveBeenRecovered() As Boolean
        Get
            ModelResultsHaveBeenRecovered = mbModelResultsHaveBeenRecovered
        End Get
        Set(ByVal Value As Boolean)
            mbModelResultsHaveBeenRecovered = Value
        End Set
    End Property

    Public Property BasicParameters() As clsModelStorageBasicParameters
        Get
            BasicParameters = mclsModelStorageBasicParameters
        End Get
        Set(ByVal Value As clsModelStorageBasicParameters)
            mclsModelStorageBasicParameters = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores the basic parameters and then the values. It works on a clone of the caller's report,
    ''' with this method's name added to ErrorLocation and the ID and description cleared, and
    ''' copies that clone back only when something fails.
    ''' </summary>
    Public Sub PopulateModelResultWithBasicParametersAndModelValues(ByRef adbDatabase As Database, ByRef alDataSubtype As Integer, ByRef aclsGridDefinition As clsGridDefinition, ByRef asModelResultName As String, ByRef acolLayerDesigns As colLayerDesigns, ByRef adModelResults() As Double, ByRef alChemicalID As Integer, ByRef aclsErrorReport As clsErrorReport, ByRef abPleaseCreateLockAndAddTheCurrentLayerDesign As Boolean, ByRef asIAlreadyCreatedLockedAndAddedLayerDesignName As String)

        Dim lError As clsErrorReport

        On Error GoTo ErrorHandler

        lError = aclsErrorReport.Clone
        lError.ErrorLocation = lError.ErrorLocation & "\PopulateModelResultIncludingModelValues"
        lError.ErrorID = 0
        lError.ErrorDescription = ""

        Call PopulateModelResultWithBasicParameters(adbDatabase, alDataSubtype, aclsGridDefinition, asModelResultName, acolLayerDesigns, alChemicalID, lError, abPleaseCreateLockAndAddTheCurrentLayerDesign, asIAlreadyCreatedLockedAndAddedLayerDesignName)

        If Not lError.ErrorID = 0 Then
            aclsErrorReport = lError.Clone
            Exit Sub
        Else
            ' StoreModelResultsNew receives the caller's report itself rather than the local copy.
            mclsModelResultDatabaseSupport.StoreModelResultsNew(adbDatabase, alChemicalID, adModelResults, aclsErrorReport)
            If lError.ErrorID <> 0 Then
                aclsErrorReport = lError.Clone
                Exit Sub
            End If
        End If
Exit Sub
ErrorHandler:
        ' A runtime error shows a message box only when the report allows it, then returns ID -1
        ' with Err's description.
        If lError.ShowErrorMessagingInThisSubroutine = True Then
            MsgBox("An error occured (" & Err.Description & ") while processing your model results.")
        End If
        lError.ErrorDescription = Err.Description
        lError.ErrorID = -1
        aclsErrorReport = lError.Clone
	End Sub
	
	
    Public Sub PopulateModelResultWithBasicParameters(ByRef adbDatabase As Database, _
                                                       ByRef alDataSubType As Integer, _
                                                       ByRef aclsGridDefinition As clsGridDefinition, _
                                                       ByRef asModelResultName As String, _
                                                       ByRef acolLayerDesigns As colLayerDesigns, _
                                                       ByRef alChemicalId As Integer, _
                                                       ByRef aclsErrorReport As clsErrorReport, _
                                                       ByRef abINeedToCreateLockAndAddALayerDesign As Boolean, _
                                                       ByRef asIAlreadyCreatedLockedAndAddedLayerDesignName As String)

        Dim lError As clsErrorReport

        On Error GoTo ErrorHandler

        lError = aclsErrorReport.Clone
        lError.ErrorLocation = lError.ErrorLocation & "\PopulateModelResultWithoutModelValues"
        lError.ErrorID = 0
        lError.ErrorDescription = ""

        ' Passes True, then the layer design name ahead of the create flag, so the callee takes
        ' these last two in the reverse of this method's own parameter order.
        Call mclsModelStorageBasicParameters.CreateAndStoreModelBasicParameters(adbDatabase, alChemicalId, alDataSubType, aclsGridDefinition, asModelResultName, acolLayerDesigns, lError, True, asIAlreadyCreatedLockedAndAddedLayerDesignName, abINeedToCreateLockAndAddALayerDesign)

        If Not lError.ErrorID = 0 Then
            aclsErrorReport = lError.Clone
            Exit Sub
        End If

        Exit Sub
ErrorHandler:
        If lError.ShowErrorMessagingInThisSubroutine = True Then
            MsgBox("An error occured (" & Err.Description & ") while processing your model results.")
        End If
        lError.ErrorDescription = Err.Description
        lError.ErrorID = -1
        aclsErrorReport = lError.Clone
    End Sub
	
	''' <summary>
	''' This overload fills the caller's array instead of ModelResults and leaves the recovered flag
	''' untouched; the value count is again columns times rows times layers.
	''' </summary>
	Public Sub RecoverModelResults(ByRef adbDatabase As Database, ByRef adModelResults() As Double, ByRef aclsErrorReport As clsErrorReport)
		
		Dim lError As clsErrorReport
		
		On Error GoTo ErrorHandler
		
		lError = aclsErrorReport.Clone
		
		lError.ErrorLocation = lError.ErrorLocation & "\RecoverModelResults"
		lError.ErrorID = 0
		lError.ErrorDescription = ""
		
        Call mclsModelResultDatabaseSupport.RecoverModelResultsNew(adbDatabase, mclsModelStorageBasicParameters.GridDefinition.NumberOfX * mclsModelStorageBasicParameters.GridDefinition.NumberOfY * mclsModelStorageBasicParameters.Layers.NumberOfLayers, adModelResults, aclsErrorReport, mclsModelStorageBasicParameters.ChemicalId, IncludeID)
		
		' The caller's report, not lError, goes to RecoverModelResultsNew. When lError shows no
		' error, the method exits at once; otherwise control falls into ErrorHandler, which sets
		' ID -1 and overwrites the caller's report.
		If Not lError.ErrorID = 0 Then
			
		Else
			Exit Sub
		End If
		
ErrorHandler: 
		If lError.ShowErrorMessagingInThisSubroutine = True Then
			MsgBox("An error occured (" & Err.Description & ") while processing your model results.")
		End If
		lError.ErrorDescription = Err.Description
		lError.ErrorID = -1
		aclsErrorReport = lError.Clone
		
	End Sub
	
    Public Function DeleteMySelfFromTheDatabase(ByRef adbDatabase As Database) As Boolean

        Dim clsSADAConstants As clsSADAConstants

        clsSADAConstants = New clsSADAConstants
        ' On Error Resume Next lets each of the four deletions run even when an earlier one fails.
        On Error Resume Next
        Call BasicParameters.DeleteMyGridFromDatabase(adbDatabase)
        Call BasicParameters.DeleteMyselfFromDatabase(adbDatabase, clsSADAConstants)
        Call BasicParameters.DeleteMyLayerTableFromDatabase(adbDatabase)
        Call BasicParameters.DeleteMyResultsFromStoredResultsTable(adbDatabase)
    End Function
End Class
