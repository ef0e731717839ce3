' Writes each variography set's per-cutoff results into three project database tables through DAO.
' A row is found by the set's Key; if none exists, a row holding the key and a few identifying
' fields is appended first. The first pass fills Correlation Modeling Table for every set. A
' second pass then fills Variography Table and Variography Table Supplemental for each set in
' turn. Every row is edited for cutoffs 0 through 12 and saved before its recordset is closed.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Data.Odbc

Partial Module modDatabaseOperations

#Region "Update Project Database"
#Region "Update Variography Result"
#Region "Correlation Modeling Table"
	'--------------------------------------------------------------------------------
	' procedure : UpdateSADAFileWithVariographCollection
	' arguments : 1. Result DAO database.  2. ByRef collection of variography sets.
	' purpose : Update the correlation modeling and variography tables in the project
	'   database with the cutoff data of each variography set, adding the records
	'   that don't exist yet.
	'--------------------------------------------------------------------------------
	Sub UpdateSADAFileWithVariographCollection(ByRef adbSADAFile As DAO.Database, ByRef acolVariographySets As colVariographySets)
		Dim intCutoffIndex As Integer
		Dim sqlToExecute As String
		Dim VariographySet As clsVariographySet
        Dim SADAConstants As New clsGeospatialConstants

		' Resets the Err object only; no error handler is installed here, so a failing DAO call or
		' a missing column raises straight to the caller.
		Err.Clear()

		For Each VariographySet In acolVariographySets
			' Single quotes in the key are doubled so the SQL literal stays intact, e.g. a key A'B
			' is sent as 'A''B'.
			sqlToExecute = "Select * from [Correlation Modeling Table] where ([Key] = '" & Replace(VariographySet.Key, "'", "''") & "')"
			Dim rec As DAO.Recordset
			rec = adbSADAFile.OpenRecordset(sqlToExecute)

			' A freshly opened DAO recordset reports a RecordCount of at least 1 when any row
			' matches, so zero reliably means the key is absent.
			If rec.RecordCount = 0 Then
				rec.Close()
				' The table is opened by name to append; the new row carries only the key and the
				' two variable IDs, and the cutoff columns are filled by the edit below.
				rec = adbSADAFile.OpenRecordset("Correlation Modeling Table")
				rec.AddNew()
				rec.Fields("Key").Value = VariographySet.Key
				rec.Fields("Primary Variable ID").Value = VariographySet.PrimaryVariableID
				rec.Fields("Secondary Variable ID").Value = VariographySet.SecondaryVariableID
				rec.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
				rec.Close()
				' The keyed query is run again so that rec is positioned on the matching row
				' before Edit, whether that row was just added or already existed.
				rec = adbSADAFile.OpenRecordset(sqlToExecute)
			End If

			' Edit works on the current record, which is the first row matching the key; any
			' further rows with the same key are left unchanged.
			rec.Edit()
			' Cutoffs 0 to 12 give 13 column groups, each suffixed with the index after a space,
			' e.g. cutoff 3 writes "Nugget 3" and "First Major Range 3"; the set must answer every
			' one of these indexes.
			For intCutoffIndex = 0 To 12
				rec.Fields("Cutoff Key " & intCutoffIndex).Value = VariographySet(intCutoffIndex).Cutoff
				rec.Fields("Nugget " & intCutoffIndex).Value = VariographySet(intCutoffIndex).Nugget

				' The first and second correlation structures fill parallel column groups prefixed
				' "First" and "Second", with the same eight properties in each.
				With VariographySet(intCutoffIndex).CorrelationFirst
					rec.Fields("First Major Range " & intCutoffIndex).Value = .MajorRange
					rec.Fields("First Minor Range " & intCutoffIndex).Value = .MinorRange
					rec.Fields("First Horizontal Angle " & intCutoffIndex).Value = .HorizontalAngle
					rec.Fields("First Vertical Angle " & intCutoffIndex).Value = .VerticalAngle
					rec.Fields("First Rotation " & intCutoffIndex).Value = .RotationAboutMajorAxis
					rec.Fields("First Structure " & intCutoffIndex).Value = .StructureID
					rec.Fields("First Contribution " & intCutoffIndex).Value = .Contribution
					rec.Fields("First Z Range " & intCutoffIndex).Value = .ZRange
				End With

				With VariographySet(intCutoffIndex).CorrelationSecond
					rec.Fields("Second Major Range " & intCutoffIndex).Value = .MajorRange
					rec.Fields("Second Minor Range " & intCutoffIndex).Value = .MinorRange
					rec.Fields("Second Horizontal Angle " & intCutoffIndex).Value = .HorizontalAngle
					rec.Fields("Second Vertical Angle " & intCutoffIndex).Value = .VerticalAngle
					rec.Fields("Second Rotation " & intCutoffIndex).Value = .RotationAboutMajorAxis
					rec.Fields("Second Structure " & intCutoffIndex).Value = .StructureID
					rec.Fields("Second Contribution " & intCutoffIndex).Value = .Contribution
					rec.Fields("Second Z Range " & intCutoffIndex).Value = .ZRange
				End With

			Next

			' The edited row is committed, and the recordset is closed before the variable is
			' reused for the next set.
			rec.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
			rec.Close()
		Next

		' Second pass: for each set, the lag settings go to Variography Table and the direction
		' settings to the supplemental table.
		With SADAConstants
			For Each VariographySet In acolVariographySets
				sqlToExecute = "Select * from [Variography Table] where [Key] = '" & Replace(VariographySet.Key, "'", "''") & "'"
				Dim rec As DAO.Recordset
				rec = adbSADAFile.OpenRecordset(sqlToExecute)

				If rec.RecordCount = 0 Then
					rec.Close() 'Doesn't exist so create it
					rec = adbSADAFile.OpenRecordset("Variography Table")
					rec.AddNew()
					rec.Fields("Key").Value = VariographySet.Key
					' These stored-result fields are set only when the row is created; an existing
					' row keeps its stored values, while the lag columns below are overwritten on
					' every call.
					rec.Fields("Stored Result").Value = VariographySet.StoredResult
					rec.Fields("Stored Result ID").Value = VariographySet.StoredResultID
					rec.Fields("Primary Variable ID").Value = VariographySet.PrimaryVariableID
					rec.Fields("Secondary Variable ID").Value = VariographySet.SecondaryVariableID
					rec.Fields("Stored Result Picture Type").Value = VariographySet.StoreResultPictureType
					rec.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
					rec.Close()
					rec = adbSADAFile.OpenRecordset(sqlToExecute)
				End If
				rec.Edit()

				rec.Fields("Spatial Tolerance").Value = VariographySet.PrimaryAndSecondaryVariableSpatialTolerance
				For intCutoffIndex = 0 To 12
					' The index and the direction digit are joined with no separator, Major as 1
					' and Minor as 2: cutoff 0 major gives "LagNumber_Cutoff_01", and cutoff 12
					' minor gives "LagNumber_Cutoff_122".
					rec.Fields("LagNumber_Cutoff_" & intCutoffIndex & 1).Value = VariographySet(intCutoffIndex).Major.LagNumber
					rec.Fields("LagNumber_Cutoff_" & intCutoffIndex & 2).Value = VariographySet(intCutoffIndex).Minor.LagNumber
					rec.Fields("LagDistance_Cutoff_" & intCutoffIndex & 1).Value = VariographySet(intCutoffIndex).Major.LagLength
					rec.Fields("LagDistance_Cutoff_" & intCutoffIndex & 2).Value = VariographySet(intCutoffIndex).Minor.LagLength
					rec.Fields("LagTol_Cutoff_" & intCutoffIndex & 1).Value = VariographySet(intCutoffIndex).Major.LagTolerance
					rec.Fields("LagTol_Cutoff_" & intCutoffIndex & 2).Value = VariographySet(intCutoffIndex).Minor.LagTolerance
				Next intCutoffIndex
				rec.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
				rec.Close()

				' The supplemental row for the same key holds the angle, tolerance, bandwidth and
				' legend columns. It is created with only its key when absent.
				sqlToExecute = "Select * from [Variography Table Supplemental] where [Key] = '" & Replace(VariographySet.Key, "'", "''") & "'"
				rec = adbSADAFile.OpenRecordset(sqlToExecute)
				If rec.RecordCount = 0 Then
					rec.Close()
					rec = adbSADAFile.OpenRecordset("Variography Table Supplemental")
					rec.AddNew()
					rec.Fields("Key").Value = VariographySet.Key
					rec.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
					rec.Close() 'Close and then reopen (bug in DAO)
					rec = adbSADAFile.OpenRecordset(sqlToExecute)
				End If
				rec.Edit()

				For intCutoffIndex = 0 To 12
					' Here the index sits between "Cutoff" and "_Direction_n", e.g. cutoff 5 minor
					' writes "Angle_Cutoff5_Direction_2"; direction 1 is again Major and 2 is
					' Minor.
					rec.Fields("Angle_Cutoff" & intCutoffIndex & "_Direction_1").Value = VariographySet(intCutoffIndex).Major.HorizontalAngle
					rec.Fields("Angle_Cutoff" & intCutoffIndex & "_Direction_2").Value = VariographySet(intCutoffIndex).Minor.HorizontalAngle
					rec.Fields("Tolerance_Cutoff" & intCutoffIndex & "_Direction_1").Value = VariographySet(intCutoffIndex).Major.HorizontalAngleTolerance
					rec.Fields("Tolerance_Cutoff" & intCutoffIndex & "_Direction_2").Value = VariographySet(intCutoffIndex).Minor.HorizontalAngleTolerance
					rec.Fields("Bandwidth_Cutoff" & intCutoffIndex & "_Direction_1").Value = VariographySet(intCutoffIndex).Major.HorizontalBandwidth
					rec.Fields("Bandwidth_Cutoff" & intCutoffIndex & "_Direction_2").Value = VariographySet(intCutoffIndex).Minor.HorizontalBandwidth

					' The vertical counterparts use the Z angle, its tolerance and its bandwidth
					' for the same two directions.
					rec.Fields("ZAngle_Cutoff" & intCutoffIndex & "_Direction_1").Value = VariographySet(intCutoffIndex).Major.ZAngle
					rec.Fields("ZAngle_Cutoff" & intCutoffIndex & "_Direction_2").Value = VariographySet(intCutoffIndex).Minor.ZAngle
					rec.Fields("ZTolerance_Cutoff" & intCutoffIndex & "_Direction_1").Value = VariographySet(intCutoffIndex).Major.ZAngleTolerance
					rec.Fields("ZTolerance_Cutoff" & intCutoffIndex & "_Direction_2").Value = VariographySet(intCutoffIndex).Minor.ZAngleTolerance
					rec.Fields("ZBandwidth_Cutoff" & intCutoffIndex & "_Direction_1").Value = VariographySet(intCutoffIndex).Major.ZBandwidth
					rec.Fields("ZBandwidth_Cutoff" & intCutoffIndex & "_Direction_2").Value = VariographySet(intCutoffIndex).Minor.ZBandwidth
					' Each direction's Caption is stored as its legend text.
					rec.Fields("Legend_Cutoff" & intCutoffIndex & "_Direction_1").Value = VariographySet(intCutoffIndex).Major.Caption
					rec.Fields("Legend_Cutoff" & intCutoffIndex & "_Direction_2").Value = VariographySet(intCutoffIndex).Minor.Caption
				Next intCutoffIndex
				' The supplemental row is committed and closed before the loop moves to the next
				' set.
				rec.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
				rec.Close()
			Next
		End With

	End Sub
#End Region
#End Region
#End Region


End Module
