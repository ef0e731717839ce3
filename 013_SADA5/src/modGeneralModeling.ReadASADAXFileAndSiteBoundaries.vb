' Reads an autotransfer control file into the caller's ByRef variables, validating each field in
' file order. It reports every failure through a message box and leaves abOk False, so callers
' must test abOk before using any output. The boundary routines grow a site extent to cover
' information sets. SnapBoundaryForAllDataSets loads each data set, replaces the boundary on the
' first set and widens it on later ones, then repairs zero-width axes. ResetControls lays out the
' three global windows inside the main form's client area.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports VBOpenGL
Imports System.Web


Partial Module modGeneralModeling


    ''' <summary>
    ''' Expected layout: new SADA file name, source data file, table name, data type, data subtype
    ''' and model name, each on its own line. Next comes the sampling exponent on a line, then the
    ''' execution type read as a delimited field. For subtype 6 only, field-name/column pairs follow
    ''' until end of file. Every output is ByRef, and abOk ends True only when the whole sequence
    ''' validates.
    ''' </summary>
    Public Sub ReadASADAXFile( _
    ByRef asSADAXFileName As String, ByRef asNewSADAFileName As String, _
    ByRef asSourceDataFileName As String, ByRef alPrimaryDataColumns() As Integer, _
    ByRef abOk As Boolean, ByRef aclsSADAConstants As clsSADAConstants, ByRef alDataType As Integer, _
    ByRef alDataSubType As Integer, ByRef asModelName As String, ByRef alSamplingRate As Integer, ByRef asTableName As String, ByRef asExecutionType As String)

        'subroutine to read the SADAX file in preparation for automatic transfer

        Dim lsSourceDataFileRight As String
        Dim lsParameter As String
        Dim lnFileNumber As Integer
        Dim liDataColumn As Integer
        Dim lsField As String
        Dim lclsDataManagmentConstants As clsDataManagmentConstants
        Dim lsName() As String
        Dim lbExists() As Boolean
        Dim liIndex As Integer
        Dim lsError As String
        Dim lnRate As Integer

        ' Set before any check so that every early Exit Sub, including the first one before a file
        ' is open, reports failure.
        abOk = False

        ' Reading past the end of a short file raises an error that lands here, so a truncated
        ' control file also ends with abOk False.
        On Error GoTo ErrHand

        'see if we have a .sdx (autotransfer) file
        'if the file received with the .sxs extension is not a legal model file then return
        If File.Exists(asSADAXFileName) = False Then
            MsgBox("Autotransfer Error: can't find .sdx file " + asSADAXFileName + ".")
            abOk = False
            Exit Sub
        End If

        'open the sodx file
        lnFileNumber = FreeFile()

        ' From here on, every validation exit closes this file number before leaving.
        FileOpen(lnFileNumber, asSADAXFileName, OpenMode.Input)

        ' The new file name is passed back as read, without any existence or format check.
        asNewSADAFileName = LineInput(lnFileNumber)

        asSourceDataFileName = LineInput(lnFileNumber)

        If File.Exists(asSourceDataFileName) = False Then
            MsgBox("Autotransfer Error: can't find source file " + asSourceDataFileName + ".")
            abOk = False
            FileClose(lnFileNumber)
            Exit Sub
        End If

        'check on the extension
        lsSourceDataFileRight = Microsoft.VisualBasic.Right(asSourceDataFileName, 4)

        asTableName = LineInput(lnFileNumber)

        If lsSourceDataFileRight = ".mdb" Then
            ' "na" in any letter case, or an empty line, counts as no table name.
            If String.Compare(asTableName, "na", True) = 0 Or asTableName = "" Then
                MsgBox("Autotransfer Error: If your data source is a Microsoft Access Database, you must specify a table name in your .sdx file.")
                abOk = False
                FileClose(lnFileNumber)
                Exit Sub
            End If
        End If

        lsParameter = LineInput(lnFileNumber)
        ' The text is converted with CInt only after it passes
        ' HalfwayCheckPassesForIntegerParameter, and the range test follows separately.
        If HalfwayCheckPassesForIntegerParameter(lsParameter) Then
            alDataType = CInt(lsParameter)
        Else
            MsgBox("Autotransfer Error: Your data type parameter must be either " & 0 & " (point samples) or " & 1 & " (gridded data).")
            abOk = False
            FileClose(lnFileNumber)
            Exit Sub
        End If

        ' Only 0 or 1 survive. For example, 2 passes the integer check above but is rejected here.
        If alDataType <> 1 And alDataType <> 0 Then
            MsgBox("Autotransfer Error: Your data type parameter must be either " & 0 & " (point samples) or " & 1 & " (gridded data).")
            abOk = False
            FileClose(lnFileNumber)
            Exit Sub
        End If

        'data subtype in subodx file
        lsParameter = LineInput(lnFileNumber)
        If HalfwayCheckPassesForIntegerParameter(lsParameter) Then
            alDataSubType = CInt(lsParameter)
        Else
            MsgBox("Autotransfer Error: Your data type parameter " & alDataSubType & " is incorrect. It must be either " & 6 & " (point samples), " & 10 & " (gridded data) or " & 11 & " (elevation data).")
            abOk = False
            FileClose(lnFileNumber)
            Exit Sub
        End If

        ' Accepted subtypes are exactly 6, 10 and 11. Only 6 causes column assignments to be read
        ' further down.
        If alDataSubType <> 11 And alDataSubType <> 10 And alDataSubType <> 6 Then
            MsgBox("Autotransfer Error: Your data type parameter " & alDataSubType & " is incorrect. It must be either " & 6 & " (point samples), " & 10 & " (gridded data) or " & 11 & " (elevation data).")
            abOk = False
            FileClose(lnFileNumber)
            Exit Sub
        End If

        asModelName = LineInput(lnFileNumber)

        'see if the name is taken, if it is terminate execution
        Call CheckDataSetName(asModelName, lsError, False, False, lsName, lbExists, abOk)

        If abOk = False Then
            MsgBox("Autotransfer Error: " & lsError)
            abOk = False
            FileClose(lnFileNumber)
            Exit Sub
        End If

        'power of 2 exponent
        lsParameter = LineInput(lnFileNumber)
        ' Stored as an exponent for now; it becomes the actual rate, 2 raised to this value, just
        ' before a successful return.
        If HalfwayCheckPassesForIntegerParameter(lsParameter) Then
            alSamplingRate = CInt(lsParameter)
        Else
            MsgBox("Autotransfer Error: Model sampling rate power parameter must be an even number, one, or zero. Terminating import.")
            abOk = False
            FileClose(lnFileNumber)
            Exit Sub
        End If

        'better be even
        If alSamplingRate Mod 2 <> 0 Then
            'except for one
            If alSamplingRate <> 1 Then
                ' Reached only for an odd exponent other than 1. For example, 3 is rejected, while
                ' 0, 1, 2 and 4 get through.
                MsgBox("Autotransfer Error: Model sampling rate power parameter must be an even number, one, or zero. Terminating import.")
                abOk = False
                FileClose(lnFileNumber)
                Exit Sub
            End If
        End If

        ' Input reads one delimited field rather than a whole line. Both accepted values, New and
        ' Append, are matched without regard to case.
        Input(lnFileNumber, asExecutionType)

        If (String.Compare(asExecutionType, "New", True) <> 0) And (String.Compare(asExecutionType, "Append", True) <> 0) Then
            MsgBox("Autotransfer Error: Execution type must be Append or New.")
            abOk = False
            FileClose(lnFileNumber)
            Exit Sub
        End If

        'this gets fairly complex
        If alDataSubType = 6 Then

            'if we have point samples then read in the index lines
            ReDim alPrimaryDataColumns(8)

            ' -1 marks a column that the file never assigned. The required-field check below
            ' relies on this marker.
            For liIndex = 0 To 8
                alPrimaryDataColumns(liIndex) = -1
            Next liIndex

            lclsDataManagmentConstants = aclsSADAConstants.DataManagementConstants
            With lclsDataManagmentConstants

                ' Each pass consumes a field name followed by its column number. An unlisted name
                ' is skipped once its number validates, and a repeated name overwrites the earlier
                ' column.
                Do Until EOF(lnFileNumber)

                    'read in the field type from the odx file
                    Input(lnFileNumber, lsField)

                    'read in the data column in the data set
                    Input(lnFileNumber, lsParameter)

                    If HalfwayCheckPassesForIntegerParameter(lsParameter) Then
                        liDataColumn = CInt(lsParameter)
                    Else
                        MsgBox("Autotransfer Error: Primary field location must be an integer value.")
                        abOk = False
                        FileClose(lnFileNumber)
                        Exit Sub
                    End If

                    ' Slot order: 0 Name, 1 CAS, 2 Easting, 3 Northing, 4 Depth, 5 Value, 6
                    ' Detect, 7 Media, 8 Date.
                    Select Case lsField

                        Case "Name"
                            alPrimaryDataColumns(0) = liDataColumn

                        Case "CAS"
                            alPrimaryDataColumns(1) = liDataColumn

                        Case "Easting"
                            alPrimaryDataColumns(2) = liDataColumn

                        Case "Northing"
                            alPrimaryDataColumns(3) = liDataColumn

                        Case "Depth"
                            alPrimaryDataColumns(4) = liDataColumn

                        Case "Value"
                            alPrimaryDataColumns(5) = liDataColumn

                        Case "Detect"
                            alPrimaryDataColumns(6) = liDataColumn

                        Case "Media"
                            alPrimaryDataColumns(7) = liDataColumn

                        Case "Date"
                            alPrimaryDataColumns(8) = liDataColumn

                    End Select

                Loop

            End With

            FileClose(lnFileNumber)

            'check to make sure we have all the basics
            With lclsDataManagmentConstants

                ' Only Name, Easting, Northing and Value are required. CAS, Depth, Detect, Media
                ' and Date may stay at -1.
                abOk = True

                'name
                If alPrimaryDataColumns(0) = -1 Then
                    abOk = False
                End If

                'easting
                If alPrimaryDataColumns(2) = -1 Then
                    abOk = False
                End If

                'northing
                If alPrimaryDataColumns(3) = -1 Then
                    abOk = False
                End If

                'value
                If alPrimaryDataColumns(5) = -1 Then
                    abOk = False
                End If
            End With
            lclsDataManagmentConstants = Nothing

            ' Leaving here skips the power-of-two conversion, so alSamplingRate still holds the
            ' exponent.
            If abOk = False Then
                MsgBox("Autotransfer Error: You must have columns assigned for the Name, Easting, Northing, and Value fields in your sdx file.")
                Exit Sub
            End If

        End If

        lnRate = alSamplingRate

        ' The power operator yields a Double that CInt turns back into an integer. Exponent 0
        ' gives 1, 1 gives 2 and 4 gives 16.
        alSamplingRate = CInt(2 ^ lnRate)

        abOk = True

        Exit Sub

ErrHand:
        MsgBox("Autotransfer Error: An error (" & Err.Description & ") occured during data transfer.")
        abOk = False
        ' lnFileNumber stays 0 until FreeFile assigns it, so an error raised before the file is
        ' opened skips the close.
        If lnFileNumber <> 0 Then
            FileClose(lnFileNumber)
        End If
    End Sub
    ''' <summary>
    ''' A hard snap replaces the boundary with a clone of the information set's extent. A soft snap
    ''' widens it to the union of both on each axis. For example, boundary easting 100–200 and set
    ''' easting 50–150 give 50–200 on a soft snap.
    ''' </summary>
    Public Sub AdjustSiteBoundariesSoftOrHard(ByRef aclsInformationSet As clsInformationSet, ByRef abHardSnap As Boolean, ByRef aclsSADAConstants As clsSADAConstants, ByRef aclsUserDefinedSiteBoundary As clsDataSpatialExtent)

        Dim lclsInformationSpatialExtent As clsDataSpatialExtent = New clsDataSpatialExtent
        Dim lclsDataSubtypeConstants As clsDataSubTypes
        With aclsInformationSet

            lclsDataSubtypeConstants = aclsSADAConstants.DataSubTypes

            'get information set boundaries
            lclsInformationSpatialExtent = .MySpatialExtent

            'set extents to just the values in the information set
            If abHardSnap = True Then
                ' Because the parameter is ByRef, the caller's variable now refers to this clone
                ' rather than to the set's own extent object.
                aclsUserDefinedSiteBoundary = lclsInformationSpatialExtent.Clone()
            Else
                'update the display window extents to include the information set
                With aclsUserDefinedSiteBoundary


                    ' Minimums and maximums are merged independently, so a boundary can only grow
                    ' on a soft snap and never shrink.
                    .EastingMinimum = System.Math.Min(.EastingMinimum, lclsInformationSpatialExtent.EastingMinimum)
                    .NorthingMinimum = System.Math.Min(.NorthingMinimum, lclsInformationSpatialExtent.NorthingMinimum)


                    .EastingMaximum = System.Math.Max(.EastingMaximum, lclsInformationSpatialExtent.EastingMaximum)
                    .NorthingMaximum = System.Math.Max(.NorthingMaximum, lclsInformationSpatialExtent.NorthingMaximum)


                    .VerticalMinimum = System.Math.Min(.VerticalMinimum, lclsInformationSpatialExtent.VerticalMinimum)
                    .VerticalMaximum = System.Math.Max(.VerticalMaximum, lclsInformationSpatialExtent.VerticalMaximum)

                End With
            End If

        End With
        lclsDataSubtypeConstants = Nothing

    End Sub
    ''' <summary>
    ''' After a completed run, the caller's boundary is the union of every data set's extent, and
    ''' the boundary passed in is discarded. A canceled run leaves the caller's boundary untouched.
    ''' </summary>
    Public Sub SnapBoundaryForAllDataSets(ByRef aclsUserDefinedSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsSADAConstants As clsSADAConstants)

        'subroutine to step through all the data sets and fit the site boundaries to them

        Dim lnDataSet As Integer
        Dim lclsInformationSet As clsInformationSet

        'need to keep a copy of the user defined boundaries
        Dim aclsHoldingSiteBoundary As clsDataSpatialExtent = aclsUserDefinedSiteBoundaries.Clone()

        ' The first data set gets a hard snap, which discards the incoming extent. Later sets get
        ' soft snaps that widen it. For example, sets spanning easting 0–10 and 20–30 end at 0–30,
        ' whatever boundary came in.
        Dim abFirstPass As Boolean = True

        Dim lfrmProgressSingle As frmSingleProgress = New frmSingleProgress

        'process all the data
        lfrmProgressSingle.ShowTheForm("Processing all information...", 0, aclsDataQueryTools.NumberOfContaminants, "", False)
        ' Data sets are numbered from 1. With zero data sets the loop is skipped, and the copy of
        ' the original boundary only goes through the zero-width check.
        For lnDataSet = 1 To aclsDataQueryTools.NumberOfContaminants Step 1

            'get an information set
            lclsInformationSet = New clsInformationSet
            lclsInformationSet.DataSubtype = aclsDataQueryTools.DataSubTypes(lnDataSet)
            lclsInformationSet.DataType = aclsDataQueryTools.DataTypes(lnDataSet)
            ' The loop index serves as the identifier of the set being loaded.
            lclsInformationSet.ChemicalID = lnDataSet

            'if we have sampling data we just need info (1) and type, if we have mdm, that is in there as well
            lclsInformationSet.PartialLoadOfTheInformationSet(aclsDataQueryTools, aclsStoredModelResults)

            Call AdjustSiteBoundariesSoftOrHard(lclsInformationSet, abFirstPass, aclsSADAConstants, aclsHoldingSiteBoundary)

            'used for one time passes
            If abFirstPass = True Then
                abFirstPass = False
            End If

            'update the form
            lfrmProgressSingle.UpdateTheForm("Processing all information...", lnDataSet, "")
            ' Lets the progress form process clicks, so the cancel flag checked next can become
            ' True mid-run.
            Application.DoEvents()

            'check cancel
            If lfrmProgressSingle.ProcessWasCanceled = True Then
                lfrmProgressSingle.UnloadTheForm()
                Exit Sub
            End If
        Next lnDataSet

        ' Repairs equal minimum and maximum values before the result is copied back to the caller.
        Call CheckAndCorrectUserSiteBoundariesForWhenOneOrMoreExtentCouldBeZero(aclsHoldingSiteBoundary)

        aclsUserDefinedSiteBoundaries = aclsHoldingSiteBoundary.Clone()

        'unload form
        lfrmProgressSingle.UnloadTheForm()

    End Sub
    ''' <summary>
    ''' Only easting and northing are tested; vertical extents are left as they are. Each degenerate
    ''' axis is widened around its single value.
    ''' </summary>
    Public Sub CheckAndCorrectUserSiteBoundariesForWhenOneOrMoreExtentCouldBeZero(ByRef aclsUserDefinedSiteBoundaries As clsDataSpatialExtent)

        If aclsUserDefinedSiteBoundaries.EastingMinimum = aclsUserDefinedSiteBoundaries.EastingMaximum Then
            MsgBox("When snap operations were performed, the easting minimum and the easting maximum were found to be equal. This is not allowed. SADA will center the extents over your data for now. You will need to further modify the extents to suit your needs.")

            If aclsUserDefinedSiteBoundaries.EastingMinimum > 0 Then
                ' Positive case: 100–100 becomes 50–150. The minimum stays positive afterward, so
                ' neither branch of the following If runs again.
                aclsUserDefinedSiteBoundaries.EastingMinimum = aclsUserDefinedSiteBoundaries.EastingMinimum / 2
                aclsUserDefinedSiteBoundaries.EastingMaximum = aclsUserDefinedSiteBoundaries.EastingMaximum + aclsUserDefinedSiteBoundaries.EastingMinimum
            End If

            If aclsUserDefinedSiteBoundaries.EastingMinimum = 0 Then
                ' A zero-width axis at 0 becomes -1 to 1.
                aclsUserDefinedSiteBoundaries.EastingMinimum = -1
                aclsUserDefinedSiteBoundaries.EastingMaximum = 1
            ElseIf aclsUserDefinedSiteBoundaries.EastingMinimum < 0 Then
                ' Negative case: -100–-100 becomes -150 to -50, still centered on -100.
                aclsUserDefinedSiteBoundaries.EastingMinimum = aclsUserDefinedSiteBoundaries.EastingMinimum + aclsUserDefinedSiteBoundaries.EastingMinimum / 2
                aclsUserDefinedSiteBoundaries.EastingMaximum = aclsUserDefinedSiteBoundaries.EastingMaximum - (aclsUserDefinedSiteBoundaries.EastingMaximum / 2)
            End If
        End If

        If aclsUserDefinedSiteBoundaries.NorthingMinimum = aclsUserDefinedSiteBoundaries.NorthingMaximum Then
            MsgBox("When snap operations were performed, the northing minimum and the northing maximum were found to be equal. This is not allowed. SADA will center the extents over your data for now. You will need to further modify the extents to suit your needs.")

            If aclsUserDefinedSiteBoundaries.NorthingMinimum > 0 Then
                ' Same positive widening as easting. For example, 40–40 becomes 20–60.
                aclsUserDefinedSiteBoundaries.NorthingMinimum = aclsUserDefinedSiteBoundaries.NorthingMinimum / 2
                aclsUserDefinedSiteBoundaries.NorthingMaximum = aclsUserDefinedSiteBoundaries.NorthingMaximum + aclsUserDefinedSiteBoundaries.NorthingMinimum
            End If

            If aclsUserDefinedSiteBoundaries.NorthingMinimum = 0 Then
                aclsUserDefinedSiteBoundaries.NorthingMinimum = -1
                aclsUserDefinedSiteBoundaries.NorthingMaximum = 1
            ElseIf aclsUserDefinedSiteBoundaries.NorthingMinimum < 0 Then
                ' Same negative widening as easting. For example, -40–-40 becomes -60 to -20.
                aclsUserDefinedSiteBoundaries.NorthingMinimum = aclsUserDefinedSiteBoundaries.NorthingMinimum + aclsUserDefinedSiteBoundaries.NorthingMinimum / 2
                aclsUserDefinedSiteBoundaries.NorthingMaximum = aclsUserDefinedSiteBoundaries.NorthingMaximum - (aclsUserDefinedSiteBoundaries.NorthingMaximum / 2)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Docks the steps window on the left at full client height. The graphics viewer goes on the
    ''' right with two-thirds of the remaining width, and the parameter window's stored rectangle
    ''' gets the gap between them less 5. For example, with client width 1200 and steps width 300,
    ''' the viewer is 600 wide at left 600, and the parameter window sits at X 300 with width 295.
    ''' </summary>
    Public Sub ResetControls()

        With gfrmStepsWindow
            .Top = 0
            .Left = 0
            .Dock = System.Windows.Forms.DockStyle.Left
            .Height = gfrmTheMainForm.ClientSize.Height

            If Not (.Visible) Then
                .Show()
            End If
        End With

        With gfrmGraphicsViewer
            .Top = gfrmStepsWindow.Top
            .Dock = System.Windows.Forms.DockStyle.Right
            .Height = gfrmStepsWindow.Height
            ' The viewer's width must be set before the next line, because its Left is computed
            ' from this width.
            .Width = CInt(0.6666666666666666 * (gfrmTheMainForm.ClientSize.Width - gfrmStepsWindow.Width))
            .Left = gfrmTheMainForm.ClientSize.Width - .Width

            If Not (.Visible) Then
                .Show()
            End If
        End With

        With gclsStepForms
            ' Clears the suppression flag so later changes to the parameter window's location and
            ' size are no longer held back.
            .ParameterWindowLocationAndDimensionChangeIsSuppressed = False
            .ParameterWindowLocationAndDimension.X = gfrmStepsWindow.Left + gfrmStepsWindow.Width
            .ParameterWindowLocationAndDimension.Y = 0
            ' Depends on both windows' widths already being set above. Moving this block earlier
            ' would compute the gap from stale widths.
            .ParameterWindowLocationAndDimension.Width = gfrmTheMainForm.ClientSize.Width - gfrmStepsWindow.Width - gfrmGraphicsViewer.Width - 5
            .ParameterWindowLocationAndDimension.Height = gfrmStepsWindow.Height
        End With

    End Sub
End Module
