Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmTheMainForm
    Inherits System.Windows.Forms.Form

    Public Shared Property DefInstance() As frmTheMainForm
        Get
            ' A disposed form is replaced as well, so a Get after the form was closed builds a new
            ' one. m_InitializingDefInstance is True only while that constructor runs.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmTheMainForm
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmTheMainForm)
            ' Assigning Nothing makes the next Get build a new form.
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Public Sub FillInTheMainFormWithChemicalIndependentParameters( _
                ByRef aclsAnalysisTypes As clsAnalysisTypes, _
                ByRef aclsMediaData As clsMediaData, _
                ByRef aclsSelectionState As clsSelectionState, _
                ByRef adbSADAFile As DAO.Database, _
                ByRef alNumberOfMediaContaminants() As Integer, _
                ByRef abContaminantIsIncluded() As Boolean, _
                ByRef alMediaTypeContaminantArray(,) As Integer, _
                ByRef asContaminantNames() As String, _
                ByRef asCASNumbers() As String, _
                ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
                 ByVal alAnalysisIndexes() As Integer, _
                ByRef abIncludeContaminantIfRegisteredForCurrentAnalysis As Boolean, _
                ByVal abContaminantMayBeIncluded() As Boolean, _
                ByRef alTableIndexersCorrespondingToAlphabetizedNames() As Integer, _
                ByRef asInterviewStrings() As String, _
                ByRef alComboIndexToInterviewArray() As Integer, _
                ByRef abSADAFileHasHardData As Boolean, _
                ByRef alTotalNumberOfImportColumns As Integer, _
                ByRef acolHTMLReports As colHTMLReports, _
                ByRef aclsAnalyisTypes As clsAnalysisTypes, _
                ByRef abContaminantIsDeleted() As Boolean, _
                ByRef aclsPictureProperties As clsPictureProperties)
        '==========================================================================
        '   Routine fills the analysis combobox, fills the media
        '   combobox, then fills the analyte combobox with the names of the
        '   chemicals that are available for the current analysis and media.
        '==========================================================================
        Dim lWorkingMediaID As Integer
        Dim clsConstants As New clsSADAConstants
        mnuDrawVerticalSamplesInOrder.Checked = aclsPictureProperties.DrawVerticalSamplesInOrder
        FillInTheAnalysisTypeComboBox(aclsAnalysisTypes, aclsMediaData, aclsSelectionState)
        If abIncludeContaminantIfRegisteredForCurrentAnalysis Then
            mnuShowOnlyIncludedContaminants.Checked = True
        Else
            mnuShowOnlyIncludedContaminants.Checked = False
        End If
        ' The media combo is filled before the analyte calls below. Those calls index
        ' alNumberOfMediaContaminants by aclsMediaData.MediaId, so that array needs an entry for
        ' the current media id.
        FillMediaComboBox(cmbMedia, aclsMediaData, True, aclsSelectionState)
        '   Now fill the Analyte ComboBox with the names of the media-specific
        '       chemicals as found in the ListOfChemicals table
        Call BuildSetOfAnalytesForCurrentAnalysisAndMediatype( _
                   adbSADAFile, _
                   aclsAnalysisTypes, _
                   asContaminantNames, _
                   asCASNumbers, _
                   abContaminantIsRegisteredForCurrentAnalysis, _
                   alAnalysisIndexes, _
                   alNumberOfMediaContaminants(aclsMediaData.MediaId), _
                   alMediaTypeContaminantArray, _
                   abIncludeContaminantIfRegisteredForCurrentAnalysis, _
                   abContaminantMayBeIncluded, _
                   abContaminantIsIncluded, _
                   aclsMediaData, _
                   alTableIndexersCorrespondingToAlphabetizedNames, _
                   AnalyteComboBox, _
                   aclsSelectionState, _
                   abContaminantIsDeleted _
                   )
        ' This fill runs after the analyte set is built and receives the same contaminant arrays.
        ' It takes aclsAnalyisTypes, a separate argument from the aclsAnalysisTypes used above.
        Call FillInTheAnalyteCombobox(adbSADAFile, _
                                    alNumberOfMediaContaminants(aclsMediaData.MediaId), _
                                    abContaminantIsIncluded, _
                                    alMediaTypeContaminantArray, _
                                    aclsMediaData, _
                                    asContaminantNames, _
                                    alTableIndexersCorrespondingToAlphabetizedNames, _
                                    AnalyteComboBox, _
                                    True, _
                                    True, _
                                    aclsAnalyisTypes, _
                              aclsSelectionState _
                                    )
    End Sub

    Public Sub FillInTheFormWithChemicalDependentParameters(ByRef acolLayerDesigns As colLayerDesigns, _
                                            ByRef abSADAFileHasHardData As Boolean, _
                                            ByRef adbSADAFile As DAO.Database, _
                                            ByRef alChemicalId As Integer, _
                                            ByRef alTotalNumberOfImportColumns As Integer, _
                                            ByVal alDataType As Integer, _
                                            ByVal aclsSADAConstants As clsSADAConstants)
        '==========================================================================
        '
        '   The purpose of this routine is to update the layer combo and the
        '   LabelCombo when the user changes the selection of a contaminant.
        '
        '==========================================================================
        Call PopulateLayerComboBox(acolLayerDesigns.CurrentLayerDesign.Layers, (cmbLayers))
        '   Fill in the label fields BUT ONLY IF A SPECIFIC CHEMICAL HAS BEEN SELECTED
        Call FillInTheLabelComboBox(abSADAFileHasHardData, adbSADAFile, LabelCombo, alChemicalId, alDataType, aclsSADAConstants)
        ' The label combo is empty when no chemical is selected or the data type is neither 0 nor
        ' 2. This check keeps the selection from being set in that case.
        If LabelCombo.Items.Count > 0 Then
            ' With N field names listed, items 0 to N-1 are the fields, N is "Plotted Value" and
            ' N+1 is "(None)". This index selects "(None)" only when the combo holds exactly
            ' alTotalNumberOfImportColumns field names. If the counts differ, another item is
            ' selected, and an index past the last item makes SelectedIndex throw.
            LabelCombo.SelectedIndex = alTotalNumberOfImportColumns + 1
        End If
    End Sub

    Public Sub FillInTheLabelComboBox(ByRef adbSADAFileHasHardData As Boolean, _
                               ByRef adbSADAFile As DAO.Database, _
                               ByRef acmbComboBox As System.Windows.Forms.ComboBox, _
                               ByRef alChemicalID As Integer, _
                               ByRef alDataType As Integer, _
                               ByRef aclsSADAConstants As clsSADAConstants _
                               )
        Dim lIndex As Integer
        '==========================================================================
        '
        '   The purpose of this routine is to assign the legitimate field names
        '   to the label combo.
        '
        '==========================================================================
        Dim rstTemp As DAO.Recordset
        acmbComboBox.Items.Clear()
        ' Nothing is added unless a chemical is selected and the data type is 0 or 2. In every
        ' other case the Clear above leaves the combo empty.
        If alChemicalID > 0 Then
            If alDataType = 2 Or alDataType = 0 Then
                ' Setting Index below needs a table-type recordset, which DAO opens by default for
                ' a local table.
                rstTemp = adbSADAFile.OpenRecordset("Selected Data")
                rstTemp.Index = "TableIndexer"
                ' Field names are added by position, 0 through Fields.Count - 4, so the last three
                ' fields of "Selected Data" are never listed. With 10 fields, positions 0 to 6 are
                ' added. Only fields that come before those last three are offered.
                For lIndex = 1 To rstTemp.Fields.Count - 3 'DO NOT INCLUDE TableIndexer which was created and not a part of the original imported dataset
                    acmbComboBox.Items.Add(rstTemp.Fields(lIndex - 1).Name)
                Next lIndex
                '   ************* The following lines are inserted after version 4.270 *****************
                '       so that a value called "Plotted Value" (but no field name) is available in the label combobox
                '       This is needed because if a field name is transformed into a log value and if the user chooses
                '       (as he should) to transform the label field then the transformed field will be included in the
                '       list.  If it is a number and not a category, the user probably will not regret the transformation
                '       but will instead wish the data to be concrete rather than a transformation.  However, the label
                '       should reflect reality which is that the concentration column has been logged, but I will
                '       label the column "plotted value" not wishing to get the user confused as to why we
                '       flagged his data for transformation.
                acmbComboBox.Items.Add("Plotted Value")
                acmbComboBox.Items.Add("(None)")
                rstTemp.Close()
            End If
        End If
    End Sub

    Public Sub SetupInterviewComboBox( _
                               ByRef alNewMediaType As Integer, _
                               ByRef alOldMediaType As Integer, _
                               ByRef aclsAnalysisType As clsAnalysisTypes, _
                               ByRef abPooledData As Boolean, _
                               ByRef asInterviewStrings() As String, _
                               ByRef alComboBoxIndexToInterviewTypeArray() As Integer, _
                               ByRef abSADAFileHasHardData As Boolean, _
                               ByRef abSetListIndex As Boolean, _
                               ByRef acmbComboBox As System.Windows.Forms.ComboBox, _
                               ByRef aclsSelectionState As clsSelectionState, _
                               ByRef alDataType As Integer, _
                               ByRef alDataSubType As Integer)
        '==========================================================================
        '
        '   This routine sets up the processes that are effected by the selection
        '   of a contaminant.
        '
        '==========================================================================
        Dim lNumberOfInterviews As Integer
        Dim lInterviewLoop As Integer
        Dim lComboItemLoop As Integer
        Dim lNumberOfComboBoxItems As Integer
        Dim lcur_interview As Integer
        Dim bAnInterviewableQuestionWasFound As Boolean
        Dim clsConstants As New clsSADAConstants
        Dim clsInterviews As clsInterviewTypes
        Dim clsMedia As clsMediaTypes
        clsInterviews = clsConstants.InterviewTypes()
        ' asInterviewStrings is written on every call, before any early exit, and needs an upper
        ' bound of at least 34. Index 30 is never written here.
        asInterviewStrings(34) = "Draw a ratio map"
        asInterviewStrings(32) = "Smooth/reduce borehole data"
        asInterviewStrings(33) = "Plot sum of fractions"
        asInterviewStrings(1) = "Plot my data"
        '   MARSSIM
        asInterviewStrings(5) = "Model spatial correlation"
        asInterviewStrings(6) = "Draw block design"
        asInterviewStrings(7) = "Interpolate my data"
        '   These interview strings differ under different analyses
        If aclsAnalysisType.SelectedAnalysis = clsAnalysisTypeConstants.NRCDCGLScreening Then
            asInterviewStrings(9) = "Probability of exceeding DCGL map"
            asInterviewStrings(12) = "Define elevated area map"
            asInterviewStrings(17) = "Cost vs DCGL"
            asInterviewStrings(2) = "Perform an elevated measurement comparison"
        Else
            asInterviewStrings(9) = "Draw a probability map"
            asInterviewStrings(12) = "Draw an area of concern map"
            asInterviewStrings(17) = "Calculate cost vs cleanup"
            asInterviewStrings(2) = "Draw a data screen map"
        End If
        asInterviewStrings(27) = "Setup my site"
        asInterviewStrings(18) = "Develop sample design"
        asInterviewStrings(8) = "Draw a variance map"
        asInterviewStrings(10) = "Draw a contoured risk map"
        asInterviewStrings(3) = "Draw a point risk map"
        asInterviewStrings(28) = "Perform geostatistical simulation"
        asInterviewStrings(15) = "Update my probability map"
        asInterviewStrings(16) = "Update my variance map"
        asInterviewStrings(13) = "View my model"
        asInterviewStrings(14) = "View my model variance"
        asInterviewStrings(4) = "Draw an eco point dose map"
        asInterviewStrings(11) = "Draw a contoured eco dose map"
        asInterviewStrings(19) = "Draw an empty plot"
        ' Subtype 2 marks steps 20 and 21 as "(no update)". Otherwise they read the same as steps
        ' 12 and 17 do outside analysis 4.
        If alDataSubType = 2 Then
            asInterviewStrings(20) = "Draw an area of concern map (no update)"
            asInterviewStrings(21) = "Calculate cost vs cleanup (no update)"
        Else
            asInterviewStrings(20) = "Draw an area of concern map"
            asInterviewStrings(21) = "Calculate cost vs cleanup"
        End If
        asInterviewStrings(22) = "Draw a LISA Map"
        asInterviewStrings(23) = "Show Results"
        asInterviewStrings(25) = "Detect elevated area"
        asInterviewStrings(26) = "Define elevated area"
        asInterviewStrings(24) = "Perform MARSSIM Analysis (Scenario A)"
        asInterviewStrings(29) = "Draw elevation"
        asInterviewStrings(31) = "Simple map arithmetic"
        '   Determine whether an interview stage is appropriate for the selected media
        '   and the selected analysis
        If (alNewMediaType = alOldMediaType And _
            alNewMediaType <> 0 And _
            alOldMediaType <> 0) AndAlso _
           (aclsAnalysisType.PreviouslySelectedAnalysis = aclsAnalysisType.SelectedAnalysis And _
            aclsAnalysisType.PreviouslySelectedAnalysis <> 0 And _
            aclsAnalysisType.SelectedAnalysis <> 0 AndAlso _
            aclsSelectionState.PreviouslySelectedAnalyte = aclsSelectionState.Analyte) Then
            Exit Sub
        End If
        ' From here on the analysis is unchanged. When both old and new media are among 1, 2, 3,
        ' 4, 5, 7 and 9, the list is rebuilt only if the analyte went from none to one or from one
        ' to none. A switch between two selected analytes, or staying with none, keeps the current
        ' list. Media 6, 10 and 11, or a move to or from them, always fall through to the rebuild.
        If aclsAnalysisType.PreviouslySelectedAnalysis = aclsAnalysisType.SelectedAnalysis Then
            clsMedia = clsConstants.MediaTypes()
            Select Case alNewMediaType
                Case 1, 2, 3, 4, 5, 7, 9
                    Select Case alOldMediaType
                        Case 1, 2, 3, 4, 5, 7, 9
                            If aclsSelectionState.PreviouslySelectedAnalyte = 0 And _
                               aclsSelectionState.Analyte = 0 Then
                                Exit Sub
                            ElseIf aclsSelectionState.PreviouslySelectedAnalyte <> 0 And _
                                   aclsSelectionState.Analyte <> 0 Then
                                Exit Sub
                            End If
                    End Select
                Case 6
                    'Nothing really needed here because all material is handled as a background item
                Case 10
                    'Nothing really needed here because all material is handled as a background item
                Case 11
                    'Nothing really needed here because all material is handled as a background item
            End Select
            clsMedia = Nothing
        End If
        ' Media 10 and 11 get one fixed step whatever the analyte or analysis: 23 ("Show Results")
        ' and 1 ("Plot my data") respectively.
        Select Case alNewMediaType
            Case 10
                lNumberOfInterviews = 1
                ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                alComboBoxIndexToInterviewTypeArray(1) = 23
            Case 11
                lNumberOfInterviews = 1
                ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                alComboBoxIndexToInterviewTypeArray(1) = 1
            ' If no branch below matches the analysis, data type or subtype,
            ' alComboBoxIndexToInterviewTypeArray is not reassigned. The combo is then rebuilt
            ' from whatever array the caller passed in.
            Case Else
                If aclsSelectionState.Analyte > 0 Then '   A chemical has been selected
                    If aclsAnalysisType.SelectedAnalysis = clsAnalysisTypeConstants.MARSSIMDataAnalysis Then   '   MARSSIM
                        ' Analysis 5 offers only step 24, whatever the data type.
                        lNumberOfInterviews = 1
                        ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                        alComboBoxIndexToInterviewTypeArray(1) = 24
                    End If
                    If aclsAnalysisType.SelectedAnalysis = clsAnalysisTypeConstants.General Then
                        If alDataType = 2 Then
                            lNumberOfInterviews = 2
                            ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                            alComboBoxIndexToInterviewTypeArray(1) = 1
                            alComboBoxIndexToInterviewTypeArray(2) = 18
                        End If
                        If alDataType = 0 Then
                            lNumberOfInterviews = 13
                            ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                            alComboBoxIndexToInterviewTypeArray(1) = 1
                            alComboBoxIndexToInterviewTypeArray(2) = 2
                            alComboBoxIndexToInterviewTypeArray(3) = 34
                            alComboBoxIndexToInterviewTypeArray(4) = 5
                            alComboBoxIndexToInterviewTypeArray(5) = 7
                            alComboBoxIndexToInterviewTypeArray(6) = 8
                            alComboBoxIndexToInterviewTypeArray(7) = 9
                            alComboBoxIndexToInterviewTypeArray(8) = 12
                            alComboBoxIndexToInterviewTypeArray(9) = 17
                            alComboBoxIndexToInterviewTypeArray(10) = 22
                            alComboBoxIndexToInterviewTypeArray(11) = 18
                            alComboBoxIndexToInterviewTypeArray(12) = 28
                            alComboBoxIndexToInterviewTypeArray(13) = 32
                        End If
                        ' Under analysis 1, gridded data (type 1) uses this inline table rather
                        ' than InterviewStepsForGriddedDAtaUnderNonGeneralAnalysis. Here subtypes
                        ' 10 and 2 offer more steps, and subtype 3 has no entry, so a change meant
                        ' for all analyses has to be made in both places.
                        If alDataType = 1 Then
                            Select Case alDataSubType
                                Case 11
                                    lNumberOfInterviews = 2
                                    ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                                    alComboBoxIndexToInterviewTypeArray(1) = 29
                                    alComboBoxIndexToInterviewTypeArray(2) = 5
                                Case 10
                                    lNumberOfInterviews = 6
                                    ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                                    alComboBoxIndexToInterviewTypeArray(1) = 13
                                    alComboBoxIndexToInterviewTypeArray(2) = 5
                                    alComboBoxIndexToInterviewTypeArray(3) = 20
                                    alComboBoxIndexToInterviewTypeArray(4) = 21
                                    alComboBoxIndexToInterviewTypeArray(5) = 18
                                    alComboBoxIndexToInterviewTypeArray(6) = 31
                                Case 2
                                    ' With hard data in the file, subtype 2 adds steps 15, 12 and
                                    ' 17 to the five it offers otherwise.
                                    If abSADAFileHasHardData Then
                                        lNumberOfInterviews = 8
                                        ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                                        alComboBoxIndexToInterviewTypeArray(1) = 13
                                        alComboBoxIndexToInterviewTypeArray(2) = 5
                                        alComboBoxIndexToInterviewTypeArray(3) = 15
                                        alComboBoxIndexToInterviewTypeArray(4) = 12
                                        alComboBoxIndexToInterviewTypeArray(5) = 17
                                        alComboBoxIndexToInterviewTypeArray(6) = 20
                                        alComboBoxIndexToInterviewTypeArray(7) = 21
                                        alComboBoxIndexToInterviewTypeArray(8) = 18
                                    Else
                                        lNumberOfInterviews = 5
                                        ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                                        alComboBoxIndexToInterviewTypeArray(1) = 13
                                        alComboBoxIndexToInterviewTypeArray(2) = 5
                                        alComboBoxIndexToInterviewTypeArray(3) = 20
                                        alComboBoxIndexToInterviewTypeArray(4) = 21
                                        alComboBoxIndexToInterviewTypeArray(5) = 18
                                    End If
                                Case 1, 9
                                    lNumberOfInterviews = 5
                                    ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                                    alComboBoxIndexToInterviewTypeArray(1) = 13
                                    alComboBoxIndexToInterviewTypeArray(2) = 5
                                    alComboBoxIndexToInterviewTypeArray(3) = 20
                                    alComboBoxIndexToInterviewTypeArray(4) = 21
                                    alComboBoxIndexToInterviewTypeArray(5) = 18
                            End Select
                        End If
                    End If          '   End of "If aclsAnalysisType.SelectedAnalysis = 1 Then"
                    If aclsAnalysisType.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Then
                        If alDataType = 2 Then
                            lNumberOfInterviews = 6
                            ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                            alComboBoxIndexToInterviewTypeArray(1) = 1
                            alComboBoxIndexToInterviewTypeArray(2) = 3
                            alComboBoxIndexToInterviewTypeArray(3) = 10
                            alComboBoxIndexToInterviewTypeArray(4) = 12
                            alComboBoxIndexToInterviewTypeArray(5) = 17
                            alComboBoxIndexToInterviewTypeArray(6) = 18
                        End If
                        If alDataType = 0 Then
                            lNumberOfInterviews = 14
                            ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                            alComboBoxIndexToInterviewTypeArray(1) = 1
                            alComboBoxIndexToInterviewTypeArray(2) = 2
                            alComboBoxIndexToInterviewTypeArray(3) = 3
                            alComboBoxIndexToInterviewTypeArray(4) = 5
                            alComboBoxIndexToInterviewTypeArray(5) = 7
                            alComboBoxIndexToInterviewTypeArray(6) = 8
                            alComboBoxIndexToInterviewTypeArray(7) = 9
                            alComboBoxIndexToInterviewTypeArray(8) = 10
                            alComboBoxIndexToInterviewTypeArray(9) = 12
                            alComboBoxIndexToInterviewTypeArray(10) = 17
                            alComboBoxIndexToInterviewTypeArray(11) = 22
                            alComboBoxIndexToInterviewTypeArray(12) = 18
                            alComboBoxIndexToInterviewTypeArray(13) = 28
                            alComboBoxIndexToInterviewTypeArray(14) = 32
                        End If
                        If alDataType = 1 Then
                            Call InterviewStepsForGriddedDAtaUnderNonGeneralAnalysis(alComboBoxIndexToInterviewTypeArray, alDataSubType, lNumberOfInterviews, clsConstants)
                        End If
                    End If
                    If aclsAnalysisType.SelectedAnalysis = clsAnalysisTypeConstants.Ecological Then
                        If alDataType = 2 Then
                            lNumberOfInterviews = 2
                            ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                            alComboBoxIndexToInterviewTypeArray(1) = 1
                            alComboBoxIndexToInterviewTypeArray(2) = 18
                        End If
                        If alDataType = 0 Then
                            lNumberOfInterviews = 16
                            ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                            alComboBoxIndexToInterviewTypeArray(1) = 1
                            alComboBoxIndexToInterviewTypeArray(2) = 2
                            alComboBoxIndexToInterviewTypeArray(3) = 3
                            alComboBoxIndexToInterviewTypeArray(4) = 4
                            alComboBoxIndexToInterviewTypeArray(5) = 5
                            alComboBoxIndexToInterviewTypeArray(6) = 7
                            alComboBoxIndexToInterviewTypeArray(7) = 8
                            alComboBoxIndexToInterviewTypeArray(8) = 9
                            alComboBoxIndexToInterviewTypeArray(9) = 10
                            alComboBoxIndexToInterviewTypeArray(10) = 11
                            alComboBoxIndexToInterviewTypeArray(11) = 12
                            alComboBoxIndexToInterviewTypeArray(12) = 17
                            alComboBoxIndexToInterviewTypeArray(13) = 22
                            alComboBoxIndexToInterviewTypeArray(14) = 18
                            alComboBoxIndexToInterviewTypeArray(15) = 28
                            alComboBoxIndexToInterviewTypeArray(16) = 32
                        End If
                        If alDataType = 1 Then
                            Call InterviewStepsForGriddedDAtaUnderNonGeneralAnalysis(alComboBoxIndexToInterviewTypeArray, alDataSubType, lNumberOfInterviews, clsConstants)
                        End If
                    End If
                    If aclsAnalysisType.SelectedAnalysis = clsAnalysisTypeConstants.NRCDCGLScreening Then
                        If alDataType = 2 Then
                            lNumberOfInterviews = 2
                            ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                            alComboBoxIndexToInterviewTypeArray(1) = 1
                            alComboBoxIndexToInterviewTypeArray(2) = 18
                        End If
                        If alDataType = 0 Then
                            lNumberOfInterviews = 10
                            ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                            alComboBoxIndexToInterviewTypeArray(1) = 1
                            alComboBoxIndexToInterviewTypeArray(2) = 24
                            alComboBoxIndexToInterviewTypeArray(3) = 2
                            alComboBoxIndexToInterviewTypeArray(4) = 34
                            alComboBoxIndexToInterviewTypeArray(5) = 12
                            alComboBoxIndexToInterviewTypeArray(6) = 9
                            alComboBoxIndexToInterviewTypeArray(7) = 7
                            alComboBoxIndexToInterviewTypeArray(8) = 18
                            alComboBoxIndexToInterviewTypeArray(9) = 28
                            alComboBoxIndexToInterviewTypeArray(10) = 32
                        End If
                        If alDataType = 1 Then
                            Call InterviewStepsForGriddedDAtaUnderNonGeneralAnalysis(alComboBoxIndexToInterviewTypeArray, alDataSubType, lNumberOfInterviews, clsConstants)
                        End If
                    End If
                    ' The custom check runs after analyses 1 to 4, so whenever
                    ' CurrentAnalysisIsCustom returns True its list replaces any list set above.
                    If aclsAnalysisType.CurrentAnalysisIsCustom() Then
                        If alDataType = 2 Then
                            lNumberOfInterviews = 3
                            ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                            alComboBoxIndexToInterviewTypeArray(1) = 1
                            alComboBoxIndexToInterviewTypeArray(2) = 33
                            alComboBoxIndexToInterviewTypeArray(3) = 18
                        End If
                        If alDataType = 0 Then
                            lNumberOfInterviews = 13
                            ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                            alComboBoxIndexToInterviewTypeArray(1) = 1
                            alComboBoxIndexToInterviewTypeArray(2) = 2
                            alComboBoxIndexToInterviewTypeArray(3) = 34
                            alComboBoxIndexToInterviewTypeArray(4) = 5
                            alComboBoxIndexToInterviewTypeArray(5) = 7
                            alComboBoxIndexToInterviewTypeArray(6) = 8
                            alComboBoxIndexToInterviewTypeArray(7) = 9
                            alComboBoxIndexToInterviewTypeArray(8) = 12
                            alComboBoxIndexToInterviewTypeArray(9) = 17
                            alComboBoxIndexToInterviewTypeArray(10) = 22
                            alComboBoxIndexToInterviewTypeArray(11) = 18
                            alComboBoxIndexToInterviewTypeArray(12) = 28
                            alComboBoxIndexToInterviewTypeArray(13) = 32
                        End If
                        If alDataType = 1 Then
                            Call InterviewStepsForGriddedDAtaUnderNonGeneralAnalysis(alComboBoxIndexToInterviewTypeArray, alDataSubType, lNumberOfInterviews, clsConstants)
                        End If
                    End If
                Else  '   No chemical has been selected, so only the site setup
                    '           and the sample design steps are offered
                    lNumberOfInterviews = 2
                    ReDim alComboBoxIndexToInterviewTypeArray(lNumberOfInterviews)
                    alComboBoxIndexToInterviewTypeArray(1) = 27
                    alComboBoxIndexToInterviewTypeArray(2) = 18
                End If  '    End of "If aclsSelectionState.Analyte > 0 Then"
                '   Fill the combobox items with the possible processing steps that
                '       are relevant given the chemical and the current state
        End Select
        acmbComboBox.Items.Clear()
        ' Entry 0 of the array is never shown; entry i becomes combo item i - 1. An array with an
        ' upper bound of 0 leaves the combo empty.
        For lInterviewLoop = 1 To UBound(alComboBoxIndexToInterviewTypeArray)
            acmbComboBox.Items.Add(asInterviewStrings(((alComboBoxIndexToInterviewTypeArray(lInterviewLoop)))))
        Next lInterviewLoop
        ' Setting SelectedIndex to 0 assumes the list holds at least one step. Every branch above
        ' that assigns the array gives it one or more.
        If aclsSelectionState.interview = 0 Then
            acmbComboBox.SelectedIndex = 0
        Else
            bAnInterviewableQuestionWasFound = False
            For lInterviewLoop = 1 To UBound(alComboBoxIndexToInterviewTypeArray)
                If alComboBoxIndexToInterviewTypeArray(lInterviewLoop) = aclsSelectionState.interview Then
                    bAnInterviewableQuestionWasFound = True
                    ' lInterviewLoop - 1 turns the one-based array position into the zero-based
                    ' combo index.
                    acmbComboBox.SelectedIndex = lInterviewLoop - 1
                    Exit For
                End If
            Next lInterviewLoop
            '---------------------------------------------------------------
            '   There are a few instances in which the user jumps to a
            '       map making routine from the map navigation bar. In such
            '       cases, there would be no highlight on the interview
            '       box if the program did not identify this condition.
            If Not bAnInterviewableQuestionWasFound Then
                acmbComboBox.SelectedIndex = 0
            End If
        End If
        clsInterviews = Nothing
    End Sub

    ''' <summary>
    ''' Each listed subtype ReDims the caller's array, discarding its old contents, and sets
    ''' alNumberOfInterviews through ByRef. Any other subtype leaves both unchanged. Entry 0 stays
    ''' unused, as in SetupInterviewComboBox.
    ''' </summary>
    Public Sub InterviewStepsForGriddedDAtaUnderNonGeneralAnalysis(ByRef alComboBoxIndexToInterviewTypeArray() As Integer, _
                                                               ByRef alDataSubType As Integer, _
                                                               ByRef alNumberOfInterviews As Integer, _
                                                               ByRef aclsSADAConstants As clsSADAConstants)
        Dim lLoopVariable As Integer
        Dim clsInterviews As clsInterviewTypes
        clsInterviews = aclsSADAConstants.InterviewTypes
        Select Case alDataSubType
            Case 11   '   Elevation Measurement
                alNumberOfInterviews = 2
                ReDim alComboBoxIndexToInterviewTypeArray(alNumberOfInterviews)
                alComboBoxIndexToInterviewTypeArray(1) = 29
                alComboBoxIndexToInterviewTypeArray(2) = 5
            ' Only subtype 3 offers step 14 in place of step 5.
            Case 3  '   Chemical Concentration
                alNumberOfInterviews = 3
                ReDim alComboBoxIndexToInterviewTypeArray(alNumberOfInterviews)
                alComboBoxIndexToInterviewTypeArray(1) = 13
                alComboBoxIndexToInterviewTypeArray(2) = 14
                alComboBoxIndexToInterviewTypeArray(3) = 18
            Case 10
                alNumberOfInterviews = 4
                ReDim alComboBoxIndexToInterviewTypeArray(alNumberOfInterviews)
                alComboBoxIndexToInterviewTypeArray(1) = 13
                alComboBoxIndexToInterviewTypeArray(2) = 5
                alComboBoxIndexToInterviewTypeArray(3) = 18
                alComboBoxIndexToInterviewTypeArray(4) = 31
            Case 2  '   Dose Concentration
                alNumberOfInterviews = 3
                ReDim alComboBoxIndexToInterviewTypeArray(alNumberOfInterviews)
                alComboBoxIndexToInterviewTypeArray(1) = 13
                alComboBoxIndexToInterviewTypeArray(2) = 5
                alComboBoxIndexToInterviewTypeArray(3) = 18
            Case 1, 9
                alNumberOfInterviews = 3
                ReDim alComboBoxIndexToInterviewTypeArray(alNumberOfInterviews)
                alComboBoxIndexToInterviewTypeArray(1) = 13
                alComboBoxIndexToInterviewTypeArray(2) = 5
                alComboBoxIndexToInterviewTypeArray(3) = 18
        End Select
        clsInterviews = Nothing
    End Sub

    Public Sub ManageStepSelectionFollowingInterviewBoxModifications()
        ' The current step is reset to the first entry of gclsInterview before the steps window is
        ' asked to return to a step.
        gclsSelectionState.CurrentStep = gclsInterview(1)
        gfrmStepsWindow.AttemptToReturnToStep(gclsSelectionState, gclsInterview, gclsEventSupression)
    End Sub

    Public Function AChangeInAssumeLogNormalWouldAffectAutoDocumentation(ByRef alPictureContent As Integer) As Boolean
        '======================================================================
        '   The purpose of this routine is to determine if a change
        '       in any one of the three options in the
        '       geo parameters editor (i.e, mbAssumeLogNrmlMVUEV, _
        '           mbAssumeLogNrmlLCLRatio, mbAssumeLoNrmlSplinePrctlCI )
        '       would produce a changed picture or not.
        '   This routine should be changed whenever the program is developed to
        '       produce autodocumentation that would vary with the above choice
        '       with a linear spline interpolation scheme.
        '======================================================================
        Dim clsSADAConstantsObject As clsSADAConstants
        Dim PictureTypes As clsPictureTypes
        ' The result is True only when the current chemical's ChosenInterpolationScheme is 3 and
        ' alPictureContent is 6, 8, 9, 12, 14 or 17, or is 13 while NewSampleDesignID is not 5.
        ' Any other scheme gives False for every picture.
        clsSADAConstantsObject = New clsSADAConstants
        PictureTypes = clsSADAConstantsObject.PictureTypes
        '   We no longer need to check if interpolation has occurred.  If these flags are WRONG, then all the pictures that are drawn and deleted
        '   (as well as those destined for documentation not currently drawn) must be checked to see if they meet the criteria for "NEED TO DELETE".
        '   We will be safe because treating this criterion as a "NEED TO DELETE (Because grid needs to be reprocessed" will always (in the rare case that
        '   we call it wrongly) create a wasted effort with the extra deletion of the picture upon somebody's opening a SADA file rather than the alternative
        '   condition in which something does not show when it actually should.  In other words, the criteria for a picture "NEED TO DELETE"
        '   condition are relaxed so that it will be deleted whenever it might be a sadaisy (incorrectly not deleted) whereas previously it was precise in the circumstances
        '   under which it might be called a "NEED TO DELETE (Because grid needs to be reprocessed" .
        '   Out of an abundance of caution, therefore, I will remove the criterion that an interpolation must be done, either literal in nature or in that
        '   an assumption of a free lognormal distribution was set to false (the case immediately below for which we can infer that the user wishes that the
        ' geostatistical parameters be set appropriately and recalculated or something similar).
        AChangeInAssumeLogNormalWouldAffectAutoDocumentation = (gcolGeospatialParameters(CStr(ChemicalID)).ChosenInterpolationScheme = clsGeospatialConstants.Ordinarykriging) And _
                (alPictureContent = clsPictureTypes.HistogramOfModelResults Or _
                alPictureContent = clsPictureTypes.EstimationMap Or _
                alPictureContent = clsPictureTypes.VarianceMap Or _
                alPictureContent = clsPictureTypes.ProbabilityMap Or _
                alPictureContent = clsPictureTypes.ContouredRiskMap Or _
                alPictureContent = clsPictureTypes.CostBenefitPlot Or _
                (alPictureContent = clsPictureTypes.NewSampleMap And gclsNewSampleDesignParameters.NewSampleDesignID <> clsSampleDesigns.AdaptiveFill))
        PictureTypes = Nothing
        clsSADAConstantsObject = Nothing

    End Function

    Public Function AChangeInCustomAnalysisWouldAffectAutoDocumentation(ByRef alPictureContent As Integer, _
                                                                    ByRef abAnalysisBasedDecisionAnalysis As Boolean, _
                                                                    ByRef alSelectedAnalysis As Integer) As Boolean
        '===================================================================================================
        '   The purpose of this routine is to determine if a change
        '       in the analysis choice is such that the resulting
        '       autodocumentation is different for the selected picture
        '===================================================================================================
        Dim clsSADAConstantsObject As clsSADAConstants
        Dim PictureTypes As clsPictureTypes
        clsSADAConstantsObject = New clsSADAConstants
        PictureTypes = clsSADAConstantsObject.PictureTypes
        ' Not applies after each comparison, so every line excludes one analysis. True needs the
        ' flag set, an analysis outside 1 to 5, and content 19, 10, 12, 9 or 13. For example,
        ' analysis 6 with content 12 gives True, while analysis 5 with the same content gives
        ' False.
        AChangeInCustomAnalysisWouldAffectAutoDocumentation = abAnalysisBasedDecisionAnalysis And _
             Not alSelectedAnalysis = clsAnalysisTypeConstants.General And _
             Not alSelectedAnalysis = clsAnalysisTypeConstants.HumanHealth And _
             Not alSelectedAnalysis = clsAnalysisTypeConstants.Ecological And _
             Not alSelectedAnalysis = clsAnalysisTypeConstants.NRCDCGLScreening And _
             Not alSelectedAnalysis = clsAnalysisTypeConstants.MARSSIMDataAnalysis And _
             (alPictureContent = clsPictureTypes.ScreenByAnalysis Or _
             alPictureContent = clsPictureTypes.RemedialMap Or _
             alPictureContent = clsPictureTypes.CostBenefitPlot Or _
             alPictureContent = clsPictureTypes.ProbabilityMap Or _
             alPictureContent = clsPictureTypes.NewSampleMap)
        PictureTypes = Nothing
        clsSADAConstantsObject = Nothing
    End Function

    Public Function AChangeInRiskWouldAffectAutoDocumentation(ByRef alPictureContent As Integer, _
                                                            ByRef abAnalysisBasedDecisionAnalysis As Boolean, _
                                                            ByRef alSelectedAnalysis As Integer) As Boolean
        '======================================================================
        '   The purpose of this routine is to determine if a change
        '       in the analysis choice is such that any resulting
        '       autodocumentation is different for the selected picture
        '======================================================================
        Dim clsSADAConstantsObject As clsSADAConstants
        Dim PictureTypes As clsPictureTypes
        clsSADAConstantsObject = New clsSADAConstants
        PictureTypes = clsSADAConstantsObject.PictureTypes
        ' And binds tighter than Or here, so picture contents 18, 19 and 17 always return True,
        ' whatever the flag or the selected analysis. Contents 12, 9, 13 and 10 return True only
        ' when abAnalysisBasedDecisionAnalysis is True and alSelectedAnalysis is 2. For example,
        ' content 17 with the flag False gives True, while content 12 under analysis 3 gives
        ' False.
        AChangeInRiskWouldAffectAutoDocumentation = alPictureContent = clsPictureTypes.PointRiskMap Or _
                                                alPictureContent = clsPictureTypes.ScreenByAnalysis Or _
                                                alPictureContent = clsPictureTypes.ContouredRiskMap Or _
                                                abAnalysisBasedDecisionAnalysis And alSelectedAnalysis = clsAnalysisTypeConstants.HumanHealth And _
                (alPictureContent = clsPictureTypes.CostBenefitPlot Or _
                 alPictureContent = clsPictureTypes.ProbabilityMap Or _
                 alPictureContent = clsPictureTypes.NewSampleMap Or _
                 alPictureContent = clsPictureTypes.RemedialMap)
        PictureTypes = Nothing
        clsSADAConstantsObject = Nothing
    End Function

End Class
