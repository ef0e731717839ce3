Option Strict Off
Option Explicit On

Module modRiskFunctions
	
	'********************************************************************
	'*   To put the components pathways (array) in order in order       *
	'*   to implement the mass weighing the risks unique function.      *
	'********************************************************************
	Public Sub BuildActualArrayOfComponentPathwaysFromRiskParameters(ByRef aclsRiskParameters As clsRiskParameters, _
																	 ByRef alComponentPathways() As Integer)
		
		Dim n As Integer
		
		' Element 0 is left unused; pathways occupy positions 1 to NumberOfComponentPathways.
		ReDim alComponentPathways(aclsRiskParameters.NumberOfComponentPathways)
		
		For n = 1 To aclsRiskParameters.NumberOfComponentPathways
			alComponentPathways(n) = aclsRiskParameters.ComponentPathways(n)
		Next n
		
	End Sub
	
	'************************************************************************************
	'*  This procedure obtains representative concentrations for the entire domain of   *
	'*  the pooled data set.  The  representative concentration can be any one of       *
	'*  the standard statistics calculated in the CalculateStatistics module.  The      *
	'*  basis on which to obtain representative concentrations is passed to the        *
	'*  procedure as an argument.                                                       *
	'************************************************************************************
	
	Public Sub DeterminePooledDataRepresentativeConcentrationsAndPlaceThemInAnArray(ByRef aclsDataQueryTools As clsDataQueryTools, _
																					ByRef alPooledNumberOfPointers As Integer, _
																					ByRef abPooledIncludedID() As Boolean, _
																					ByRef adPooledX() As Double, _
																					ByRef adPooledY() As Double, _
																					ByRef adPooledZ() As Double, _
																					ByRef abThreeDimensional As Boolean, _
																					ByRef alChemicalIds() As Integer, _
																					ByRef abLogTransformed() As Boolean, _
																					ByRef adRepresentativeConcentrations() As Double, _
																					ByRef alStatisticalBasisForConcentrationID As Integer, _
																					ByRef asContaminantNames() As String, _
																					ByRef abOk As Boolean)
		
		Dim alContaminantIndex As Integer
		
		Dim j As Integer
		
		Dim alNumberOfLocalDataPoints As Integer
		
		Dim alNumberOfLocalPointers As Integer
		
		Dim alNumberOfContaminants As Integer
		
		Dim alLocalDataArraySize As Integer
		
		Dim alNumberOfMatches As Integer
		
		Dim alCensorFlags() As Boolean
		
		Dim abLocalThreeDimensional As Boolean
		
		Dim adData() As Double
		
		Dim adX() As Double
		
		Dim adY() As Double
		
		Dim adZ() As Double
		
		Dim alLocalChemicalIds() As Integer
		
		Dim adLocalX() As Double
		
		Dim adLocalY() As Double
		
		Dim adLocalZ() As Double
		
		Dim adLocalData() As Double
		
		Dim abLocalResiduesOfInterest() As Boolean
		
		Dim abLocalCensorFlags() As Boolean
		
		Dim adStatisticalResults(24) As Double
		
		Dim lpr As Short
		
		Dim adUpdatedX() As Double
		
		Dim adUpdatedY() As Double
		
		Dim adUpdatedZ() As Double
		
		Dim abErrorHasOccured As Boolean
		
		Dim ConstantObject As New clsSADAConstants
		
		Dim SingleProgressForm As New frmSingleProgress
		
		abOk = False
		
		On Error GoTo GeneralErrorHandler
		
		' alChemicalIds is 1-based, so UBound gives the number of contaminants. If the array was
		' never filled, UBound raises an error and the handler returns abOk = False.
		alNumberOfContaminants = UBound(alChemicalIds)
		
		abLocalThreeDimensional = abThreeDimensional
		
		' There are two passes: the first counts the included points to size the arrays, and the
		' second copies them. The counter is reset between the passes, and element 0 of the
		' updated arrays stays unused.
		For j = 1 To alPooledNumberOfPointers
			If abPooledIncludedID(j) Then
				alNumberOfLocalPointers = alNumberOfLocalPointers + 1
			End If
		Next j
		ReDim adUpdatedX(alNumberOfLocalPointers)
		ReDim adUpdatedY(alNumberOfLocalPointers)
		ReDim adUpdatedZ(alNumberOfLocalPointers)
		
		alNumberOfLocalPointers = 0
		
		For j = 1 To alPooledNumberOfPointers
			If abPooledIncludedID(j) Then
				alNumberOfLocalPointers = alNumberOfLocalPointers + 1
				adUpdatedX(alNumberOfLocalPointers) = adPooledX(j)
				adUpdatedY(alNumberOfLocalPointers) = adPooledY(j)
				adUpdatedZ(alNumberOfLocalPointers) = adPooledZ(j)
			End If
		Next j
		
		ReDim adRepresentativeConcentrations(alNumberOfContaminants)
		
		SingleProgressForm.ShowTheForm("Processing contaminants ...", 0, alNumberOfContaminants, "", False)
		
		For j = 1 To alNumberOfContaminants
			SingleProgressForm.UpdateTheForm("Processing contaminants " & CStr(j) & " of " & CStr(alNumberOfContaminants), j, "")
			System.Windows.Forms.Application.DoEvents()
			' Cancelling stops before the current contaminant is processed; abOk is False and the
			' concentrations already computed remain in the array.
			If SingleProgressForm.ProcessWasCanceled Then
				abOk = False
				SingleProgressForm.UnloadTheForm()
				Exit Sub
			End If
			' Contaminant names are indexed by chemical ID, while abLogTransformed and the results
			' are indexed by position j.
			ProcessTheNextData(aclsDataQueryTools, alChemicalIds(j), alContaminantIndex, alLocalChemicalIds, adX, adY, adZ, adData, alCensorFlags, abLocalResiduesOfInterest, abLocalThreeDimensional, alNumberOfMatches, adStatisticalResults, adUpdatedX, adUpdatedY, adUpdatedZ, asContaminantNames(alChemicalIds(j)) & "(" & CStr(j) & " of " & CStr(alNumberOfContaminants) & ")", True, abErrorHasOccured)
			
			If abErrorHasOccured Then
				abOk = False
				SingleProgressForm.UnloadTheForm()
				Exit Sub
			End If
			
			' CShort raises an overflow if the index is outside -32768 to 32767; that error lands
			' in GeneralErrorHandler and the sub reports failure.
			lpr = CShort(alContaminantIndex)
			
			LoadLocalDataArray(lpr, adX, adY, adZ, adData, alCensorFlags, abLocalResiduesOfInterest, adLocalX, adLocalY, adLocalZ, adLocalData, alNumberOfLocalDataPoints, abLocalCensorFlags, alLocalDataArraySize)
			
			' alContaminantIndex is reassigned from lpr after LoadLocalDataArray, so whatever lpr
			' holds then is what the next ProcessTheNextData call receives.
			alContaminantIndex = lpr
			
			CalculateStatistics(alChemicalIds(j), aclsDataQueryTools.NumberOfContaminants, adStatisticalResults, adLocalX, adLocalY, adLocalZ, adLocalData, abLocalCensorFlags, abLocalThreeDimensional, abLogTransformed(j))
			
			adRepresentativeConcentrations(j) = RepresentativeConcentration(abLogTransformed(j), adStatisticalResults, alStatisticalBasisForConcentrationID)
		Next j
		
		ConstantObject = Nothing
		
		SingleProgressForm.UnloadTheForm()
		
		abOk = True
		Exit Sub
		
GeneralErrorHandler: 
		
		If Not SingleProgressForm Is Nothing Then
			SingleProgressForm.UnloadTheForm()
		End If
		
		ConstantObject = Nothing
		
		abOk = False
	End Sub
	
	'************************************************************************************
	'*  This procedure obtains representative concentrations, across the entire domain  *
	'*  of interest, based upon the contouring results, not the data.                   *
	'*  The  representative concentration can be any one of the standard statistics     *
	'*  calculated in the CalculateStatistics modules.  The basis on which to obtain    *
	'*  representative concentrations is passed to the procedure as an argument.        *
	'************************************************************************************
	
	Public Sub DetermineRepresentativeConcentrationBasedOnContouredResults(ByRef adModelResults() As Double, _
																		   ByRef abIncludedBlocks() As Boolean, _
																		   ByRef adRepresentativeConcentration As Double, _
																		   ByRef alStatisticalBasisForConcentrationID As Integer)

		Dim ConstantObject As New clsSADAConstants
		
		Dim adStatisticalResults(24) As Double
		
		CalculateModelStatistics(adModelResults, abIncludedBlocks, adStatisticalResults)
		
		' Only basis IDs 17 and 6 are handled here, and ID 17 maps to statistic 1, unlike in
		' RepresentativeConcentration. For any other ID adRepresentativeConcentration keeps
		' whatever value the caller passed in.
		If alStatisticalBasisForConcentrationID = 17 Then
			
			adRepresentativeConcentration = adStatisticalResults(1)
		End If
		
		If alStatisticalBasisForConcentrationID = 6 Then
			
			adRepresentativeConcentration = adStatisticalResults(6)
		End If
		
		ConstantObject = Nothing
	End Sub
	
	'*** CARCINOGENIC RISK CORRECTION FUNCTION ***
	'*** CORRECTION FOR CARCINOGENIC RISKS         ***
	'*** FORMULA IS TAKEN FROM RAGS/HHEM FOR        ***
	'*** CORRECTION OF PATHWAY SPECIFIC RISKS      ***
	' *********************************************************************
	'* Purpose:                                                          *
	'*   Correct carcinogenic risk to account for a compound's potential *
	'*   for causing health effects at high risks.                       *
	'*                                                                   *
	'* Inputs:                                                           *
	'*   adCarcinogenicRisk  Compound's carcinogenic risk.               *
	'*                                                                   *
	'* Return Value:                                                     *
	'*    Corrected carcinogenic risk.                                   *
	'*                                                                   *
	' *********************************************************************
	Public Function CorrectedCarcinogenicRisk(ByRef adCarcinogenicRisk As Double) As Double
		
		Dim adLocalCorrectedRisk As Double
		
		adLocalCorrectedRisk = adCarcinogenicRisk
		
		' One-hit rule: a risk above 0.01 becomes 1 - exp(-risk), so it can never reach 1. For
		' example, 0.5 becomes 0.3935 and 2.0 becomes 0.8647. A value at or below 0.01, including
		' zero and negatives, is returned unchanged.
		If adLocalCorrectedRisk > 0.01 Then
			
			adLocalCorrectedRisk = 1 - System.Math.Exp(-adLocalCorrectedRisk)
		End If
		
		CorrectedCarcinogenicRisk = adLocalCorrectedRisk
		
	End Function
	
	''' <summary>
	''' This opens the toxicological-profile recordset on the passed model and returns the
	''' TableIndexer values it covers. The model is late bound, so the property assignment is
	''' resolved at run time under Option Strict Off.
	''' </summary>
	Public Sub SetToxicologicalParametersForNewHumanHealthModule(ByRef ahRiskTableOrRiskModelOrRiskScenarioOnly As Object, _
																 ByRef aDatabase As DAO.Database, _
																 ByRef alChemicalID As Integer, _
																 ByRef alNumberOfContaminants As Integer, _
																 ByRef alMediaID As Integer, _
																 ByRef alNumberOfContaminantsInThisMedia As Integer, _
																 ByRef alMediaTypeContaminantArray(,) As Integer, _
																 ByRef alAnalysisIndex() As Integer, _
																 ByRef abSetupForAnalysis() As Boolean, _
																 ByRef abContaminantIsIncluded() As Boolean, _
																 ByRef alToxicologicalIndexes() As Integer)
		
		Dim alIndex As Integer
		
		Dim alNumberOfMatches As Integer
		
		Dim aiLocalIndexArray() As Integer
		
		Dim rec As DAO.Recordset
		
		Dim asLocalSQLQuery As String
		
		asLocalSQLQuery = ""
		
		
		' An ID within the contaminant count selects that single chemical, and only if it is set
		' up for analysis; otherwise the query stays empty and no indexes are returned. An ID
		' beyond the count selects every set-up and included contaminant of the media.
		If alChemicalID <= alNumberOfContaminants Then
			
			If abSetupForAnalysis(alChemicalID) Then
				
				alNumberOfMatches = 1
				
				ReDim Preserve aiLocalIndexArray(alNumberOfMatches)
				aiLocalIndexArray(alNumberOfMatches) = alAnalysisIndex(alChemicalID)
				
				asLocalSQLQuery = "Select * from [Chemical Parameters] where ([Chemical Parameters].TableIndexer = " & CStr(alAnalysisIndex(alChemicalID)) & ")"
			End If
		Else
			
			For alIndex = 1 To alNumberOfContaminantsInThisMedia
				
				If abSetupForAnalysis(alMediaTypeContaminantArray(alMediaID, alIndex)) And abContaminantIsIncluded(alMediaTypeContaminantArray(alMediaID, alIndex)) Then
					
					asLocalSQLQuery = asLocalSQLQuery & "([Chemical Parameters].TableIndexer = " & CStr(alAnalysisIndex(alMediaTypeContaminantArray(alMediaID, alIndex))) & ")"
					
					alNumberOfMatches = alNumberOfMatches + 1
					
					ReDim Preserve aiLocalIndexArray(alNumberOfMatches)
					aiLocalIndexArray(alNumberOfMatches) = alAnalysisIndex(alMediaTypeContaminantArray(alMediaID, alIndex))
					
					asLocalSQLQuery = asLocalSQLQuery & " OR "
				End If
			Next alIndex
			
			' Each match appends " OR ", so the trailing one is removed before the clause is
			' wrapped.
			If Right(asLocalSQLQuery, 4) = " OR " Then
				asLocalSQLQuery = Left(asLocalSQLQuery, Len(asLocalSQLQuery) - 4)
			End If
			
			' The recordset is ordered by TableIndexer, while alToxicologicalIndexes keeps the
			' order of the media contaminant array.
			asLocalSQLQuery = "Select * from [Chemical Parameters] where (" & asLocalSQLQuery & ") ORDER BY TableIndexer;"
			
		End If
		
		'Setting the toxicological parameters in the new Human Health Module is easy (a bit lazy actually)...
		'The new Human Health Module has a record set that exposes all the data.  Since we know how the
		'module is set up, we can simply to create a SQL query based upon our argument list.  Using the
		'SQL query, we open a record in the new human health module, and the module methods access the
		'data on an as needed basis.  The code below creates the necessary transfer information.
		If alNumberOfMatches > 0 Then
			ahRiskTableOrRiskModelOrRiskScenarioOnly.TableOfToxicologicalProfiles = aDatabase.OpenRecordset((asLocalSQLQuery))
		End If
		
		'...Now we need to save the toxicological parameters, since they are not passed by reference to the module.
		'We will (just like the old code) deliberately reload these values just before they are used from our memory
		'resident array, so that we can make the calculations very fast.
		ReDim alToxicologicalIndexes(alNumberOfMatches)
		
		For alIndex = 1 To alNumberOfMatches
			
			alToxicologicalIndexes(alIndex) = aiLocalIndexArray(alIndex)
		Next alIndex
	End Sub
	
	'******************************************************************
	'*   This subroutine figures out what needs to be done inside a   *
	'*   loop based upon the Chemical Parameters object, and the      *
	'*   selected constituent of interest, and location of the        *
	'*   the constituent of interest in that object.                  *
	'******************************************************************
	Public Sub DetermineChemicalIdsAvailableForUseInCurrentAnalysis(ByRef aclsDataQueryTools As clsDataQueryTools, _
																	ByRef alAnalysisIndex() As Integer, _
																	ByRef abSetupForAnalysis() As Boolean, _
																	ByRef alChemicalIds() As Integer)
		
		Dim alIndex As Integer
		
		Dim alNumberOfMatches As Integer
		
		' Erase runs first so no earlier list survives. If no contaminant qualifies, the array
		' stays unallocated and callers that take UBound of it get an error.
		Erase alChemicalIds
		
		Dim DataQueryTools As clsDataQueryTools = aclsDataQueryTools
		
		For alIndex = 1 To DataQueryTools.NumberOfMediaContaminants(DataQueryTools.MediaData.MediaId)
			
			If abSetupForAnalysis(DataQueryTools.MediaTypeContaminantArray(DataQueryTools.MediaData.MediaId, alIndex)) And DataQueryTools.ContaminantIsIncluded(DataQueryTools.MediaTypeContaminantArray(DataQueryTools.MediaData.MediaId, alIndex)) Then
				
				alNumberOfMatches = alNumberOfMatches + 1
				
				ReDim Preserve alChemicalIds(alNumberOfMatches)
				alChemicalIds(alNumberOfMatches) = DataQueryTools.MediaTypeContaminantArray(DataQueryTools.MediaData.MediaId, alIndex)
			End If
		Next alIndex
		
		' Only the local reference is cleared; the caller's object is unaffected.
		DataQueryTools = Nothing
	End Sub
	
	'***********************************************************************
	'*   This subroutine is used to apply the one/hit rule.               *
	'*                                                                    *
	'*   IMPUTS                                                           *
	'*   adrRiskArray       This is assumed to be carcinogenic risk based *
	'*                      values with -1.0E+20 values representing      *
	'*                      missing values or values that can not be      *
	'*                      and should not be summed over the array.      *
	'***********************************************************************
	
	Public Sub ApplyOneHitRuleToAGeneralArray(ByRef adrRiskArray() As Double)
		
		Dim n As Integer
		
		For n = 1 To UBound(adrRiskArray)
			
			' The -1.0E+20 missing-value sentinel is compared exactly and left untouched. The loop
			' starts at 1, so element 0 is never corrected.
			If adrRiskArray(n) <> -1.0E+20 Then
				
				adrRiskArray(n) = ApplyOneHitRuleToASingleValue(adrRiskArray(n))
			End If
		Next n
	End Sub
	
	'***********************************************************************
	'*   This subroutine is used to apply the one/hit rule to a single   *
	'*   value.                                                           *
	'*                                                                    *
	'*   IMPUTS                                                           *
	'*   adRiskValue        This is assumed to be carcinogenic risk based *
	'*                      values with -1.0E+20 values representing      *
	'*                      missing values or values that can not be      *
	'*                      and should not be summed over the array.      *
	'***********************************************************************
	Public Function ApplyOneHitRuleToASingleValue(ByRef adRiskValue As Double) As Double
		
		' This is the same threshold and formula as CorrectedCarcinogenicRisk, so keep the two in
		' step. Just above the threshold the change is tiny: 0.0101 becomes about 0.01005.
		If adRiskValue > 0.01 Then
			ApplyOneHitRuleToASingleValue = 1 - System.Math.Exp(-adRiskValue)
		Else
			ApplyOneHitRuleToASingleValue = adRiskValue
		End If
	End Function
	
	'******************************************************************
	'*  Return the appropriate representative concentration.          *
	'******************************************************************
	
	Public Function RepresentativeConcentration(ByRef abLogTransformed As Boolean, ByRef adStatisticalResults() As Double, ByRef alStatisticalBasisID As Integer) As Double
		
		Dim ConstantObject As New clsSADAConstants
		
		Dim NotDetectsConstant As clsStatisticalConstants = ConstantObject.StatisticalConstants
		
		' Any basis ID other than 6, 3, 20, 16 or 1 returns the -1.0E+20 sentinel. For the handled
		' IDs a missing statistic yields 0 rather than the sentinel, so callers cannot tell a
		' missing value from a true zero.
		RepresentativeConcentration = -1.0E+20 'Used as a flag for wrong values
		
		If alStatisticalBasisID = 6 Then
			If adStatisticalResults(6) <> -1.0E+20 Then
				RepresentativeConcentration = adStatisticalResults(6)
			Else
				RepresentativeConcentration = 0
			End If
		End If
		
		If alStatisticalBasisID = 3 Then
			' When statistic 21 is zero the result is 0 whatever the other statistics hold; only
			' bases 3 and 1 make this check.
			If adStatisticalResults(21) = 0# Then
				RepresentativeConcentration = 0#
			Else
				If abLogTransformed = False Then
					' Statistic 16 must also be present, even though only statistic 3 (or 18 for
					' log-transformed data) is returned.
					If (adStatisticalResults(16) <> -1.0E+20 And adStatisticalResults(3) <> -1.0E+20) Then
						RepresentativeConcentration = adStatisticalResults(3)
					Else
						RepresentativeConcentration = 0#
					End If
				End If
				If abLogTransformed = True Then
					If (adStatisticalResults(16) <> -1.0E+20 And adStatisticalResults(18) <> -1.0E+20) Then
						RepresentativeConcentration = adStatisticalResults(18)
					Else
						RepresentativeConcentration = 0#
					End If
				End If
			End If
		End If
		
		If alStatisticalBasisID = 20 Then
			If abLogTransformed = False Then
				If (adStatisticalResults(16) <> -1.0E+20 And adStatisticalResults(3) <> -1.0E+20) Then
					' Basis 20 takes the smaller of statistic 16 and statistic 3 (18 when
					' log-transformed). For example, 16 = 40 and 3 = 55 gives 40. Unlike basis 3,
					' there is no check on statistic 21 here.
					RepresentativeConcentration = Min(adStatisticalResults(16), adStatisticalResults(3))
				Else
					RepresentativeConcentration = 0#
				End If
			End If
			If abLogTransformed = True Then
				If (adStatisticalResults(16) <> -1.0E+20 And adStatisticalResults(18) <> -1.0E+20) Then
					RepresentativeConcentration = Min(adStatisticalResults(16), adStatisticalResults(18))
				Else
					RepresentativeConcentration = 0#
				End If
			End If
		End If
		
		If alStatisticalBasisID = 16 Then
			If adStatisticalResults(16) <> -1.0E+20 Then
				RepresentativeConcentration = adStatisticalResults(16)
			Else
				RepresentativeConcentration = 0
			End If
		End If
		
		If alStatisticalBasisID = 1 Then
			If adStatisticalResults(21) = 0# Then
				RepresentativeConcentration = 0#
			Else
				If abLogTransformed = False Then
					' Basis 1 returns statistic 1, or statistic 17 for log-transformed data, with
					' no missing-value check.
					RepresentativeConcentration = adStatisticalResults(1)
				End If
				If abLogTransformed = True Then
					RepresentativeConcentration = adStatisticalResults(17)
				End If
			End If
		End If
		
		NotDetectsConstant = Nothing
		
		ConstantObject = Nothing
	End Function
	
	'*** PRG for Single PATHWAY
	
	
	'*** GENERAL SINGLE PRG CALCULATION FUNCTION                      ***
	'***                                                                    ***
	'**************************************************************************
	'*   PURPOSE: This function is used to obtain a single preliminary      *
	'*            remedial goal for a given compound.                       *
	'**************************************************************************
	Public Function SinglePRG(ByRef ahHumanHealthRiskModel As FSERAv5.HumanHealthModel, _
							  ByRef adaoSADAFile As DAO.Database, _
							  ByRef alChemicalID As Integer, _
							  ByRef alNumberOfContaminants As Integer, _
							  ByRef aclsMediaData As clsMediaData, _
							  ByRef alNumberOfMediaContaminants As Integer, _
							  ByRef alMediaTypeContaminantArray(,) As Integer, _
							  ByRef alAnalysisIndexes() As Integer, _
							  ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
							  ByRef abContaminantIsIncluded() As Boolean, _
							  ByRef aclsRiskParameters As clsRiskParameters) As Double
		
		Dim adLocalResults() As Double
		
		' The caller's model variable is replaced by this new instance, since it is passed ByRef.
		ahHumanHealthRiskModel = New FSERAv5.HumanHealthModelClass
		
		SetupRiskModelPRG(ahHumanHealthRiskModel, adaoSADAFile, alChemicalID, alNumberOfContaminants, alNumberOfMediaContaminants, alMediaTypeContaminantArray, aclsMediaData, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abContaminantIsIncluded, aclsRiskParameters, adLocalResults)
		
		' Only the first result is returned; the array is 1-based.
		SinglePRG = adLocalResults(1)
		
	End Function
	
	'*** GENERAL EXPORT FUNCTION  ***
	'***   Purpose: Saves toxicological parameters to the natural resourse  ***
	'***   inventory module. Output: None ***
	Public Sub ExportToxicologicalParameters(ByRef aSadaFile As DAO.Database, ByRef asExternalDatabaseName As String)
		
		Dim NRIDatabase As DAO.Database
		
		Dim aDBEng As DAO.Workspace
		
		' The workspace and database are opened before the error handler is set, so a failure to
		' open the external file propagates to the caller.
		aDBEng = DAODBEngine_definst.Workspaces.Item(0)
		
		NRIDatabase = aDBEng.OpenDatabase(asExternalDatabaseName)
		
		Err.Clear()
		
		On Error GoTo GeneralErrorHandler
		
		CopyTableIndexedByTableIndexerFromOneDatabaseToAnother(aSadaFile, "Chemical Parameters", NRIDatabase, "ToxicologicalProfiles")
		
		NRIDatabase.Close()
		
		Exit Sub
		
GeneralErrorHandler: 
		
		' Errors during the copy are reported here and not raised again, so the caller gets no
		' failure signal.
		MsgBox("An error (" & Err.Description & ") has occured while exporting scenario parameters.  Export will not terminate.")
		
		NRIDatabase.Close()
		
	End Sub
	
	
	'***********************************************************************
	'*   This subroutine is used to obtain toxicological characteristics  *
	'*   for human health calculations for a particular contaminant.      *
	'*                                                                    *
	'*   INPUTS                                                           *
	'*   alToxicologicalIndexes     Is an array of index numbers that     *
	'*                              represent the available chemicals .   *
	'*                              for a particular media type.          *
	'*   adaoSADAFile               Is an open database file pointer for  *
	'*                              the active SADA file.                 *
	'*   abIsARadionuclide          An array which will be loaded with    *
	'*                              TRUE or FALSE responses based upon    *
	'*                              whether or not each member in the     *
	'*                              the Toxicological Index array (above) *
	'*                              is a radionuclide or not.  The        *
	'*                              the array is indexed that same way as *
	'*                              the Toxicological Profile array.      *
	'*   abIsCarcinogenic           An array which will be loaded with    *
	'*                              TRUE or FALSE responses based upon    *
	'*                              whether or not each member in the     *
	'*                              the Toxicological Index array (above) *
	'*                              is a carcinogen or not.  The          *
	'*                              the array is indexed that same way as *
	'*                              the Toxicological Profile array.      *
	'*   abIsNonCarcinogenic        An array which will be loaded with    *
	'*                              TRUE or FALSE responses based upon    *
	'*                              whether or not each member in the     *
	'*                              the Toxicological Index array (above) *
	'*                              is a noncarcinogen or not.  The       *
	'*                              the array is indexed that same way as *
	'*                              the Toxicological Profile array.      *
	'*   abIsVolatileOrganic        An array which will be loaded with    *
	'*                              TRUE or FALSE responses based upon    *
	'*                              whether or not each member in the     *
	'*                              the Toxicological Index array (above) *
	'*                              is a volatile organic compound or not.*
	'*                              the array is indexed that same way as *
	'*                              the Toxicological Profile array.      *
	'*   abIsInOrganic              An array which will be loaded with    *
	'*                              TRUE or FALSE responses based upon    *
	'*                              whether or not each member in the     *
	'*                              the Toxicological Index array (above) *
	'*                              is a inorganic or not.  The           *
	'*                              the array is indexed that same way as *
	'*                              the Toxicological Profile array.      *
	'***********************************************************************
	
	Public Sub RetrieveHumanHealthToxicologicalCharacteristicsFromRecordSet(ByRef alToxicologicalIndexes() As Integer, _
																			  ByRef adaoSADAFile As DAO.Database, _
																			  ByRef abIsARadionuclide() As Boolean, _
																			  ByRef abIsCarcinogenic() As Boolean, _
																			  ByRef abIsNonCarcinogenic() As Boolean, _
																			  ByRef abIsVolatileOrganic() As Boolean, _
																			  ByRef abIsInOrganic() As Boolean)
		
		Dim rec As DAO.Recordset
		
		Dim n As Integer
		
		Dim alLocalNumberOfContaminants As Integer
		
		Dim asLocalSQLString As String
		
		Err.Clear()
		On Error Resume Next
		
		' A never-allocated index array makes UBound fail; the sub then exits and leaves all five
		' output arrays untouched.
		alLocalNumberOfContaminants = UBound(alToxicologicalIndexes)
		
		If Err.Number > 0 Then
			
			Err.Clear()
			alLocalNumberOfContaminants = 0
			Exit Sub
		End If
		
		' The output arrays are indexed like alToxicologicalIndexes, with element 0 unused.
		ReDim abIsARadionuclide(alLocalNumberOfContaminants)
		ReDim abIsCarcinogenic(alLocalNumberOfContaminants)
		ReDim abIsNonCarcinogenic(alLocalNumberOfContaminants)
		ReDim abIsVolatileOrganic(alLocalNumberOfContaminants)
		ReDim abIsInOrganic(alLocalNumberOfContaminants)
		
		asLocalSQLString = ""
		
		For n = 1 To alLocalNumberOfContaminants
			
			' OR is placed only between terms, so no trailing separator needs trimming.
			asLocalSQLString = asLocalSQLString & "TableIndexer = " & CStr(alToxicologicalIndexes(n))
			
			If n <> alLocalNumberOfContaminants Then
				asLocalSQLString = asLocalSQLString & " OR "
			End If
		Next n
		
		asLocalSQLString = "Select ANATYPE, TYPE, VOL_ORG, TableIndexer from [Chemical Parameters] where " & asLocalSQLString
		
		' Error trapping is turned off before the query so database errors reach the caller.
		On Error GoTo 0
		
		rec = adaoSADAFile.OpenRecordset((asLocalSQLString))
		
		For n = 1 To alLocalNumberOfContaminants
			
			' MoveFirst runs before each FindFirst so every search starts from the top of the
			' recordset.
			rec.MoveFirst()
			
			rec.FindFirst("TableIndexer = " & CStr(alToxicologicalIndexes(n)))
			
			abIsARadionuclide(n) = rec.Fields.Item("ANATYPE").Value = "Radionuclides"
			
			' A TYPE of "Both" marks the chemical as both carcinogenic and noncarcinogenic. DAO
			' field names are not case sensitive, so "TYPE" and "Type" name the same field.
			abIsCarcinogenic(n) = rec.Fields.Item("TYPE").Value = "Both" Or rec.Fields.Item("Type").Value = "Carcinogen"
			
			abIsNonCarcinogenic(n) = rec.Fields.Item("TYPE").Value = "Both" Or rec.Fields.Item("Type").Value = "Noncarcinogen"
			
			abIsVolatileOrganic(n) = rec.Fields.Item("VOL_ORG").Value = "Yes"
			
			abIsInOrganic(n) = rec.Fields.Item("ANATYPE").Value = "Inorganics"
			
		Next n
		
		rec.Close()
		
	End Sub
End Module
