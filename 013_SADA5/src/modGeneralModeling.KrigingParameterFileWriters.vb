' Writes the parameter files kt3d.par and ik3d.par into the SADA directory, one line for each
' PrintLine, so the order of the calls fixes each value's line. Both writers use file number 1 and
' write the grid, vertical node and search settings in the same way. Each appends its name to the
' error report's location on entry and restores the location only on a clean exit. The ordinary
' writer handles one variography cutoff and a mean value. The indicator writer loops over a set of
' cutoffs and pairs each one with an entry of adCDF.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module modGeneralModeling
    
	
	
    ''' <summary>
    ''' Writes kt3d.par for the grid window the caller chooses: alCurrentNumX by alCurrentNumY cells
    ''' starting at adCurrentXBegin and adCurrentYBegin. It also writes a single variography cutoff.
    ''' </summary>
    Public Sub WriteOrdinaryKrigingParametersToFile(ByRef abThreeDimensional As Boolean, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsOrdinaryVariographyCutoff As clsVariographyCutoff, ByRef alCurrentNumX As Integer, ByRef alCurrentNumY As Integer, ByRef adCurrentXBegin As Double, ByRef adCurrentYBegin As Double, ByRef adMeanValue As Double, ByRef aclsErrorReport As clsErrorReport)
        'adMean value is added to data values of a normal score transform is done
		Dim auLocation As String
        Dim anNumberOfStructures As Integer
		On Error GoTo ErrorHandler
		
		' Keeps the caller's location so it can be restored on success. On error the extended path
		' stays, so the report names this method.
		auLocation = aclsErrorReport.ErrorLocation
		aclsErrorReport.ErrorLocation = auLocation & "\" & "WriteOrdinaryKrigingParametersToFile"
		
		' Closes file number 1 first in case it is still open, since FileOpen raises an error on a
		' number that is already open.
		FileClose(1)
		
		FileOpen(1, SADADirectoryLocation() & "\kt3d.par", OpenMode.Output)
		
		PrintLine(1, "'temp.dat'")
		PrintLine(1, 1, 2, 3, 4)
		PrintLine(1, -1.0E+20, 1.0E+20)
		PrintLine(1, "'kt3d.out'")
		PrintLine(1, 0)
        PrintLine(1, "'kt3d.dbg'")
        ' The grid origin is the centre of the first cell. For example, XBegin 100 with XSize 10
        ' writes 105 as the origin, followed by 10 as the spacing.
        PrintLine(1, alCurrentNumX, adCurrentXBegin + aclsGeospatialParameters.GridDefinition.XSize / 2, aclsGeospatialParameters.GridDefinition.XSize)
		PrintLine(1, alCurrentNumY, adCurrentYBegin + aclsGeospatialParameters.GridDefinition.YSize / 2, aclsGeospatialParameters.GridDefinition.YSize)
        ' A zero layer thickness is written as 0.0001 so the single z node never has a zero size.
        ' A negative thickness is written as its absolute value, so -2 becomes 2.
        If Math.Abs(aclsGeospatialParameters.Layers.LayerBeingInterpolated.ZThickness) <> 0 Then
            PrintLine(1, 1, aclsGeospatialParameters.Layers.LayerBeingInterpolated.VerticalInterpolationPoint, Math.Abs(aclsGeospatialParameters.Layers.LayerBeingInterpolated.ZThickness))
        Else
            PrintLine(1, 1, aclsGeospatialParameters.Layers.LayerBeingInterpolated.VerticalInterpolationPoint, 0.0001)
        End If
        PrintLine(1, 1, 1, 1)
		PrintLine(1, aclsGeospatialParameters.MinimumData, aclsGeospatialParameters.MaximumData)
		PrintLine(1, aclsGeospatialParameters.Octant)
		PrintLine(1, aclsGeospatialParameters.SearchRadiusAlongMajorAxis)
		PrintLine(1, aclsGeospatialParameters.MajorAxisHorizontalSearchAngle, aclsGeospatialParameters.MajorAxisVerticalSearchAngle, aclsGeospatialParameters.RotationAngleAboutMajorAxis, aclsGeospatialParameters.HorizontalSearchAnisotropy, aclsGeospatialParameters.VerticalSearchAnisotropy)
		PrintLine(1, 0, adMeanValue)

		' These lines are fixed values and do not depend on the inputs, including the drift file
		' name.
		PrintLine(1, 0, 0, 0, 0, 0, 0, 0, 0, 0)
		PrintLine(1, 0)
		PrintLine(1, 0)
		PrintLine(1, 4)
		PrintLine(1, "'extdrift.dat'")
		PrintLine(1, 4)
		
		' A StructureID of -999 marks an unused structure. The count written with the nugget is
		' the number of unmarked structures, 0 to 2, and it must match the structure blocks
		' written below. For example, with First set and Second at -999, the method writes "1,
		' nugget" and then only First's two lines.
		anNumberOfStructures = 0
		If aclsOrdinaryVariographyCutoff.CorrelationFirst.StructureID <> -999 Then
			anNumberOfStructures = anNumberOfStructures + 1
		End If
		If aclsOrdinaryVariographyCutoff.CorrelationSecond.StructureID <> -999 Then
			anNumberOfStructures = anNumberOfStructures + 1
		End If
		
		PrintLine(1, anNumberOfStructures, aclsOrdinaryVariographyCutoff.Nugget)
		
		' Each structure gets two lines: type, range and contribution, then angles and
		' anisotropies. In 2D the vertical angle and rotation are written as 0 and the z
		' anisotropy as 1, so the variography's vertical settings are not used.
		If aclsOrdinaryVariographyCutoff.CorrelationFirst.StructureID <> -999 Then
			PrintLine(1, aclsOrdinaryVariographyCutoff.CorrelationFirst.StructureID, aclsOrdinaryVariographyCutoff.CorrelationFirst.MajorRange, aclsOrdinaryVariographyCutoff.CorrelationFirst.Contribution)
			If abThreeDimensional = True Then
				PrintLine(1, aclsOrdinaryVariographyCutoff.CorrelationFirst.HorizontalAngle, aclsOrdinaryVariographyCutoff.CorrelationFirst.VerticalAngle, aclsOrdinaryVariographyCutoff.CorrelationFirst.RotationAboutMajorAxis, aclsOrdinaryVariographyCutoff.CorrelationFirst.Anisotropy, aclsOrdinaryVariographyCutoff.CorrelationFirst.ZAnisotropy)
			End If
			If abThreeDimensional = False Then
				PrintLine(1, aclsOrdinaryVariographyCutoff.CorrelationFirst.HorizontalAngle, 0, 0, aclsOrdinaryVariographyCutoff.CorrelationFirst.Anisotropy, 1)
			End If
		End If
		If aclsOrdinaryVariographyCutoff.CorrelationSecond.StructureID <> -999 Then
			PrintLine(1, aclsOrdinaryVariographyCutoff.CorrelationSecond.StructureID, aclsOrdinaryVariographyCutoff.CorrelationSecond.MajorRange, aclsOrdinaryVariographyCutoff.CorrelationSecond.Contribution)
			If abThreeDimensional = True Then
				PrintLine(1, aclsOrdinaryVariographyCutoff.CorrelationSecond.HorizontalAngle, aclsOrdinaryVariographyCutoff.CorrelationSecond.VerticalAngle, aclsOrdinaryVariographyCutoff.CorrelationSecond.RotationAboutMajorAxis, aclsOrdinaryVariographyCutoff.CorrelationSecond.Anisotropy, aclsOrdinaryVariographyCutoff.CorrelationSecond.ZAnisotropy)
			End If
			If abThreeDimensional = False Then
				PrintLine(1, aclsOrdinaryVariographyCutoff.CorrelationSecond.HorizontalAngle, 0, 0, aclsOrdinaryVariographyCutoff.CorrelationSecond.Anisotropy, 1)
			End If
		End If
		
		FileClose(1)
		' Restoring the location on success keeps later errors in the caller from being reported
		' under this method.
		aclsErrorReport.ErrorLocation = auLocation
		Exit Sub
		
' Errors are stored in the report rather than raised, so callers must check ErrorID afterwards.
' The partly written file is closed and the location is left extended.
ErrorHandler: 
		aclsErrorReport.ErrorDescription = Err.Description
		aclsErrorReport.ErrorID = Err.Number
		FileClose(1)
	End Sub
	
	''' <summary>
	''' Writes ik3d.par with the same grid and search values as kt3d.par but in a different order:
	''' the search radius comes before the angles and the octant comes after them. The output name
	''' is the caller's asOutputFile rather than a fixed name.
	''' </summary>
	Public Sub WriteIndicatorKrigingParametersToFile(ByRef abThreeDimensional As Boolean, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsVariographySet As clsVariographySet, ByRef adCDF() As Double, ByRef alCurrentNumX As Integer, ByRef alCurrentNumY As Integer, ByRef adCurrentXBegin As Double, ByRef adCurrentYBegin As Double, ByRef asOutputFile As String, ByRef aclsErrorReport As clsErrorReport)
		Dim auLocation As String
		Dim anNumStructures As Integer
		Dim anIKTransIndex As Integer
		Dim aclsVariography As clsVariographyCutoff
		On Error GoTo ErrorHandler
		
		auLocation = aclsErrorReport.ErrorLocation
		aclsErrorReport.ErrorLocation = auLocation & "\" & "WriteIndicatorKrigingParametersToFile"
		
		' File number 1 is not closed first here, so it must already be closed when this method is
		' called, or FileOpen fails into the handler.
		FileOpen(1, SADADirectoryLocation() & "\ik3d.par", OpenMode.Output)
		
		PrintLine(1, "'temp.dat'")
		PrintLine(1, 1, 2, 3, 4)
		PrintLine(1, "'directik'")
		PrintLine(1, -1.0E+20, 1.0E+20)
		' PrintLine writes a string without adding quotes, so any quoting must already be part of
		' asOutputFile.
		PrintLine(1, asOutputFile)
		PrintLine(1, 0)
        PrintLine(1, "'ik3d.dbg'")
        PrintLine(1, alCurrentNumX, adCurrentXBegin + aclsGeospatialParameters.GridDefinition.XSize / 2, aclsGeospatialParameters.GridDefinition.XSize)
		PrintLine(1, alCurrentNumY, adCurrentYBegin + aclsGeospatialParameters.GridDefinition.YSize / 2, aclsGeospatialParameters.GridDefinition.YSize)
        If Math.Abs(aclsGeospatialParameters.Layers.LayerBeingInterpolated.ZThickness) <> 0 Then
            PrintLine(1, 1, aclsGeospatialParameters.Layers.LayerBeingInterpolated.VerticalInterpolationPoint, Math.Abs(aclsGeospatialParameters.Layers.LayerBeingInterpolated.ZThickness))
        Else
            PrintLine(1, 1, aclsGeospatialParameters.Layers.LayerBeingInterpolated.VerticalInterpolationPoint, 0.0001)
        End If
		PrintLine(1, aclsGeospatialParameters.MinimumData, aclsGeospatialParameters.MaximumData)
		PrintLine(1, aclsGeospatialParameters.SearchRadiusAlongMajorAxis)
		PrintLine(1, aclsGeospatialParameters.MajorAxisHorizontalSearchAngle, aclsGeospatialParameters.MajorAxisVerticalSearchAngle, aclsGeospatialParameters.RotationAngleAboutMajorAxis, aclsGeospatialParameters.HorizontalSearchAnisotropy, aclsGeospatialParameters.VerticalSearchAnisotropy)
		PrintLine(1, aclsGeospatialParameters.Octant)
		PrintLine(1, 0, 0)
		PrintLine(1, 1)
		' This count tells the reader how many cutoff blocks follow, and the loop below writes one
		' block for each.
		PrintLine(1, aclsVariographySet.IndicatorTransformCount)
		
		' Indexes run from 1, so both the set and adCDF must hold entries 1 through
		' IndicatorTransformCount. An index outside adCDF's bounds ends in the error handler. A
		' count of 0 writes no blocks.
		For anIKTransIndex = 1 To aclsVariographySet.IndicatorTransformCount
			aclsVariography = aclsVariographySet(anIKTransIndex)
			
			anNumStructures = 0
			If aclsVariography.CorrelationFirst.StructureID <> -999 Then
				anNumStructures = anNumStructures + 1
			End If
			If aclsVariography.CorrelationSecond.StructureID <> -999 Then
				anNumStructures = anNumStructures + 1
			End If
			
			' The values are joined with single spaces into one string instead of being passed as
			' separate arguments, which PrintLine would spread across print zones. For example,
			' cutoff 5, CDF 0.3, one structure and nugget 0.1 give "5 0.3 1 0.1".
			PrintLine(1, aclsVariographySet(anIKTransIndex).Cutoff & " " & adCDF(anIKTransIndex) & " " & anNumStructures & " " & aclsVariography.Nugget)
			' Structure blocks follow the same rules as in the ordinary writer: a -999 StructureID
			' skips the block, and 2D fixes the vertical terms at 0, 0 and 1.
			If aclsVariography.CorrelationFirst.StructureID <> -999 Then
				PrintLine(1, aclsVariography.CorrelationFirst.StructureID, aclsVariography.CorrelationFirst.MajorRange, aclsVariography.CorrelationFirst.Contribution)
				If abThreeDimensional = True Then
					PrintLine(1, aclsVariography.CorrelationFirst.HorizontalAngle, aclsVariography.CorrelationFirst.VerticalAngle, aclsVariography.CorrelationFirst.RotationAboutMajorAxis, aclsVariography.CorrelationFirst.Anisotropy, aclsVariography.CorrelationFirst.ZAnisotropy)
				End If
				If abThreeDimensional = False Then
					PrintLine(1, aclsVariography.CorrelationFirst.HorizontalAngle, 0, 0, aclsVariography.CorrelationFirst.Anisotropy, 1)
				End If
			End If
			If aclsVariography.CorrelationSecond.StructureID <> -999 Then
				PrintLine(1, aclsVariography.CorrelationSecond.StructureID, aclsVariography.CorrelationSecond.MajorRange, aclsVariography.CorrelationSecond.Contribution)
				If abThreeDimensional = True Then
					PrintLine(1, aclsVariography.CorrelationSecond.HorizontalAngle, aclsVariography.CorrelationSecond.VerticalAngle, aclsVariography.CorrelationSecond.RotationAboutMajorAxis, aclsVariography.CorrelationSecond.Anisotropy, aclsVariography.CorrelationSecond.ZAnisotropy)
				End If
				If abThreeDimensional = False Then
					PrintLine(1, aclsVariography.CorrelationSecond.HorizontalAngle, 0, 0, aclsVariography.CorrelationSecond.Anisotropy, 1)
				End If
			End If
		Next anIKTransIndex
		
		' The location is restored only on this path. An error partway through the loop leaves a
		' truncated ik3d.par behind, closed by the handler.
		FileClose(1)
		aclsErrorReport.ErrorLocation = auLocation
		Exit Sub
		
ErrorHandler: 
		aclsErrorReport.ErrorDescription = Err.Description
		aclsErrorReport.ErrorID = Err.Number
		FileClose(1)
	End Sub
End Module
